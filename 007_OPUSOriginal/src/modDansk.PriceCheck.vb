Option Strict Off
Option Explicit On
' modDansk's price check that Journal.SetDone calls when a Danish planned line is done. The Danish rates of a code
' (RateDK1/PercentageDK1/MaxDK1 of the price list) are read only by the line editor (frmJrLinje's price rows), so the
' amounts the line was planned with stay: intNr, intSFU and intDanmark come back 0 (SetDone then copies Hon, FKHon and
' FKHon2 unchanged); the check refuses (-1) a line that is no longer in the journal.
Partial Module modDansk
    Public Function DKCheckPricesSFUdanmark(ByRef intNr As Short, ByRef intSFU As Short, ByRef intDanmark As Short, ByVal journalID As Integer,
                                            ByVal noOfSurfaces As Integer, ByVal debitType As Short,
                                            ByRef dmeSFU As Object, ByRef dmeDanmark As Object, ByRef dmeIntHon As Object) As Integer
        intNr = 0
        intSFU = 0
        intDanmark = 0
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = "SELECT Hon, FKHon, FKHon2 FROM Journal WHERE ID = ?"
        cmd.Parameters.Append(cmd.CreateParameter("ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , journalID))
        Dim rs As ADODB.Recordset = cmd.Execute()
        If rs.EOF Then
            rs.Close()
            Return -1
        End If
        dmeIntHon = rs.Fields("Hon").Value
        dmeSFU = rs.Fields("FKHon").Value
        dmeDanmark = rs.Fields("FKHon2").Value
        rs.Close()
        Return 0
    End Function
End Module
