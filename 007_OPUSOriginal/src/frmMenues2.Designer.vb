Option Strict Off
Option Explicit On
Partial Class frmMenues2
#Region "Windows Form Designer generated code "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents mPatientSMS As System.Windows.Forms.MenuItem
	Public WithEvents mSendSMS As System.Windows.Forms.MenuItem
	Public WithEvents mSendSMSDirect As System.Windows.Forms.MenuItem
	Public WithEvents mOpenSMS As System.Windows.Forms.MenuItem
	Public WithEvents mDeleteSMS As System.Windows.Forms.MenuItem
	Public WithEvents mShowReplySMS As System.Windows.Forms.MenuItem
	Public WithEvents mnuSMS As System.Windows.Forms.MenuItem
	Public WithEvents mPatientSMSReply As System.Windows.Forms.MenuItem
	Public WithEvents mReadSMSReply As System.Windows.Forms.MenuItem
	Public WithEvents mUnReadSMSReply As System.Windows.Forms.MenuItem
	Public WithEvents mNoStatusSMSReply As System.Windows.Forms.MenuItem
	Public WithEvents mFollowUpSMSReply As System.Windows.Forms.MenuItem
	Public WithEvents mStatusSMSReply As System.Windows.Forms.MenuItem
	Public WithEvents mDeleteSMSReply As System.Windows.Forms.MenuItem
	Public WithEvents mnuSMSReply As System.Windows.Forms.MenuItem
	Public WithEvents mShowDetails As System.Windows.Forms.MenuItem
	Public WithEvents mUpdate As System.Windows.Forms.MenuItem
	Public WithEvents mReject As System.Windows.Forms.MenuItem
	Public WithEvents mReset As System.Windows.Forms.MenuItem
	Public WithEvents mInsertComment As System.Windows.Forms.MenuItem
	Public WithEvents mnuMaster As System.Windows.Forms.MenuItem
	Public MainMenu1 As System.Windows.Forms.MainMenu

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		'This call is required by the Windows Form Designer.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMenues2))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.ToolTip1.Active = True
		Me.MainMenu1 = New System.Windows.Forms.MainMenu
		Me.mnuSMS = New System.Windows.Forms.MenuItem
		Me.mPatientSMS = New System.Windows.Forms.MenuItem
		Me.mSendSMS = New System.Windows.Forms.MenuItem
		Me.mSendSMSDirect = New System.Windows.Forms.MenuItem
		Me.mOpenSMS = New System.Windows.Forms.MenuItem
		Me.mDeleteSMS = New System.Windows.Forms.MenuItem
		Me.mShowReplySMS = New System.Windows.Forms.MenuItem
		Me.mnuSMSReply = New System.Windows.Forms.MenuItem
		Me.mPatientSMSReply = New System.Windows.Forms.MenuItem
		Me.mReadSMSReply = New System.Windows.Forms.MenuItem
		Me.mUnReadSMSReply = New System.Windows.Forms.MenuItem
		Me.mStatusSMSReply = New System.Windows.Forms.MenuItem
		Me.mNoStatusSMSReply = New System.Windows.Forms.MenuItem
		Me.mFollowUpSMSReply = New System.Windows.Forms.MenuItem
		Me.mDeleteSMSReply = New System.Windows.Forms.MenuItem
		Me.mnuMaster = New System.Windows.Forms.MenuItem
		Me.mShowDetails = New System.Windows.Forms.MenuItem
		Me.mUpdate = New System.Windows.Forms.MenuItem
		Me.mReject = New System.Windows.Forms.MenuItem
		Me.mReset = New System.Windows.Forms.MenuItem
		Me.mInsertComment = New System.Windows.Forms.MenuItem
		Me.Text = "Form1"
		Me.ClientSize = New System.Drawing.Size(312, 206)
		Me.Location = New System.Drawing.Point(11, 57)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.MaximizeBox = True
		Me.MinimizeBox = True
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = True
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frmMenues2"
		Me.mnuSMS.Text = "SMS"
		Me.mnuSMS.Checked = False
		Me.mnuSMS.Enabled = True
		Me.mnuSMS.Visible = True
		Me.mnuSMS.MdiList = False
		Me.mPatientSMS.Text = "Välj patient"
		Me.mPatientSMS.Checked = False
		Me.mPatientSMS.Enabled = True
		Me.mPatientSMS.Visible = True
		Me.mPatientSMS.MdiList = False
		Me.mSendSMS.Text = "Skapa SMS-påminnelse"
		Me.mSendSMS.Checked = False
		Me.mSendSMS.Enabled = True
		Me.mSendSMS.Visible = True
		Me.mSendSMS.MdiList = False
		Me.mSendSMSDirect.Text = "Skicka SMS direkt"
		Me.mSendSMSDirect.Checked = False
		Me.mSendSMSDirect.Enabled = True
		Me.mSendSMSDirect.Visible = True
		Me.mSendSMSDirect.MdiList = False
		Me.mOpenSMS.Text = "Öppna SMS"
		Me.mOpenSMS.Checked = False
		Me.mOpenSMS.Enabled = True
		Me.mOpenSMS.Visible = True
		Me.mOpenSMS.MdiList = False
		Me.mDeleteSMS.Text = "Ta bort SMS"
		Me.mDeleteSMS.Checked = False
		Me.mDeleteSMS.Enabled = True
		Me.mDeleteSMS.Visible = True
		Me.mDeleteSMS.MdiList = False
		Me.mShowReplySMS.Text = "Visa patientens svar"
		Me.mShowReplySMS.Checked = False
		Me.mShowReplySMS.Enabled = True
		Me.mShowReplySMS.Visible = True
		Me.mShowReplySMS.MdiList = False
		Me.mnuSMSReply.Text = "SMS Mottagna"
		Me.mnuSMSReply.Checked = False
		Me.mnuSMSReply.Enabled = True
		Me.mnuSMSReply.Visible = True
		Me.mnuSMSReply.MdiList = False
		Me.mPatientSMSReply.Text = "Välj patient"
		Me.mPatientSMSReply.Checked = False
		Me.mPatientSMSReply.Enabled = True
		Me.mPatientSMSReply.Visible = True
		Me.mPatientSMSReply.MdiList = False
		Me.mReadSMSReply.Text = "Markera som läst"
		Me.mReadSMSReply.Checked = False
		Me.mReadSMSReply.Enabled = True
		Me.mReadSMSReply.Visible = True
		Me.mReadSMSReply.MdiList = False
		Me.mUnReadSMSReply.Text = "Markera som oläst"
		Me.mUnReadSMSReply.Checked = False
		Me.mUnReadSMSReply.Enabled = True
		Me.mUnReadSMSReply.Visible = True
		Me.mUnReadSMSReply.MdiList = False
		Me.mStatusSMSReply.Text = "Ändra status"
		Me.mStatusSMSReply.Checked = False
		Me.mStatusSMSReply.Enabled = True
		Me.mStatusSMSReply.Visible = True
		Me.mStatusSMSReply.MdiList = False
		Me.mNoStatusSMSReply.Text = "Ingen status"
		Me.mNoStatusSMSReply.Checked = False
		Me.mNoStatusSMSReply.Enabled = True
		Me.mNoStatusSMSReply.Visible = True
		Me.mNoStatusSMSReply.MdiList = False
		Me.mFollowUpSMSReply.Text = "Följ upp"
		Me.mFollowUpSMSReply.Checked = False
		Me.mFollowUpSMSReply.Enabled = True
		Me.mFollowUpSMSReply.Visible = True
		Me.mFollowUpSMSReply.MdiList = False
		Me.mDeleteSMSReply.Text = "Ta bort meddelande"
		Me.mDeleteSMSReply.Checked = False
		Me.mDeleteSMSReply.Enabled = True
		Me.mDeleteSMSReply.Visible = True
		Me.mDeleteSMSReply.MdiList = False
		Me.mnuMaster.Text = "Master"
		Me.mnuMaster.Checked = False
		Me.mnuMaster.Enabled = True
		Me.mnuMaster.Visible = True
		Me.mnuMaster.MdiList = False
		Me.mShowDetails.Text = "Visa detaljinfo"
		Me.mShowDetails.Checked = False
		Me.mShowDetails.Enabled = True
		Me.mShowDetails.Visible = True
		Me.mShowDetails.MdiList = False
		Me.mUpdate.Text = "Uppdatera"
		Me.mUpdate.Checked = False
		Me.mUpdate.Enabled = True
		Me.mUpdate.Visible = True
		Me.mUpdate.MdiList = False
		Me.mReject.Text = "Avvisa"
		Me.mReject.Checked = False
		Me.mReject.Enabled = True
		Me.mReject.Visible = True
		Me.mReject.MdiList = False
		Me.mReset.Text = "Återgå"
		Me.mReset.Checked = False
		Me.mReset.Enabled = True
		Me.mReset.Visible = True
		Me.mReset.MdiList = False
		Me.mInsertComment.Text = "Infoga kommentar"
		Me.mInsertComment.Checked = False
		Me.mInsertComment.Enabled = True
		Me.mInsertComment.Visible = True
		Me.mInsertComment.MdiList = False
        Me.mnuSMS.Index = 0
        Me.mnuSMSReply.Index = 1
        Me.mnuMaster.Index = 2
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSMS, Me.mnuSMSReply, Me.mnuMaster})
        Me.mPatientSMS.Index = 0
        Me.mSendSMS.Index = 1
        Me.mSendSMSDirect.Index = 2
        Me.mOpenSMS.Index = 3
        Me.mDeleteSMS.Index = 4
        Me.mShowReplySMS.Index = 5
        Me.mnuSMS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mPatientSMS, Me.mSendSMS, Me.mSendSMSDirect, Me.mOpenSMS, Me.mDeleteSMS, Me.mShowReplySMS})
        Me.mPatientSMSReply.Index = 0
        Me.mReadSMSReply.Index = 1
        Me.mUnReadSMSReply.Index = 2
        Me.mStatusSMSReply.Index = 3
        Me.mDeleteSMSReply.Index = 4
        Me.mnuSMSReply.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mPatientSMSReply, Me.mReadSMSReply, Me.mUnReadSMSReply, Me.mStatusSMSReply, Me.mDeleteSMSReply})
        Me.mNoStatusSMSReply.Index = 0
        Me.mFollowUpSMSReply.Index = 1
        Me.mStatusSMSReply.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mNoStatusSMSReply, Me.mFollowUpSMSReply})
        Me.mShowDetails.Index = 0
        Me.mUpdate.Index = 1
        Me.mReject.Index = 2
        Me.mReset.Index = 3
        Me.mInsertComment.Index = 4
        Me.mnuMaster.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mShowDetails, Me.mUpdate, Me.mReject, Me.mReset, Me.mInsertComment})
		Me.Menu = MainMenu1
	End Sub
#End Region 
End Class
