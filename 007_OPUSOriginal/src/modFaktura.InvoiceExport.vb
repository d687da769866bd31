' modFaktura.ValidateInvoiceData, for the invoice exports (InngGiro2.ValidateExportData once per patient,
' frmUtskriftFakturor's Svea Finans notes): whether the customer has what an exported invoice is sent to,
' the fields the export batch copies (ExportedInvoices: name, address, postal code, city, and the personal number of a
' person or the organisation number of another customer); errorText names what is missing, "" when nothing is.
Partial Public Module modFaktura
    Public Function ValidateInvoiceData(ByVal pid As Integer, ByVal format As OPUS.BusinessLogic.Enums.ExportFormatEnum, ByVal businessActorID As Integer, ByRef errorText As String) As Boolean
        Dim customer As DataRow = OPUS.Global.OpusGlobal.Instance().MainWebService.GetCustomerByID(pid).Tables(0).Rows(0)
        errorText = MissingInvoiceData(customer)
        Return errorText = ""
    End Function

    Friend Function MissingInvoiceData(ByVal customer As DataRow) As String
        Dim missing As New List(Of String)
        Dim person As Boolean = CInt(customer("ActorType")) = OPUS.Data.Main.ActorType.Patient
        For Each field As String In If(person, {"LastName", "Address1", "PostalCode", "City", "PersonalNo"}, {"Address1", "PostalCode", "City", "OrgNo"})
            If customer.Table.Columns.Contains(field) AndAlso DataKonv.IkkeNull(customer(field)).Trim() = "" Then missing.Add(field)
        Next
        If missing.Count = 0 Then Return ""
        Return DataKonv.IkkeNull(customer("DisplayedName")) & ": " & String.Join(", ", missing)
    End Function
End Module
