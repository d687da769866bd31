' One VAT line of an instalment agreement, with the Journal columns it fills (BetAvt.SkapaMomsLinjer copies each line
' into a new Journal row). The window that fills BetAvt.MomsLinjerForAvbetalning is frmFaktKont.
Public Class MomsLinje
    Public Hon As Double
    Public Tekst As String
    Public BID As Integer
    Public RID As Integer
    Public Dato As Date
    Public Kode As Integer
    Public Fordeling As Object
    Public Status As String
    Public PID As Integer
    Public Debitering As Object
    Public User_ID As Integer
End Class
