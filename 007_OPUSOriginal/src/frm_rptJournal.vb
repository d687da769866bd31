Option Strict Off
Option Explicit On
Imports OPUS.Global
Imports OPUS.UI.General
' frm_rptJournal, the journal print's window, which Journal's print button (cmdStart_Action, SkrivJournal), its print
' menu (JournalM), its anonymous print (mnuJournalPrintAnonymous) and modPrintOuts.PrintJourn open: which rows (chkLinjer: 0 diagnoses, 1 planned,
' 2 done, 3 the other rows (texts, economy), 4 deleted rows, 5 the other clinics' rows), whose (optBehandler: 0 the
' active employee's, 1 the active clinic's, 2 everybody's), which (optUtvalg: 0 the whole journal, 1 the rows chosen in
' the grid), fees and refunds shown (chkHon, chkTVR), anonymised (chkAnonymize_Journal) and the period; OK prints
' rptJournal over the patient's rows (modAReports.journal_rs, which the report walks); in Sweden
' after frmJournalPrint (the orderer and the copies, its text kept in the print audit).
Friend Class frm_rptJournal
    Inherits OPUS.UI.General.frmBase

    Public chkLinjer(5) As CheckBox
    Public optBehandler(2) As RadioButton
    Public optUtvalg(1) As RadioButton
    Friend WithEvents chkHon As CheckBox
    Friend WithEvents chkTVR As CheckBox
    Friend WithEvents chkAnonymize_Journal As CheckBox
    Friend WithEvents dtFrom As DateTimePicker
    Friend WithEvents dtTo As DateTimePicker
    Friend WithEvents cmdOK As Button
    Friend WithEvents cmdPreview As Button
    Friend WithEvents cmdClose As Button

    ''' <summary>modPrintOuts.PrintJourn prints every row without asking whether rows are chosen in the grid.</summary>
    Public bSkipCheckingSelectedRows As Boolean
    ''' <summary>The support view's anonymous print: the anonymising box stays ticked.</summary>
    Public IsAnonymousInSupportView As Boolean

    Public Sub New()
        MyBase.New()
        Dim lineNames As String() = {"D", "P", "U", "Other", "Deleted", "OtherClinics"}
        Dim y As Integer = 10
        For i As Integer = 0 To 5
            chkLinjer(i) = New CheckBox With {.Name = "chkLinjer" & i, .Text = lineNames(i), .Left = 10, .Top = y, .Checked = (i <= 3)}
            Controls.Add(chkLinjer(i))
            y += 24
        Next
        For i As Integer = 0 To 2
            optBehandler(i) = New RadioButton With {.Name = "optBehandler" & i, .Text = "optBehandler" & i, .Left = 180, .Top = 10 + i * 24, .Checked = (i = 2)}
            Controls.Add(optBehandler(i))
        Next
        Dim utvalg As New Panel With {.Left = 180, .Top = 90, .Width = 160, .Height = 50}
        For i As Integer = 0 To 1
            optUtvalg(i) = New RadioButton With {.Name = "optUtvalg" & i, .Text = "optUtvalg" & i, .Left = 0, .Top = i * 24, .Checked = (i = 0)}
            utvalg.Controls.Add(optUtvalg(i))
        Next
        Controls.Add(utvalg)
        chkHon = New CheckBox With {.Name = "chkHon", .Text = "chkHon", .Left = 10, .Top = y, .Checked = True}
        chkTVR = New CheckBox With {.Name = "chkTVR", .Text = "chkTVR", .Left = 10, .Top = y + 24}
        chkAnonymize_Journal = New CheckBox With {.Name = "chkAnonymize_Journal", .Text = "chkAnonymize_Journal", .Left = 10, .Top = y + 48}
        dtFrom = New DateTimePicker With {.Name = "dtFrom", .Left = 180, .Top = 150, .ShowCheckBox = True, .Checked = False}
        dtTo = New DateTimePicker With {.Name = "dtTo", .Left = 180, .Top = 176, .ShowCheckBox = True, .Checked = False}
        cmdOK = New Button With {.Name = "cmdOK", .Text = "cmdOK", .Left = 10, .Top = y + 84}
        cmdPreview = New Button With {.Name = "cmdPreview", .Text = "cmdPreview", .Left = 100, .Top = y + 84}
        cmdClose = New Button With {.Name = "cmdClose", .Text = "cmdClose", .Left = 190, .Top = y + 84}
        Controls.AddRange(New Control() {chkHon, chkTVR, chkAnonymize_Journal, dtFrom, dtTo, cmdOK, cmdPreview, cmdClose})
        Me.Name = "frm_rptJournal"
        Me.Text = "frm_rptJournal"
        Me.ClientSize = New Size(360, y + 120)
    End Sub

    Private Sub frm_rptJournal_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        chkTVR.Visible = (OpusLang = Norsk.eLanguage.Norge Or OpusLang = Norsk.eLanguage.Island)
        If IsAnonymousInSupportView Then chkAnonymize_Journal.Enabled = False
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        PrintJournal(False, False)
        Me.Close()
    End Sub

    Private Sub cmdPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPreview.Click
        PrintJournal(False, True)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The journal's WHERE over the choices: the patient (GLBPID), the row kinds ticked, whose rows, the clinic, and
    ''' the rows chosen in the grid (chosenIds; Nothing when the whole journal is printed). Each value is a "?" of the
    ''' parameter list it fills.
    ''' </summary>
    Friend Function JournalFilter(ByVal parameters As List(Of Object), ByVal chosenIds As IList(Of Integer)) As String
        Dim where As String = "PID = ?"
        parameters.Add(GLBPID)
        Dim kinds As New List(Of String)
        If chkLinjer(0).Checked Then kinds.Add("Status IN ('D','PSD')")
        If chkLinjer(1).Checked Then kinds.Add("Status IN ('P','STP','PSP')")
        If chkLinjer(2).Checked Then kinds.Add("Status IN ('U','STU','PSU')")
        If chkLinjer(3).Checked Then kinds.Add("(Status IS NULL OR NOT Status IN ('D','PSD','P','STP','PSP','U','STU','PSU'))")
        If kinds.Count = 0 Then kinds.Add("1 = 0")
        where &= " AND (" & String.Join(" OR ", kinds) & ")"
        If Not chkLinjer(4).Checked Then where &= " AND Skjult = 0"
        If Not chkLinjer(5).Checked Then
            where &= " AND RID = ?"
            parameters.Add(pubCID)
        End If
        If optBehandler(0).Checked Then
            where &= " AND BID = ?"
            parameters.Add(pubWID)
        ElseIf optBehandler(1).Checked Then
            where &= " AND RID = ?"
            parameters.Add(pubCID)
        End If
        If chosenIds IsNot Nothing Then
            If chosenIds.Count = 0 Then
                where &= " AND 1 = 0"
            Else
                where &= " AND ID IN (" & String.Join(",", Enumerable.Repeat("?", chosenIds.Count)) & ")"
                For Each id As Integer In chosenIds
                    parameters.Add(id)
                Next
            End If
        End If
        Return where
    End Function

    ''' <summary>
    ''' Prints (or previews) rptJournal over the patient's rows the choices give, ordered by patient and date as the
    ''' report walks them. Every caller passes throughWeb False; the print goes to the printer or the preview.
    ''' </summary>
    Public Sub PrintJournal(ByVal throughWeb As Boolean, ByVal preview As Boolean)
        Try
            Dim chosenIds As List(Of Integer) = Nothing
            If optUtvalg(1).Checked Then
                chosenIds = New List(Of Integer)
                For Each row As DataGridViewRow In Journal.DefInstance(200, 200).DV.SelectedRows
                    chosenIds.Add(CInt(DataKonv.IkkeNullTall(row.Cells(JOURNAL1.SSCol.ID).Value)))
                Next
                If chosenIds.Count = 0 AndAlso Not bSkipCheckingSelectedRows Then
                    UserMessage.ShowWarning(Me, LoadResString(4008))
                    Exit Sub
                End If
            End If
            Dim parameters As New List(Of Object)
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = AdoCon
            cmd.CommandText = "SELECT * FROM Journal WHERE " & JournalFilter(parameters, chosenIds) & " ORDER BY PID, Dato, ID"
            For i As Integer = 0 To parameters.Count - 1
                cmd.Parameters.Append(cmd.CreateParameter("p" & i, ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , parameters(i)))
            Next
            modAReports.journal_rs = cmd.Execute()

            ' In Sweden the print asks who ordered it and how many copies (frmJournalPrint), and the journal's print audit
            ' keeps the order's text.
            Dim copies As Integer = 1
            Dim orderText As String = ""
            If OpusLang = UpgradeSupport.LANG.SWEDEN Then
                Using order As New frmJournalPrint
                    If order.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                    copies = Math.Max(1, order.numberOfCopies)
                    orderText = order.strRecordText
                End Using
            End If
            Dim rpt As New rptJournal
            rpt.StartDato = If(dtFrom.Checked, dtFrom.Value.Date, Date.MinValue)
            rpt.SlutDato = If(dtTo.Checked, dtTo.Value.Date, Date.MinValue)
            rpt.bVisIngUtg = chkHon.Checked
            rpt.bVisSum = chkHon.Checked
            rpt.bVisTVR = chkTVR.Checked
            rpt.bDates = dtFrom.Checked Or dtTo.Checked
            If chkAnonymize_Journal.Checked Then
                ' anonymised: the patient's name, address and birth date stay off the print
                For Each c As DataDynamics.ActiveReports.ARControl In New DataDynamics.ActiveReports.ARControl() {rpt.P1, rpt.P2, rpt.P3, rpt.P4, rpt.Fodt}
                    c.Visible = False
                Next
            End If
            If preview Then
                OPUS.UI.General.PrintUI.PrintReport(rpt, OPUS.UI.General.PrintType.Preview)
            Else
                For i As Integer = 1 To copies
                    OPUS.UI.General.PrintUI.PrintReport(rpt, OPUS.UI.General.PrintType.Laser)
                Next
                If orderText <> "" Then
                    MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, 0, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.ViewRecord, clsAudit.AuditSeverity.Medium, orderText, False)
                End If
            End If
        Catch ex As Exception
            VisErr(Me, ex, "frm_rptJournal.PrintJournal")
        End Try
    End Sub

End Class
