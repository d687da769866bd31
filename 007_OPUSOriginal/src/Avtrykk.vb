''' <summary>
''' Dialog that shows and edits two tray settings held on objPas, AvtrykkOver and AvtrykkUnder, each
''' stored as X, L, M, S or an empty string. The constructor sets captions and binds the OK button
''' to permissions before the form is shown. On load it fills the two check box groups from objPas
''' when GLBPID is positive; otherwise it warns and closes with Cancel. OK writes both groups back,
''' calls UpdateImpressionTray and closes with OK, while the cancel button closes without saving.
''' </summary>
Friend Class Avtrykk
	Inherits OPUS.UI.General.frmBase
	
	Public Sub New()
		InitializeComponent()
		Translate()
		SetPermissions()
	End Sub
	
	Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
		DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	Private Sub Avtrykk_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		If GLBPID > 0 Then
			Call Initialize()
		Else
			Call OPUS.UI.General.UserMessage.ShowWarning(Me, LoadResString(800))
			Me.Visible = False
			' Setting Cancel lets the caller see that nothing was edited.
			Me.DialogResult = Windows.Forms.DialogResult.Cancel
			Me.Close()
			
		End If
	End Sub
	
	Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
		Call Save()
		Me.DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
	
	Private Sub Initialize()
		Dim strValue As String
		
		strValue = objPas.AvtrykkOver
		' A value other than the four codes checks no box, so the group keeps its designer state.
		Select Case strValue
			Case "X"
				OChk_1.Checked = True
			Case "L"
				OChk_2.Checked = True
			Case "M"
				OChk_3.Checked = True
			Case "S"
				OChk_4.Checked = True
		End Select
		
		strValue = objPas.AvtrykkUnder
		Select Case strValue
			Case "X"
				UChk_1.Checked = True
			Case "L"
				UChk_2.Checked = True
			Case "M"
				UChk_3.Checked = True
			Case "S"
				UChk_4.Checked = True
		End Select
	End Sub
	
	Private Sub Save()
		Dim strImpressionTray As String
		
		strImpressionTray = System.String.Empty
		' The first checked box in order 1 to 4 wins: with boxes 2 and 4 both checked, "L" is
		' stored, and with none checked the empty string is stored.
		If OChk_1.Checked Then
			strImpressionTray = "X"
		ElseIf OChk_2.Checked Then 
			strImpressionTray = "L"
		ElseIf OChk_3.Checked Then 
			strImpressionTray = "M"
		ElseIf OChk_4.Checked Then 
			strImpressionTray = "S"
		Else 
			strImpressionTray = System.String.Empty
		End If
		objPas.AvtrykkOver = strImpressionTray
		
		strImpressionTray = System.String.Empty
		If UChk_1.Checked Then
			strImpressionTray = "X"
		ElseIf UChk_2.Checked Then 
			strImpressionTray = "L"
		ElseIf UChk_3.Checked Then 
			strImpressionTray = "M"
		ElseIf UChk_4.Checked Then 
			strImpressionTray = "S"
		Else 
			strImpressionTray = System.String.Empty
		End If
		objPas.AvtrykkUnder = strImpressionTray
		' Runs after both properties are assigned, so it sees both new values.
		objPas.UpdateImpressionTray()
	End Sub
	
	Private Sub SetPermissions()
		Try
			' Any failure while binding OK to the entity and permission goes to HandleError.
			PermissionProvider.SetEntity(Me.OKPB, Main.Entity.FormOriginal)
			PermissionProvider.SetPermission(Me.OKPB, Main.Permission.OpprettRediger)
			PermissionProvider.SetState(Me.OKPB, True)
			PermissionProvider.ApplyPermissions()
		Catch ex As Exception
			HandleError(ex)
		End Try
	End Sub
	
	Public Overloads Overrides Sub Translate()
		Me.Text = LoadResString(791)
		frame_1.Text = LoadResString(792)
		frame_0.Text = LoadResString(797)
		' Both groups reuse the same four captions, numbered in reverse of the box order.
		OChk_1.Text = LoadResString(796)
		OChk_2.Text = LoadResString(795)
		OChk_3.Text = LoadResString(794)
		OChk_4.Text = LoadResString(793)
		UChk_1.Text = LoadResString(796)
		UChk_2.Text = LoadResString(795)
		UChk_3.Text = LoadResString(794)
		UChk_4.Text = LoadResString(793)
		OKPB.Text = LoadResString(798)
		AvbrytPB.Text = LoadResString(799)
	End Sub
End Class
