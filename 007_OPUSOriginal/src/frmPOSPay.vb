''' <summary>
''' Shows a point-of-sale payment dialog that another thread drives and updates. Public setters
''' change the event list, the answer box, the info label, the control-number field and the
''' Send/Cancel buttons. Each setter marshals onto the UI thread through Invoke when it is called
''' from elsewhere. Button clicks are not acted on here; they are passed to the owner as Send and
''' Cancel events. The form refuses to close until CloseOK is True, so the owner must set that flag
''' before calling Close.
''' </summary>
Friend Class frmPOSPay
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' FormClosing checks this flag. While it is False, every close request is cancelled, including
	''' the title-bar close box.
	''' </summary>
	Friend CloseOK As Boolean = False

	''' <summary>
	''' Raised from the Send button click with that button's sender and arguments. Subscribers
	''' decide what the click does.
	''' </summary>
	Friend Event Send(ByVal sender As System.Object, ByVal e As System.EventArgs)
	Friend Event Cancel(ByVal sender As System.Object, ByVal e As System.EventArgs)

	Private Delegate Sub AddToEventListCallback(ByVal Item As String)
	''' <summary>
	''' Can be called from any thread. Off the UI thread it calls itself again through Invoke, which
	''' is synchronous, so the caller waits until the item has been added. The setters below all
	''' follow this same pattern.
	''' </summary>
	Public Sub AddToEventList(ByVal Item As String)
		' Once the form is disposed, the call is dropped silently instead of touching the controls
		' or calling Invoke.
		If Me.IsDisposed Then Exit Sub
		If Me.List.InvokeRequired Then
			Dim d As New AddToEventListCallback(AddressOf AddToEventList)
			Me.Invoke(d, New Object() {Item})
		Else
			Me.List.Items.Add(Item)
		End If
	End Sub
	Private Delegate Sub SetAnswerTextCallback(ByVal Text As String)
	Public Sub SetAnswerText(ByVal Text As String)
		If Me.IsDisposed Then Exit Sub
		If Me.txtAnswer.InvokeRequired Then
			Dim d As New SetAnswerTextCallback(AddressOf SetAnswerText)
			Me.Invoke(d, New Object() {Text})
		Else
			Me.txtAnswer.Text = Text
		End If
	End Sub
	Private Delegate Sub SetInfoTextCallback(ByVal Text As String)
	Public Sub SetInfoText(ByVal Text As String)
		If Me.IsDisposed Then Exit Sub
		If lblInfo.InvokeRequired Then
			Dim d As New SetInfoTextCallback(AddressOf SetInfoText)
			Me.Invoke(d, New Object() {Text})
		Else
			lblInfo.Text = Text
		End If
	End Sub
	Private Delegate Sub SetCancelTextCallback(ByVal Text As String)
	Public Sub SetCancelText(ByVal Text As String)
		If Me.IsDisposed Then Exit Sub
		If Me.cmdCancel.InvokeRequired Then
			Dim d As New SetCancelTextCallback(AddressOf SetCancelText)
			Me.Invoke(d, New Object() {Text})
		Else
			Me.cmdCancel.Text = Text
		End If
	End Sub
	Private Delegate Sub CtrlNrLblVisibleCallback(ByVal Val As Boolean)
	Public Sub CtrlNrLblVisible(ByVal Val As Boolean)
		If Me.IsDisposed Then Exit Sub
		If Me.lblCtrlNr.InvokeRequired Then
			Dim d As New CtrlNrLblVisibleCallback(AddressOf CtrlNrLblVisible)
			Me.Invoke(d, New Object() {Val})
		Else
			Me.lblCtrlNr.Visible = Val
		End If
	End Sub
	Private Delegate Sub CtrlNrTxtVisibleCallback(ByVal Val As Boolean)
	Public Sub CtrlNrTxtVisible(ByVal Val As Boolean)
		If Me.IsDisposed Then Exit Sub
		If Me.txtCtrlNr.InvokeRequired Then
			Dim d As New CtrlNrTxtVisibleCallback(AddressOf CtrlNrTxtVisible)
			Me.Invoke(d, New Object() {Val})
		Else
			Me.txtCtrlNr.Visible = Val
		End If
	End Sub
	Private Delegate Sub CtrlNrTxtSetFocusCallback()
	Public Sub CtrlNrTxtSetFocus()
		If Me.IsDisposed Then Exit Sub
		If Me.txtCtrlNr.InvokeRequired Then
			Dim d As New CtrlNrTxtSetFocusCallback(AddressOf CtrlNrTxtSetFocus)
			' The callback takes no parameters, so an empty argument array is passed.
			Me.Invoke(d, New Object() {})
		Else
			Me.txtCtrlNr.Focus()
		End If
	End Sub
	Private Delegate Sub CancelVisibleCallback(ByVal Val As Boolean)
	Public Sub CancelVisible(ByVal Val As Boolean)
		If Me.IsDisposed Then Exit Sub
		If Me.cmdCancel.InvokeRequired Then
			Dim d As New CancelVisibleCallback(AddressOf CancelVisible)
			Me.Invoke(d, New Object() {Val})
		Else
			Me.cmdCancel.Visible = Val
		End If
	End Sub
	Private Delegate Sub SendVisibleCallback(ByVal Val As Boolean)
	Public Sub SendVisible(ByVal Val As Boolean)
		If Me.IsDisposed Then Exit Sub
		If Me.cmdSend.InvokeRequired Then
			Dim d As New SendVisibleCallback(AddressOf SendVisible)
			Me.Invoke(d, New Object() {Val})
		Else
			Me.cmdSend.Visible = Val
		End If
	End Sub
	Private Delegate Sub SendEnabledCallback(ByVal Val As Boolean)
	Public Sub SendEnabled(ByVal Val As Boolean)
		If Me.IsDisposed Then Exit Sub
		If Me.cmdSend.InvokeRequired Then
			Dim d As New SendEnabledCallback(AddressOf SendEnabled)
			Me.Invoke(d, New Object() {Val})
		Else
			Me.cmdSend.Enabled = Val
		End If
	End Sub
	Private Delegate Sub SendSetFocusCallback()
	Public Sub SendSetFocus()
		If Me.IsDisposed Then Exit Sub
		If Me.cmdSend.InvokeRequired Then
			Dim d As New SendSetFocusCallback(AddressOf SendSetFocus)
			Me.Invoke(d, New Object() {})
		Else
			Me.cmdSend.Focus()
		End If
	End Sub
	''' <summary>
	''' Cancels the close whenever CloseOK is False, whatever the close reason, so the user alone
	''' cannot dismiss the dialog. The owner sets CloseOK to True first and then closes the form.
	''' </summary>
	Private Sub frmPOSPay_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		If CloseOK = False Then
			e.Cancel = True
		End If
	End Sub

	Private Sub frmPOSPay_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

	End Sub

	Private Sub MsgTimer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MsgTimer.Tick

	End Sub

	Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
		RaiseEvent Send(sender, e)
	End Sub

	''' <summary>
	''' Only raises Cancel to the owner. The form stays open unless the owner sets CloseOK and
	''' closes it.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		RaiseEvent Cancel(sender, e)
	End Sub
End Class
