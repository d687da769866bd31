' JOURNAL1.CreditFeesForCredicare: its callers (InngGiro2.CreditReminderFee and 056's answer to
' CredicareController.CreditFeesForCredicare) hand it the reminder fee line (Kode 3200) that
' InvoiceExport.GtalsaNixIDForRollbackFees finds on an invoice sent to the collection agency: the fee is taken back by a
' line of the opposite amount on the same invoice, as the reminder wrote the fee (InngGiro2.PrintReminders: Kode 3200,
' Status U, the invoice's FaktID).
Partial Module JOURNAL1
    Public Sub CreditFeesForCredicare(ByVal journalID As Integer)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = "INSERT INTO Journal (Tekst, BID, RID, User_ID, Dato, Kode, Hon, Status, PID, FaktID, Fakturert) " &
            "SELECT Tekst, BID, RID, ?, GETDATE(), Kode, -Hon, 'U', PID, FaktID, Fakturert FROM Journal WHERE ID = ? AND Kode = 3200"
        cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID))
        cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, journalID))
        cmd.Execute()
    End Sub
End Module
