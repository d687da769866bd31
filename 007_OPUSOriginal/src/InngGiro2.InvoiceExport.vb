' InngGiro2's organisation and export members call InvoiceExport unqualified (InngGiro2.StatusSettings.vb imports
' OPUS.BusinessLogic.Facade.Economy); in this build that is 022's invoice export controller that Facade.Economy.InvoiceExport holds.
Partial Friend Class InngGiro2
    Private ReadOnly Property InvoiceExport As OPUS.BusinessLogic.Controllers.InvoiceExportController
        Get
            Return OPUS.BusinessLogic.Facade.Economy.InvoiceExport
        End Get
    End Property
End Class

' For the export members (GetSelectedInvoices, mExportWithRules_Click, CanExportInvoices, AddOcrWhenMissing,
' mUndoExport_Click): the menu choice that DV_MouseUp reads back from GLBLong (5 undoes the export, after
' 1, 3 and 4 of the other menu items), an invoice row fit for export (the checks its query carries: an address, and a full
' personal number for a person or an organisation number for another customer), the invoices with no OCR yet, and whether
' OCR can be made for them (the business's UseOCR; otherwise the message the module has for it).
Partial Friend Class InngGiro2
    Private Enum MenuAction
        UndoExport = 5
    End Enum

    Private Function CheckValidInvoiceData(ByVal row As DataRow, ByRef feil As Object, ByVal format As OPUS.BusinessLogic.Enums.ExportFormatEnum) As Boolean
        Dim person As Boolean = CInt(row("ActorType")) = OPUS.Data.Main.ActorType.Patient
        Dim ok As Boolean = CBool(row("HasAddress")) AndAlso If(person, CBool(row("HasFullySpecifiedPersonalNumber")), DataKonv.IkkeNull(row("OrgNo")) <> "")
        If Not ok Then feil = True
        Return ok
    End Function

    Private Function GetInvoicesMissingOcr(ByVal invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData)) As List(Of OPUS.BusinessLogic.Structs.InvoiceData)
        Dim missing As New List(Of OPUS.BusinessLogic.Structs.InvoiceData)
        If invoices.Count = 0 Then Return missing
        Dim params As New List(Of System.Data.SqlClient.SqlParameter)
        For i As Integer = 0 To invoices.Count - 1
            params.Add(New System.Data.SqlClient.SqlParameter("@ID" & i, invoices(i).invoiceId))
        Next
        Dim sql As String = "SELECT ID FROM Betaling WHERE ISNULL(OCR, '') = '' AND ID IN (" & String.Join(", ", params.Select(Function(p) p.ParameterName)) & ")"
        Dim ids As New HashSet(Of Integer)
        For Each r As DataRow In OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(sql, Nothing, params, Nothing, 30, CommandType.Text).Tables(0).Rows
            ids.Add(CInt(r("ID")))
        Next
        Return invoices.Where(Function(inv) ids.Contains(inv.invoiceId)).ToList()
    End Function

    Private Function IsOcrSettingEnabled(ByVal exportFileType As Integer, ByVal businessId As Integer) As Boolean
        If IsOcrEnabled(businessId) Then Return True
        UserMessage.ShowWarning(Me, ProjectResources.modFaktura_msgOcrNotActive)
        Return False
    End Function
End Class
