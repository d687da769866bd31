Option Strict Off
Option Explicit On
Imports OPUS.Global
Imports OPUS.UI.General
' The members SlettLinje (a journal row deleted) calls, over the tables the part's own SQL names: the electronic
' messages of a row stand in MessageCentral by its Record_ID, the SFU loss and administration allowance in Payments
' (types 3 and 4 of its Type column), the SFU increase as journal rows of code 2450 (oKodeSFUIncrease) on the invoice,
' the subscription risk of code 4350 on the patient (frmTannlanradex).
Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

    ''' <summary>The reminder state (Betaling.PurreStatus) of an invoice handed on (exported), as 007's payment screen reads it.</summary>
    Friend Enum InvoiceStatus As Short
        Sent = OPUS.BusinessLogic.Controllers.InvoiceExportController.InvoiceExportedStatus
    End Enum

    ''' <summary>The invoice (Betaling) row's Type: 0 the standard (main) invoice, as 070's Payments documents the types.</summary>
    Friend NotInheritable Class DbInvoice
        Friend Enum InvoiceType As Short
            MainInvoice = 0
        End Enum
    End Class

    ''' <summary>
    ''' An invoiced row with a fee on an invoice cannot be deleted (the caller shows why): the invoice must be cancelled.
    ''' </summary>
    Private Function IsUnremovableInvoicedLine(ByVal kode As Integer, ByVal rs As ADODB.Recordset) As Boolean
        Return DataKonv.IkkeNullBool(rs.Fields("Fakturert").Value) AndAlso DataKonv.IkkeNullTall(rs.Fields("Hon").Value) <> 0 _
            AndAlso DataKonv.IkkeNullTall(rs.Fields("FaktID").Value) > 0
    End Function

    ''' <summary>
    ''' A deleted oral-health risk row (codes 4310-4350): the patient's subscription risk (4350) goes back to the newest
    ''' other row of that code (0 when none), as frmTannlanradex stores it when the row is made.
    ''' </summary>
    Private Sub CorrectOralHealthCPTG(ByVal kode As Integer, ByVal journalID As Integer)
        If kode <> 4350 Then Exit Sub
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = "SELECT TOP 1 CodeY FROM Journal WHERE PID = ? AND Kode = ? AND ID <> ? AND Skjult = 0 ORDER BY Dato DESC, ID DESC"
        cmd.Parameters.Append(cmd.CreateParameter("PID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , GLBPID))
        cmd.Parameters.Append(cmd.CreateParameter("Kode", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , kode))
        cmd.Parameters.Append(cmd.CreateParameter("ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , journalID))
        Dim rs As ADODB.Recordset = cmd.Execute()
        Dim risk As Integer = If(rs.EOF, 0, CInt(DataKonv.IkkeNullTall(rs.Fields("CodeY").Value)))
        rs.Close()
        objPas.LastSubscriptionRisk = risk
        objPas.UpdateLastSubscriptionRisk(risk)
    End Sub

    ''' <summary>The SFU loss and administration allowance (Payments types 3 and 4) of the invoice's rows.</summary>
    Private Sub SlettSFUTapAdmBidrag(ByVal faktID As Integer)
        ExecuteWithId("DELETE FROM Payments WHERE Type IN (3, 4) AND Journal_ID IN (SELECT ID FROM Journal WHERE FaktID = ?)", faktID)
    End Sub

    ''' <summary>The SFU increase rows (oKodeSFUIncrease) of the invoice.</summary>
    Private Sub SlettSFUIncrease(ByVal faktID As Integer)
        ExecuteWithId("DELETE FROM Journal WHERE Kode = " & MainOpus.oKodeSFUIncrease & " AND FaktID = ?", faktID)
    End Sub

    ''' <summary>
    ''' A row of a rollback (an original or the row restoring it, JOURNAL1.RolledBackRecord over JrRestored) is not
    ''' deleted, as JOURNAL1.RestoredRolledBackRecord rules for the restoring row: the user is told (4062/4063) and
    ''' rollbacked tells SlettLinje to stop.
    ''' </summary>
    Private Sub DeleteRolledBackRows(ByRef rollbacked As Boolean)
        rollbacked = JOURNAL1.RolledBackRecord(CInt(objJr.rs.Fields("ID").Value), Nothing)
        If rollbacked Then UserMessage.ShowWarning(Me, LoadResString(4062) & vbCrLf & LoadResString(4063))
    End Sub

    ''' <summary>A received electronic referral reply (22850) deleted with its message.</summary>
    Private Sub DeleteElectronicRemittanceResponse(ByVal journalID As Integer)
        DeleteElectronicMessageRow(journalID)
    End Sub

    ''' <summary>An electronic referral (22150) deleted with its message.</summary>
    Private Sub DeleteElectronicRemittance(ByVal journalID As Integer)
        DeleteElectronicMessageRow(journalID)
    End Sub

    ''' <summary>An electronic dialogue (22950, 22951) deleted with its message.</summary>
    Private Sub DeleteElectronicDialogue(ByVal journalID As Integer)
        DeleteElectronicMessageRow(journalID)
    End Sub

    ''' <summary>
    ''' After the question SlettLinje asks for rows, the message of the row goes from the message central and the row
    ''' is hidden (Skjult, as deleted rows are), audited, and the grid fetched again.
    ''' </summary>
    Private Sub DeleteElectronicMessageRow(ByVal journalID As Integer)
        If UserMessage.ShowWarningQuestion(Me, LoadResString("str4071")) <> DialogResult.Yes Then Exit Sub
        Dim messages As New BusinessLogic.Controllers.ExternalMessageController()
        messages.DeleteMessageCentralRow(journalID)
        objJr.rs.Fields("Skjult").Value = True
        objJr.rs.Update()
        MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, journalID, 0, clsAudit.AuditType.Update, clsAudit.AuditEvent.DeleteDentalRecord, clsAudit.AuditSeverity.High, "Delete Record PatientID " & GLBPID, False)
        VelgFraBase(True, False)
    End Sub

    Private Shared Sub ExecuteWithId(ByVal sql As String, ByVal id As Integer)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = sql
        cmd.Parameters.Append(cmd.CreateParameter("ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , id))
        cmd.Execute()
    End Sub

End Class
