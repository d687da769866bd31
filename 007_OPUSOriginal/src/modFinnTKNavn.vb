' FinnTKNavn ("find the NAV office's name"): the journal labels (rptJourLabel) print the patient's NAV office by its
' number (Patient.SocialSecurityOfficeNo, objPasRS.PasFKNr). The offices are customers of their own actor type, as
' Kostnadsoverslag lists them (Customer WHERE ActorType = SocialSecurityOffice, with SocialSecurityOfficeNo); it gives
' the office's displayed name, or "" when there is none.
Module modFinnTKNavn

    Public Function FinnTKNavn(ByVal fkNr As String) As String
        If String.IsNullOrEmpty(fkNr) Then Return ""
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = "SELECT DisplayedName FROM Customer WHERE ActorType = " & CInt(OPUS.Klinobj.MainType.SocialSecurityOffice) & " AND SocialSecurityOfficeNo = ?"
        cmd.Parameters.Append(cmd.CreateParameter("SocialSecurityOfficeNo", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 20, fkNr))
        Dim rs As ADODB.Recordset = cmd.Execute()
        Dim s As String = ""
        If Not rs.EOF Then s = DataKonv.IkkeNull(rs.Fields("DisplayedName").Value)
        rs.Close()
        Return s
    End Function

End Module
