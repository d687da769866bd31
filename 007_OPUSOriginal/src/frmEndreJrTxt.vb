' Edits the text, printout text and finished flag of the current journal row in objJr.rs. Load
' copies the row into the controls and keeps the loaded texts. OK checks the row, writes the
' fields back and calls Update. When a change reason is required, it also clears the signing
' columns. It then archives the loaded texts, writes an audit record, sets GLBLong to 1 and
' closes. RequireChangeReason must be set before the form loads, because Load reads it to show the
' reason field and resize the form. When AllowDeleteTextInTextBox is False, the tTekst key
' handlers block Backspace and Delete inside the text the box held on entry.
Partial Friend Class frmEndreJrTxt
	Inherits OPUS.UI.General.frmBase
    Private _allowDeleteTextInTextbox As Boolean = True
    ''' <summary>
    ''' Holds tTekst's text as captured in tTekst_Enter; the key handlers treat caret positions up
    ''' to its length as protected.
    ''' </summary>
    Private _tempText As String = ""
    Public JournalFinished As Short
    ''' <summary>
    ''' Set once in Load, before any edit, so the archive call in OKPB_Click gets the texts as
    ''' loaded rather than as saved.
    ''' </summary>
    Private _originalText As String
    Private _originalPrintoutText As String
    Private _requireChangeReason As Boolean = False
    ''' <summary>
    ''' Read in both Load and OKPB_Click, so it must not change between showing the form and
    ''' pressing OK.
    ''' </summary>
    Public Property RequireChangeReason() As Boolean
        Get
            Return _requireChangeReason
        End Get
        Set(ByVal Value As Boolean)
            _requireChangeReason = Value
        End Set
    End Property
    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
		InitializeComponent()

    End Sub

    Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
        Me.Close()
    End Sub

    Private Sub frmEndreJrTxt_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'UPGRADE_ERROR: Couldn't resolve default property of object frmEndreJrTxt. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Me.Text = LoadResString(1781)
        'UPGRADE_ERROR: Couldn't resolve default property of object lblUtskTekst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        lblUtskTekst.Text = LoadResString(1782)
        'UPGRADE_ERROR: Couldn't resolve default property of object AvbrytPB.Caption. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        AvbrytPB.Text = LoadResString(2)
        'UPGRADE_ERROR: Couldn't resolve default property of object OKPB.Caption. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        OKPB.Text = LoadResString(3)

        _originalText = CStr(DataKonv.IkkeNull(objJr.rs.Fields("Tekst").Value))
        _originalPrintoutText = CStr(DataKonv.IkkeNull(objJr.rs.Fields("UtskTekst").Value))
        tTekst.Text = _originalText
        txtUtskTekst.Text = _originalPrintoutText
        chkJournalFinishedToday.Checked = DataKonv.IkkeNullBool(objJr.rs.Fields("JournalFinished").Value)
        ' The reason field is shown only in this mode, and the buttons, checkbox and client size
        ' move to fixed positions below it.
        If RequireChangeReason Then
            Me.lblChangeReason.Visible = True
            Me.txtChangeReason.Visible = True

            Me.ErrorProvider.SetAllowEmpty(Me.txtChangeReason, False)
            Me.ErrorProvider.SetFieldType(Me.txtChangeReason, UI.General.FieldType.Text)

            Me.OKPB.Location = New System.Drawing.Point(377, 572)
            Me.AvbrytPB.Location = New System.Drawing.Point(458, 572)
            Me.chkJournalFinishedToday.Location = New Point(200, 576)
            Me.ClientSize = New System.Drawing.Size(545, 607)
        Else
            Me.lblChangeReason.Visible = False
            Me.txtChangeReason.Visible = False
        End If

    End Sub

	Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
		
        ' Any runtime error below jumps to ErrorHandler, which reports it with VisErr and clears
        ' it; the form then stays open.
        On Error GoTo ErrorHandler
        Dim pks As Integer = CInt(objJr.rs.Fields("ID").Value)
        ' The paid-line check runs only when OpusLang is 0 and objNet.Utg1 is not 4; a paid line
        ' returns before any field is assigned.
        If OpusLang = 0 Then
            If objNet.Utg1 <> 4 Then
                If JrLinjeBetalt(pks) Then
                    UI.General.UserMessage.ShowInformation("Denne linjen tilhører en kvittering/faktura og kan ikke lenger endres.")
                    Return
                End If
            End If
        End If

        If RequireChangeReason Then
            ' The reason is trimmed before counting, so "  too short  " counts as 9 characters and
            ' is rejected.
            If Me.txtChangeReason.Text.Trim.Length < 10 Then
                UI.General.UserMessage.ShowError(My.Resources.ProjectResources.JournalChangeReasonRequired)
                Me.txtChangeReason.Focus()
                Return
            End If
        End If

		If chkJournalFinishedToday.Checked Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objJr.rs.Fields(JournalFinished).Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objJr.rs.Fields("JournalFinished").Value = chkJournalFinishedToday.Checked
		Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objJr.rs.Fields(JournalFinished).Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objJr.rs.Fields("JournalFinished").Value = chkJournalFinishedToday.Checked
        End If

        ' Empty text shows an error and exits before Update, so nothing is saved and the form
        ' stays open.
        If tTekst.Text = "" Then
            UI.General.UserMessage.ShowError(Me, LoadResString(1783))
            Exit Sub
        Else
            If Me.RequireChangeReason Then
                Dim user As String = Global.OPUS.[Global].OpusGlobal.Instance().LoginInfo.UserName
                Dim s As String
                s = Today.ToShortDateString()
                ' Removes a trailing ']' from the prefix, then appends the date, the "edited by"
                ' text, the user name and ']'. A prefix of "[X]" gives "[X <date> <by> <user>]".
                Dim reason As String = My.Resources.ProjectResources.JournalEditedPrefix.TrimEnd("]"c) & " " & s & " " & My.Resources.ProjectResources.JournalEditedBy & " " & user & "]"
                ' The stored text becomes "<stamp> <edited text> [<reason>]"; each save adds a new
                ' stamp in front of any earlier ones kept in the edited text.
                objJr.rs.Fields("Tekst").Value = reason & " " & tTekst.Text & " [" & Me.txtChangeReason.Text & "]"
            Else
                objJr.rs.Fields("Tekst").Value = tTekst.Text
            End If

            ' For OpusLang 1, an empty printout text is stored as a single space unless Utg1 is 4.
            ' Other languages pass the text through DataKonv.TilNull with "".
            If OpusLang = 1 Then
                If Not (CBool(objNet.Utg1 = 4)) And CStr(txtUtskTekst.Text) = "" Then
                    objJr.rs.Fields("UtskTekst").Value = " "
                Else
                    objJr.rs.Fields("UtskTekst").Value = txtUtskTekst.Text
                End If
            Else
                objJr.rs.Fields("UtskTekst").Value = DataKonv.TilNull(txtUtskTekst.Text, "")

            End If

            ' Update saves the row before the direct SQL below, so the cleared signing columns
            ' apply to the row as just saved.
            objJr.rs.Update()

            If Me.RequireChangeReason Then
                Dim JournalID As Integer = CInt(objJr.rs.Fields("ID").Value)
                ' An edit with a reason removes the signing date and the sBID value for this row
                ' ID.
                Dim sql = "UPDATE Journal SET SignDato = NULL, sBID = NULL WHERE ID = " & JournalID
                Dim aff As Integer = 0
                sqlExecute(sql, aff, True)
            End If

            Global.OPUS.[Global].OpusGlobal.Instance().DentalWebService.InsertOriginalRecordTextInArchive(CInt(objJr.rs.Fields("ID").Value), _originalText, _originalPrintoutText)

            Dim txtDetails As String
            ' A value such as "Update Record PatientID 42 | Reason: wrong tooth", where the reason
            ' part is added only when a reason is required.
            txtDetails = "Update Record PatientID " & GLBPID
            If Me.RequireChangeReason Then
                txtDetails = txtDetails & " | Reason: " & Me.txtChangeReason.Text
            End If

            Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, CInt(objJr.rs.Fields("ID").Value), 0, clsAudit.AuditType.Update, clsAudit.AuditEvent.UpdateDentalRecord, clsAudit.AuditSeverity.High, txtDetails, False)

            modFinsk.SendModifiedJournalRowToEArchiveFinland()

            ' GLBLong is set only on this save path; AvbrytPB closes without touching it.
            GLBLong = 1
            Me.Close()
        End If
        Exit Sub


