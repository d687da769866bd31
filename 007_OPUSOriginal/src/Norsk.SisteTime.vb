' SisteTime (frmJrBehTid's load: the treatment time offered for a date is the
' patient's last appointment on it, else the date itself) over the bookings that form lists (Booking of the patient,
' not deleted, status not 2-5).
Partial Module Norsk

    ' The start of the patient's last booking up to the end of the day Dato; Dato itself when there is none.
    Public Function SisteTime(ByVal PID As Integer, ByVal Dato As Date) As Date
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = "SELECT MAX(Start) AS Siste FROM Booking WHERE Actor_ID = ? AND Start < ? AND DeletedDate IS NULL AND NOT Status IN(2,3,4,5)"
        cmd.Parameters.Append(cmd.CreateParameter("Actor_ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , PID))
        cmd.Parameters.Append(cmd.CreateParameter("Start", ADODB.DataTypeEnum.adDBTimeStamp, ADODB.ParameterDirectionEnum.adParamInput, , Dato.Date.AddDays(1)))
        Dim rs As ADODB.Recordset = cmd.Execute()
        Dim siste As Date = Dato
        If Not rs.EOF AndAlso IsDate(rs.Fields("Siste").Value) Then siste = CDate(rs.Fields("Siste").Value)
        rs.Close()
        Return siste
    End Function

End Module
