Imports Microsoft.VisualBasic.DateAndTime
Imports OPUS.UI.General
Imports OPUS.[Global]
Partial Module modFaktura



    Public Sub PrintKwtReceipt(ByRef sTyp As String, ByRef Spes As Boolean, ByRef kopia As Boolean)
        UserMessage.ShowInformation("TODO: modFaktura.PrintKwtReceipt")
    End Sub

    Public Sub PrintKwtInvoice()
        UserMessage.ShowInformation("TODO: modFaktura.PrintKwtInvoice")
    End Sub

    Public Sub PrintKwtPartialInvoice(ByRef FType As Short)
        UserMessage.ShowInformation("TODO: modFaktura.PrintKwtPartialInvoice")
    End Sub

    '***************************************************************************

    Public Function FinnFakturanr(ByRef ID As Integer) As Object
        On Error Resume Next
        ' Returns the raw No value. Callers concatenate it as text with the MakeNoX suffix.
        Return sqlGet("Select [No] from betaling where ID = " & ID, True, Nothing)
    End Function


End Module
