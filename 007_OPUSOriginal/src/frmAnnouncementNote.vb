' Edits an announcement note: typing sets a dirty flag, and Save stores the text through
' clsAnnouncement only when the flag is set, copies it to an open detail form in "detail" mode,
' then closes.
Option Strict Off
Option Explicit On
Friend Class frmAnnouncementNote
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' Load clears it, so note text filled in before the form is shown does not count as an edit.
	''' </summary>
	Dim bDirty As Boolean
	
    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        ' Clearing raises TextChanged, so the empty note is stored only on Save.
        txtAnnNote.Text = ""
    End Sub
	
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		Dim objAnnouncement As clsAnnouncement
		Dim frmD As frmAnnouncementDetail = Nothing
		
		objAnnouncement = New clsAnnouncement
		If bDirty = True Then
			objAnnouncement.UpdateAnnouncementNote(CInt(lblAnnouncementID.Text), txtAnnNote.Text)
			If lblMode.Text = "detail" Then
				For Each frmOpen As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
					' If several detail forms are open, the last one found gets the note.
					If TypeOf frmOpen Is frmAnnouncementDetail Then frmD = CType(frmOpen, frmAnnouncementDetail)
				Next
				If Not frmD Is Nothing Then frmD.txtAnnNote.Text = txtAnnNote.Text
			End If
			bDirty = False
		End If
		
		Me.Close()
	End Sub
	
	Private Sub frmAnnouncementNote_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		bDirty = False
	End Sub
	
	Private Sub txtAnnNote_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAnnNote.TextChanged
		bDirty = True
	End Sub
End Class
