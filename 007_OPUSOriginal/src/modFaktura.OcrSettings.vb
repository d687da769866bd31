' modFaktura.IsOcrEnabled and CreateOCR (055 UIScheduler.AddRowsToAutoInvoiceAndDoInvoice, frm_KjOrtBehAvtale.PrintOgOppdater for each
' instalment, InngGiro2 and BetAvt for invoices missing an OCR), as the prints make the reference (modFaktura.PrintPurring,
' modFaktura.PrintFaktura): the KID is the invoice number [No] followed by MakeNoX, made into
' an OCR by MakeNOCR with the business's OCRID, and saved to Betaling.OCR when the invoice has none yet; a stored one is reused.
' The setting is the business's own UseOCR (BusinessActor.UseOCR, which WkrPrint.UseOCR reads for the active business).
' SaveOCR: the prints that make an invoice's OCR themselves (modFaktura.PrintFaktura/.SwedishInvoices/.PrintFInvoice/
' .DelFakturaIs/.SDelBankFaktura, modFaktura.PrintPurring) store it with it, as CreateOCR stores the one it makes.
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic.DA

Partial Public Module modFaktura

    Public Function IsOcrEnabled(ByVal businessActorID As Integer) As Boolean
        Dim params As New List(Of SqlParameter)
        params.Add(New SqlParameter("@ActorID", businessActorID))
        Dim ds As DataSet = DatabaseFactory.ExecuteDataSet("SELECT UseOCR FROM BusinessActor WHERE ActorID = @ActorID", Nothing, params, Nothing, 30, CommandType.Text)
        If ds.Tables(0).Rows.Count = 0 OrElse IsDBNull(ds.Tables(0).Rows(0)("UseOCR")) Then
            Return False
        End If
        Return CBool(ds.Tables(0).Rows(0)("UseOCR"))
    End Function

    ''' <summary>
    ''' Returns the OCR of invoice invoiceID (Betaling.ID), empty when there is no such invoice.
    ''' </summary>
    Public Function CreateOCR(ByVal invoiceID As Integer) As String
        Dim params As New List(Of SqlParameter)
        params.Add(New SqlParameter("@ID", invoiceID))
        ' The business is the invoice's own: Betaling.RID is its BusinessLicenseID.
        Dim ds As DataSet = DatabaseFactory.ExecuteDataSet("SELECT Betaling.OCR, Betaling.[No], BusinessActor.OCRID FROM Betaling LEFT JOIN BusinessActor ON Betaling.RID = BusinessActor.BusinessLicenseID WHERE Betaling.ID = @ID", Nothing, params, Nothing, 30, CommandType.Text)
        If ds.Tables(0).Rows.Count = 0 Then
            Return ""
        End If
        Dim row As DataRow = ds.Tables(0).Rows(0)
        Dim strOCR As String = DataKonv.IkkeNull(row("OCR"))
        If Len(strOCR) > 0 Then
            Return strOCR
        End If

        strOCR = MakeNOCR(strOCR, DataKonv.IkkeNull(row("OCRID")), DataKonv.IkkeNull(row("No")) & MakeNoX(invoiceID))

        params = New List(Of SqlParameter)
        params.Add(New SqlParameter("@OCR", strOCR))
        params.Add(New SqlParameter("@ID", invoiceID))
        DatabaseFactory.ExecuteNonQuery("UPDATE Betaling SET OCR = @OCR WHERE ID = @ID", Nothing, params)
        Return strOCR
    End Function

    Public Sub SaveOCR(ByVal invoiceID As Integer, ByVal ocr As Object)
        Dim params As New List(Of SqlParameter)
        params.Add(New SqlParameter("@OCR", CStr(ocr)))
        params.Add(New SqlParameter("@ID", invoiceID))
        DatabaseFactory.ExecuteNonQuery("UPDATE Betaling SET OCR = @OCR WHERE ID = @ID", Nothing, params)
    End Sub
End Module