ErrorHandler:
        VisErr("frmEndreJrTxt, OKPB_Click")
        Err.Clear()

	End Sub


	Private Sub tTekst_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles tTekst.GotFocus
		Try
            ' Puts the caret after the last character whenever the box gets focus; any exception
            ' is ignored.
            tTekst.Select(Len(tTekst.Text), Len(tTekst.Text))
        Catch excep As Exception
			
		End Try
	End Sub

    ''' <summary>
    ''' When deletion is off and the caret is inside the protected part, Backspace and Delete are
    ''' suppressed. The caret then jumps to the end for any key. For example, with 20 protected
    ''' characters, a caret at 15 is moved to the end, while a caret at 25 is left alone.
    ''' </summary>
    Private Sub tTekst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tTekst.KeyDown
        If Not Me.AllowDeleteTextInTextBox Then
            If Me.tTekst.SelectionStart <= Me._tempText.Length Then
                Select Case e.KeyCode
                    Case Keys.Back
                        e.Handled = True
                    Case Keys.Delete
                        e.Handled = True
                End Select
                Me.tTekst.SelectionStart = Me.tTekst.Text.Length
            End If
        End If
    End Sub

    Public Property AllowDeleteTextInTextBox() As Boolean
        Get
            Return _allowDeleteTextInTextbox
        End Get
        Set(ByVal Value As Boolean)
            _allowDeleteTextInTextbox = Value
        End Set
    End Property

    ''' <summary>
    ''' Repeats the KeyDown rule for the character path: Backspace as char 8 and DEL as char 127 are
    ''' swallowed while the caret is in the protected part.
    ''' </summary>
    Private Sub tTekst_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tTekst.KeyPress
        If Not Me.AllowDeleteTextInTextBox Then
            If Me.tTekst.SelectionStart <= Me._tempText.Length Then
                Select Case e.KeyChar
                    Case Char.ConvertFromUtf32(Keys.Back)
                        e.Handled = True
                    Case ChrW(127)
                        e.Handled = True
                End Select
                Me.tTekst.SelectionStart = Me.tTekst.Text.Length
            End If
        End If
    End Sub

	''' <summary>
	''' Runs each time the box is entered, so any text typed before leaving the box becomes
	''' protected on the next entry.
	''' </summary>
	Private Sub tTekst_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles tTekst.Enter
		Me._tempText = Me.tTekst.Text()
	End Sub

End Class
