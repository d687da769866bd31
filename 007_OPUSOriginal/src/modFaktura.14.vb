Imports System.Data.SqlClient
Imports TSystem.Common
Imports OPUS.UI.General
Imports OPUS.ActionLog.Log
Imports OPUS.ActionLog
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Imports OPUS.Data.Main
Imports OPUS.Data.Main.Extensions
Imports OPUS.Data.Main.Invoice
Imports OPUS.Data.Main.RoundUp
Imports OPUS.Data.Main.Sv3Receipt

Partial Public Module modFaktura



    ''' <summary>
    ''' True when a journal row shares a treatment (TVRID) with this invoice and has a rate text, a
    ''' non-zero FKHon and no Sv3 treatment. Invoice rows with code 22000 do not count toward the
    ''' match.
    ''' </summary>
    Private Function InvoiceHasSv132Items(ByVal lngFaktID As Integer)
        Dim rs As ADODB.Recordset = New ADODB.Recordset
        Dim strSql As String

        strSql = " SELECT Id FROM Journal "   'Checks if 132 but not covered by sv3
        strSql = strSql & " WHERE TakstIDText Is Not NULL And Sv3TreatmentId Is NULL And FKHon Is Not NULL And FKHon <> 0 "
        strSql = strSql & " AND TVRID IN (SELECT DISTINCT TVRID FROM Journal WHERE Faktid = " & lngFaktID & " AND Kode <> 22000); "

        rs.Open(strSql, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        ' Any matching row is enough, so the first read decides the result.
        InvoiceHasSv132Items = Not rs.EOF

        rs.Close()
    End Function


    ''' <summary>
    ''' Only language 3 prints anything here. SV132 items are printed first, and only when the
    ''' invoice has any, then the SV3 print always follows.
    ''' </summary>
    Public Sub PrintGatheredFinnishInvoices(ByVal lngFaktID As Integer, Optional ByRef bSwedish As Boolean = False)
        Select Case OpusLang
            Case 3
                If InvoiceHasSv132Items(lngFaktID) Then
                    Call PrintFGatheredInvoices_SV132(lngFaktID, bSwedish)
                End If
                Call PrintFGatheredInvoices_SV3(lngFaktID, bSwedish)
        End Select
    End Sub
End Module
