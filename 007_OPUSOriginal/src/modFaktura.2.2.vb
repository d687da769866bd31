#Region "Imports"

Imports Infragistics.Win.UltraWinGrid
Imports OPUS.Data
Imports OPUS.Data.Main
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
#End Region

Partial Public Module modFaktura

#Region "Declarations"

#End Region

#Region "Functions"
    ''' <summary>
    ''' NoX is padded to at least two characters: empty becomes "00" and "5" becomes "05". Longer
    ''' values are returned unchanged.
    ''' </summary>
    Public Function MakeNoX(ByRef lngID As Integer) As String
        Dim sTmp As String
        Dim lngTmp As Integer
        sTmp = DataKonv.IkkeNull(sqlGet("SELECT [NoX] FROM Betaling WHERE ID = " & lngID, True, Nothing))
        lngTmp = Len(sTmp)
        Select Case lngTmp
            Case 0
                sTmp = "00"
            Case 1
                sTmp = "0" & sTmp
        End Select
        MakeNoX = sTmp
    End Function
#End Region


End Module
