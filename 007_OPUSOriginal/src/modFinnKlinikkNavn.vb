' FinnKlinikkNavn ("find the clinic's name"): the invoices, reminders and giro slips (rptFaktura, rptDFaktura,
' rptDPurring, rptIsGreidslusedill), the record's invoice grid and the recall and health-data screens call it with a
' clinic's number (pubCID, Journal.RID, KID): the number of the business, as frm_Tekniker reads the clinic (Business
' WHERE BusinessLicenseID = pubCID). It gives the business's displayed name, or "" when there is none.
Module modFinnKlinikkNavn

    Public Function FinnKlinikkNavn(ByVal KID As Integer) As String
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = "SELECT DisplayedName FROM Business WHERE BusinessLicenseID = ?"
        cmd.Parameters.Append(cmd.CreateParameter("BusinessLicenseID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , KID))
        Dim rs As ADODB.Recordset = cmd.Execute()
        Dim s As String = ""
        If Not rs.EOF Then s = DataKonv.IkkeNull(rs.Fields("DisplayedName").Value)
        rs.Close()
        Return s
    End Function

End Module
