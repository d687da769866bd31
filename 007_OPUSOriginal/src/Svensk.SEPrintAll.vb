Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic.DA

' Called by 006's frmCountyInvoicing (after it has created and printed a county invoice, with "patient invoice" or
' "attachment" ticked); as its Norwegian and Finnish siblings Norsk.NoPrintAll and modFinsk.FiPrintAll, which print
' "all" of an invoice alike: each other invoiced journal line of the same visit (anbetid) and clinic (RID) as the
' invoice's lines, 22000 lines left out, has its invoice printed. The county invoice itself, which the caller has
' just printed, is not printed again. A Swedish invoice prints through modFaktura.PrintSFaktura: specified, original,
' without the personal number, on the bank layout unless the clinic prints PlusGiro (WkrPrint.UtsPG, as modFaktura's
' Swedish prints choose).
Partial Public Module Svensk
    Public Sub SEPrintAll(ByVal lngFaktID As Integer)
        Try
            Dim ds As DataSet = DatabaseFactory.ExecuteDataSet("SELECT DISTINCT JPas.FaktID, JPas.BID, JPas.RID FROM Journal AS JOS " & _
                "INNER JOIN Journal AS JPas ON JOS.anbetid = JPas.anbetid AND JOS.RID = JPas.RID " & _
                "WHERE JOS.Kode <> 22000 AND JOS.FaktID = @FaktID AND JOS.ID <> JPas.ID AND NOT JPas.FaktID IS NULL AND JPas.FaktID <> @FaktID " & _
                "ORDER BY JPas.FaktID", Nothing, New List(Of SqlParameter) From {New SqlParameter("@FaktID", lngFaktID)})
            For Each row As DataRow In ds.Tables(0).Rows
                WkrPrint.IniWorker(CInt(row("BID")), CInt(row("RID")))
                PrintSFaktura(CInt(row("FaktID")), True, False, False, Not WkrPrint.UtsPG)
            Next
        Catch ex As Exception
            ErrMod.VisErr("Svensk.SEPrintAll")
        End Try
    End Sub
End Module
