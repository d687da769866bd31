' Edits a settings string of '1'/'0' flags handed in by the caller. Position 0 is the
' reference-date option, 1 is show-name and 2 is show-day. Load unpacks the string into check
' boxes, and OK packs them back into the public FrmSettings field for the caller to read. Clicking
' either the name box or the day box clears the other.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Public Class frmPaymentViewSettings
    Public FrmSettings As String

    Public Sub New(ByVal settings As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.FrmSettings = settings
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Sub frmPaymentView_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Translate()

        ' The string must hold at least three characters or Chars throws; any character other than
        ' "1" leaves the box unchecked.
        chkNotRefDate.Checked = FrmSettings.Chars(0) = "1"
        chkShowName.Checked = FrmSettings.Chars(1) = "1"
        chkShowDay.Checked = FrmSettings.Chars(2) = "1"


    End Sub

    Public Overrides Sub Translate()
        Me.Text = ProjectResources.frmPaymentViewSettings_Title

        lblLockSelection.Text = ProjectResources.frmPaymentViewSettings_LockSelection & ":"

        chkNotRefDate.Text = UpgradeSupport.LoadResString(3362)
        chkShowName.Text = UpgradeSupport.LoadResString(3367)
        chkShowDay.Text = UpgradeSupport.LoadResString(3366)

        btnOK.Text = UpgradeSupport.LoadResString(1012)
        btnCancel.Text = UpgradeSupport.LoadResString(10004)

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim outp As String = ""

        ' Builds the string in the same order Load reads it; for example, ref-date and day checked
        ' gives "101".
        outp = If(chkNotRefDate.Checked, "1", "0")
        outp = outp & If(chkShowName.Checked, "1", "0")
        outp = outp & If(chkShowDay.Checked, "1", "0")

        FrmSettings = outp
    End Sub

    Private Sub chkShowName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowName.Click
        chkShowDay.Checked = False
    End Sub

    Private Sub chkShowDay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowDay.Click
        chkShowName.Checked = False
    End Sub


End Class
