' FinnBehNavn. The statistics forms (frmSnomedToothHealthStatus, frmRptTHD) put
' it after pubWID in their print titles and frm_StatusAjour shows it for a journal row's BID: the employee's licence
' number, as frm_SelectBRO lists the employees (Employee's EmployeeLicenseID). It gives the employee's displayed name, or
' "" when there is none (as FinnKlinikkNavn does for the clinic).
Module modFinnBehNavn

    Public Function FinnBehNavn(ByVal BID As Integer) As String
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = "SELECT DisplayedName FROM Employee WHERE EmployeeLicenseID = ?"
        cmd.Parameters.Append(cmd.CreateParameter("EmployeeLicenseID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , BID))
        Dim rs As ADODB.Recordset = cmd.Execute()
        Dim s As String = ""
        If Not rs.EOF Then s = DataKonv.IkkeNull(rs.Fields("DisplayedName").Value)
        rs.Close()
        Return s
    End Function

End Module
