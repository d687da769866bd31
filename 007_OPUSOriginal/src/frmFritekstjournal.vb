' Shows and extends a free-text journal for the current actor, identified by GLBPID. On load the
' form sets its captions, then HentData opens the actor's ActorFreeTextRecord row, creating one if
' none exists, and fills a read-only memo. New text typed in txtNy is appended below a header with
' the worker's name and today's date, then written back through the same recordset. The Saved flag
' tracks unsaved input, so OK can ask before saving. Print copies the stored text into a report.
Option Strict Off
Option Explicit On

Imports System.ComponentModel.Design
Imports OPUS.HelpButton
Imports OPUS.Service
Imports VB = Microsoft.VisualBasic
Imports OPUS.UI.General

Friend Class frmFritekstjournal
    Inherits frmBase
    ''' <summary>
    ''' Created in Load and opened by HentData with a static cursor and optimistic locking (3, 3);
    ''' the print, save and close handlers all use it.
    ''' </summary>
    Private DSNotat As ADODB.Recordset
    Public V8Hybrid As Boolean
    ''' <summary>
    ''' True after load and after each append; txtNy_TextChanged sets it False once any text is
    ''' typed.
    ''' </summary>
    Dim Saved As Boolean

	Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        Dim rptFT As New rptFritekst
        ' Any failing step is skipped, so the report still prints with whatever fields were
        ' filled.
        On Error Resume Next
        rptFT.PasNavn.Text = objPas.PasENavn & " " & objPas.PasFNavn
        rptFT.PasNr.Text = objPas.Code1
        rptFT.Tekst.Text = DSNotat.Fields("FreeTextRecord").Value
        PrintUI.PrintReport(rptFT, PrintType.Printer)
        rptFT = Nothing
    End Sub
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		
		If (DSNotat.State = ADODB.ObjectStateEnum.adStateOpen) Then DSNotat.Close()
		Me.Close()
	End Sub

	
	Private Sub HentData()
		
		Dim SQLq As String
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		System.Windows.Forms.Application.DoEvents()
		
		SQLq = "Select * from ActorFreeTextRecord " & "WHERE ActorID = " & GLBPID
		
		' State is a bit mask, so any non-zero state, such as open, counts as True and the
		' recordset is closed before it is reopened.
		If (DSNotat.State) Then DSNotat.Close()
		
		DSNotat.Open(SQLq, AdoCon, 3, 3)
		
		If OpusLang = Lang.DeDe Or OpusLang = Lang.Custom Then
			txtNy.Focus()
		End If
		
		' With no row for the actor, a new record is started, so the later Update inserts it.
		If DSNotat.EOF = True Then
			DSNotat.AddNew()
			DSNotat.Fields("ActorID").Value = CStr(GLBPID)
		End If
		
		If VB.IsDbNull(DSNotat.Fields("FreeTextRecord").Value) = False Then
			MemoT.Text = DSNotat.Fields("FreeTextRecord").Value
			' Sends Ctrl+End to move the caret to the end of the memo, where the newest entries
			' are.
			System.Windows.Forms.SendKeys.Send("^{end}")
		End If
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		System.Windows.Forms.Application.DoEvents()
	End Sub
	
	Private Sub frmFritekstjournal_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        DSNotat = New ADODB.Recordset

        Me.Text = LoadResString(831)
        Label1.Text = LoadResString(835)
        Label2.Text = LoadResString(834)
        pbLeggTil.Text = LoadResString(833)
        cmdPrint.Text = LoadResString(832)
        OKPB.Text = LoadResString(838)
        Command1.Text = LoadResString(839)
        Saved = True

        ' For Danish, the input controls are disabled and the red label is shown, so the journal
        ' can only be viewed.
        If OpusLang = Lang.Danish Then
            pbLeggTil.Enabled = False
            txtNy.Enabled = False
            OKPB.Enabled = False
            Label2.Enabled = False
            lblUtgått.Visible = True
            lblUtgått.ForeColor = Color.Red
        End If

        If GLBPID > 0 Then
            Call HentData()
        Else
            UserMessage.ShowWarning(Me, LoadResString(837))
            Me.Close()
        End If

    End Sub

	Private Sub MemoT_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MemoT.KeyPress
		' Every key is turned into Chr(0) and marked handled, so the memo changes only through
		' code.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
	End Sub
	
	
	Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
		On Error Resume Next
		
		If Saved = False Then
			If UserMessage.ShowQuestion (me, LoadResString(836)) = System.Windows.Forms.DialogResult.Yes Then
				MemoT.Text = MemoT.Text & vbCrLf & vbCrLf & objWkr.WkrFullName & " " & Date.Today.ToShortDateString() & ":" & vbCrLf & txtNy.Text
				txtNy.Text = ""
				DSNotat.Fields("FreeTextRecord").Value = DataKonv.TilNull(MemoT.Text, "")
				DSNotat.Update()
				' Because of On Error Resume Next, a failed Update is caught here: a warning is
				' shown and the form stays open.
				If Err.Number <> 0 Then
					UserMessage.ShowWarning(Me, Err.Description)
					Exit Sub
				End If
				DSNotat.Close()
                OPUS.Global.OpusGlobal.Instance.RefreshActiveCustomer(Me)
				Me.Close()
			End If
		Else
			If (DSNotat.State = ADODB.ObjectStateEnum.adStateOpen) Then DSNotat.Close()
			Me.Close()
		End If
	End Sub
	
	Private Sub pbLeggTil_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbLeggTil.Click
		
		Dim Service As New Service
		' Uses three line breaks before the header, while OKPB_Click uses two.
		MemoT.Text = MemoT.Text & vbCrLf & vbCrLf & vbCrLf & objWkr.WkrFullName & " " & Date.Today.ToShortDateString() & ":" & vbCrLf & txtNy.Text
		txtNy.Text = ""
		DSNotat.Fields("FreeTextRecord").Value = DataKonv.TilNull(MemoT.Text, "")
		DSNotat.Update()
		
		Service.ChangePatientImagingSoftware(Me.Handle.ToInt32, V8Hybrid, GLBPID)
		
        Saved = True
	End Sub
	
	Private Sub txtNy_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNy.TextChanged
		' Clearing txtNy does not reset Saved; only pbLeggTil_Click sets it True again.
		If Len(txtNy.Text) > 0 Then
			Saved = False
		End If
	End Sub
End Class
