Option Strict Off
Option Explicit On
' MainOpus's member that Journal.SlettLinje (qualified) and JOURNAL1.CheckDeleteEconomicSoftware call.
Partial Public Module MainOpus
    ''' <summary>
    ''' True when the row lies in a cash day-book (KassaDagbok) transfer to the cash register (039): the cash diary
    ''' registers its economy items (EcoExportItem, RegBy 'KassaDagbok') with the transfer's TransReg row
    ''' (TransEvlevan_ID) and the date of the latest journal row it took (RegDate), as 070 describes the columns.
    ''' </summary>
    Public Function RecordIsExportedToKasseDagbok(ByVal journalID As Long) As Boolean
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = "SELECT COUNT(*) FROM EcoExportItem E, Journal J " &
                          "WHERE J.ID = ? AND E.RegBy = 'KassaDagbok' AND NOT E.TransEvlevan_ID IS NULL AND E.RegDate >= J.Dato"
        cmd.Parameters.Append(cmd.CreateParameter("ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , CInt(journalID)))
        Dim rs As ADODB.Recordset = cmd.Execute()
        RecordIsExportedToKasseDagbok = CInt(DataKonv.IkkeNullTall(rs.Fields(0).Value)) > 0
        rs.Close()
    End Function

End Module
