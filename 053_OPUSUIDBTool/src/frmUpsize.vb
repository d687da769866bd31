' Collects the source and target database kinds plus a version-check flag for an upsize into
' shared fields of modUpsize. Load resets those fields and fills each combo with a single entry
' carrying a numeric code. OK copies the selected codes and the checkbox state into the fields and
' closes with OK. Cancel closes with Cancel and leaves the reset values. Translate sets the
' captions from localized resources.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support
Imports System.Windows.Forms
Partial Public Class frmUpsize
	Inherits OPUS.UI.General.frmBase
	
	Private Sub frmUpsize_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        modUpsize.g_bDBVerCheck = False
		cboFrom.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("MS Access", 1))
		cboTo.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("MS SQL server", 2))
		cboFrom.SelectedIndex = 0
		cboTo.SelectedIndex = 0
        ' Both codes stay -1 unless OK is clicked.
        modUpsize.g_iFROM = -1
        modUpsize.g_iTo = -1
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' GetItemData returns the code attached in Load, for example 1 for the Access entry,
        ' rather than the list index 0.
        modUpsize.g_iFROM = VB6.GetItemData(cboFrom, cboFrom.SelectedIndex)
        modUpsize.g_iTo = VB6.GetItemData(cboTo, cboTo.SelectedIndex)
		
		If chkDBVer.CheckState = System.Windows.Forms.CheckState.Checked Then
            modUpsize.g_bDBVerCheck = True
		Else
            modUpsize.g_bDBVerCheck = False
		End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
	End Sub
	
	Public Overrides Sub Translate()
		' Errors are ignored, so the remaining captions are still set if one assignment fails.
		On Error Resume Next
        Me.Text = My.Resources.str236
        lblFrom.Text = My.Resources.str237
        lblTo.Text = My.Resources.str238

        cmdCancel.Text = My.Resources.cmdCancel_Text
        cmdOK.Text = My.Resources.str239
        chkDBVer.Text = My.Resources.str342
	End Sub
End Class
