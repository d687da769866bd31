' Shows one announcement and lets the user act on it. Each action reads the announcement ID from
' lblAnnouncementID, calls clsAnnouncement to reject, revert, insert or update, and then refreshes
' the announcement list form. It refreshes through one of two handlers on that form, chosen by its
' startMode. The comments button fills a frmAnnouncementNote from the current announcement's
' recordset and shows it modally.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports ADODB
Friend Class frmAnnouncementDetail
	Inherits OPUS.UI.General.frmBase
	'===============================================================================
	'  Class:	frmAnnouncementDetail
	'
	'  Description:
	'   Handles the announcement related functions within the system.
	'
	'===============================================================================
	
	
	'Dirty flag
	Private bDirty As Boolean  '!!!! Not used in this form
	
	
	''' <summary>
	''' Returns the first open frmAnnouncement. If none is open, it returns a new instance that is
	''' never shown, so the refresh calls below then run on a hidden form.
	''' </summary>
	Private Function GetOpenAnnouncementForm() As frmAnnouncement
		For Each f As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
			If TypeOf f Is frmAnnouncement Then Return DirectCast(f, frmAnnouncement)
		Next
		Return New frmAnnouncement
	End Function
	
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	
	
    ''' <summary>
    ''' Copies the announcement's person data and this form's note into the note form before the
    ''' dialog opens, so the recordset can be closed first.
    ''' </summary>
    Private Sub cmdComments_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdComments.Click
        Dim clsAnn As New clsAnnouncement
        Dim frmAnnN As New frmAnnouncementNote
        Dim rs As ADODB.Recordset
        ' CInt throws if the ID label is empty or not numeric.
        rs = clsAnn.GetCurrentAnnouncement(CInt(lblAnnouncementID.Text))
        frmAnnN.lblAnnouncementID.Text = lblAnnouncementID.Text
        ' Formats PersonalNo as the first eight and last four characters joined by a dash. For
        ' example, "ABCDEFGHWXYZ" becomes "ABCDEFGH-WXYZ". A shorter value makes the two parts
        ' overlap.
        frmAnnN.lblAnnPersonalNo.Text = Microsoft.VisualBasic.Left(CStr(rs.Fields("PersonalNo").Value), 8) & "-" & Microsoft.VisualBasic.Right(CStr(rs.Fields("PersonalNo").Value), 4)
        frmAnnN.lblAnnName.Text = rs.Fields("FirstName").Value & " " & rs.Fields("LastName").Value
        frmAnnN.lblAnnAddress.Text = rs.Fields("Address1").Value
        frmAnnN.lblAnnPostalCode.Text = rs.Fields("PostalCode").Value
        frmAnnN.lblAnnCity.Text = rs.Fields("City").Value
        frmAnnN.txtAnnNote.Text = txtAnnNote.Text
        ' "detail" tells the note form which mode it is opened in.
        frmAnnN.lblMode.Text = "detail"
        rs.Close()
        rs = Nothing
        clsAnn = Nothing
        ' ShowDialog blocks until the note form closes, after which it is disposed explicitly.
        frmAnnN.ShowDialog()
        frmAnnN.Dispose()
    End Sub
	
	
	''' <summary>
	''' Rejects the announcement and refreshes the list, but leaves this form open.
	''' </summary>
	Private Sub cmdReject_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReject.Click
		Dim clsAnn As New clsAnnouncement
		Dim frmAnn As frmAnnouncement = GetOpenAnnouncementForm()
		clsAnn.RejectAnnouncement(CInt(lblAnnouncementID.Text))
		
		' A startMode of 1 refreshes through the customer-announcement handler. Any other value
		' re-runs the selection handler.
		If frmAnn.startMode = 1 Then
			frmAnn.cmdCustomerAnnouncement_Click(Nothing, New System.EventArgs())
		Else
			frmAnn.cmdChose_Click(Nothing, New System.EventArgs())
		End If
		
	End Sub
	
	
    Private Sub cmdRevert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRevert.Click
        Dim clsAnn As New clsAnnouncement
        Dim frmAnn As frmAnnouncement = GetOpenAnnouncementForm()
        ' Reverting is refused while newer announcements exist, so those must be reverted first.
        ' The form stays open in that case.
        If clsAnn.ExistNewerAnnouncement(CInt(lblAnnouncementID.Text)) Then
            MsgBox("Det går inte att återgå eftersom det finns nyare aviseringar." & vbNewLine & vbNewLine & "Gör återgå på dessa först!", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Avisering - Återgå")
            clsAnn = Nothing
            Exit Sub
        End If

        ' The wait cursor covers both the revert and the list refresh.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor    'Visar Boxen
        clsAnn.RevertAnnouncement(CInt(lblAnnouncementID.Text))
        If frmAnn.startMode = 1 Then
            frmAnn.cmdCustomerAnnouncement_Click(Nothing, New System.EventArgs())
        Else
            frmAnn.cmdChose_Click(Nothing, New System.EventArgs())
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default     'Döljer Boxen
        clsAnn = Nothing
        Me.Close()
    End Sub

	
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
	End Sub
	
	
    Private Sub cmdUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpdate.Click
        Dim clsAnn As New clsAnnouncement
        Dim frmAnn As frmAnnouncement = GetOpenAnnouncementForm()
        ' Val returns 0 for an empty or non-numeric label, so a patient number of "" leads to
        ' InsertPatient, while "42" leads to UpdatePatient.
        If Val(lblOpusPatientNo.Text) = 0 Then
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor    'Visar Boxen
            clsAnn.InsertPatient(CInt(lblAnnouncementID.Text))
            If frmAnn.startMode = 1 Then
                frmAnn.cmdCustomerAnnouncement_Click(Nothing, New System.EventArgs())
            Else
                frmAnn.cmdChose_Click(Nothing, New System.EventArgs())
            End If

            Cursor.Current = System.Windows.Forms.Cursors.Default 'Döljer Boxen
            Me.Close()
        Else
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor    'Visar Boxen
            clsAnn.UpdatePatient(CInt(lblAnnouncementID.Text))
            If frmAnn.startMode = 1 Then
                frmAnn.cmdCustomerAnnouncement_Click(Nothing, New System.EventArgs())
            Else
                frmAnn.cmdChose_Click(Nothing, New System.EventArgs())
            End If
            ' Both branches refresh the list before closing this form.
            Cursor.Current = System.Windows.Forms.Cursors.Default     'Döljer Boxen
            Me.Close()
        End If
        clsAnn = Nothing
    End Sub
	
	
	Private Sub frmAnnouncementDetail_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Text = "Avisering - Detaljinfo"
		lblPatientNo.Text = "Patientnr"
		lblSSN.Text = "Personnr"
		lblName.Text = "Namn"
		lblAddress.Text = "Adress"
		lblCity.Text = "Ort"
		lblAnnReason.Text = "Aviseringsorsak"
		lblAction.Text = "Åtgärd"
		lblComment.Text = "Kommentar"
		cmdUpdate.Text = "&Uppdatera"
		cmdReject.Text = "&Avvisa"
		cmdRevert.Text = "&Återgå"
		cmdComments.Text = "&Infoga kommentar"
		cmdClose.Text = "&Stäng"
		' The note is shown read-only here. It is edited only through the comments dialog.
		txtAnnNote.Enabled = False
		txtAnnNote.BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000B)
	End Sub
End Class
