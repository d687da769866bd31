Partial Class frmEpicrisis
    Inherits OPUS.UI.General.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents txtNorrador As OPUS.UI.General.OpusTextBox
    Public WithEvents txtMedBeh As OPUS.UI.General.OpusTextBox
    Public WithEvents txtPrognose As OPUS.UI.General.OpusTextBox
    Public WithEvents txtKommentar As OPUS.UI.General.OpusTextBox
    Public WithEvents lblNorrador As OPUS.UI.General.OpusLabel
    Public WithEvents lblMedikambeh As OPUS.UI.General.OpusLabel
    Public WithEvents lblPrognose As OPUS.UI.General.OpusLabel
    Public WithEvents lblKommentar As OPUS.UI.General.OpusLabel
    Public WithEvents fraAnnet As OPUS.UI.General.OpusGroupBox
    Public WithEvents txtBehPlan As OPUS.UI.General.OpusTextBox
    Public WithEvents lblBehPlan As OPUS.UI.General.OpusLabel
    Public WithEvents fraPlanlagt As OPUS.UI.General.OpusGroupBox
    Public WithEvents txtJournal As OPUS.UI.General.OpusTextBox
    Public WithEvents lblBehandling As OPUS.UI.General.OpusLabel
    Public WithEvents fraUtført As OPUS.UI.General.OpusGroupBox
    Public WithEvents txtDiagnose As OPUS.UI.General.OpusTextBox
    Public WithEvents lstDiagnose As OPUS.UI.General.OpusListBox
    Public WithEvents fraDiagnose As OPUS.UI.General.OpusGroupBox
    Public WithEvents pbOK As OPUS.UI.General.OpusButton
    Public WithEvents CancelPB As OPUS.UI.General.OpusButton
    Friend WithEvents grpIncludedRecords As OPUS.UI.General.OpusGroupBox
    Public WithEvents cboProvider As OPUS.UI.General.OpusComboBox
    Friend WithEvents chkPatientName As OPUS.UI.General.OpusCheckBox
    Public WithEvents cmdMedicine As OPUS.UI.General.OpusButton
    Friend WithEvents lblSendTo As OPUS.UI.General.OpusLabel
    Friend WithEvents cboSendToType As OPUS.UI.General.OpusComboBox
    Public WithEvents cmdGetReceiver As OPUS.UI.General.OpusButton
    Friend WithEvents cboSendTo As OPUS.UI.General.OpusComboBox
    Public WithEvents cmdClear As OPUS.UI.General.OpusButton
    Public WithEvents cmdChooseText As OPUS.UI.General.OpusButton
    Public WithEvents btnCopyTo As OPUS.UI.General.OpusButton
    Friend WithEvents lblCopyTo As OPUS.UI.General.OpusLabel
    Friend WithEvents lboCopyTo As OPUS.UI.General.OpusListBox
    Public WithEvents SSFrame1 As OPUS.UI.General.OpusGroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEpicrisis))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SSFrame1 = New OPUS.UI.General.OpusGroupBox()
        Me.cmdChooseText = New OPUS.UI.General.OpusButton()
        Me.cmdClear = New OPUS.UI.General.OpusButton()
        Me.cmdMedicine = New OPUS.UI.General.OpusButton()
        Me.chkPatientName = New OPUS.UI.General.OpusCheckBox()
        Me.fraUtført = New OPUS.UI.General.OpusGroupBox()
        Me.txtJournal = New OPUS.UI.General.OpusTextBox()
        Me.lblBehandling = New OPUS.UI.General.OpusLabel()
        Me.fraAnnet = New OPUS.UI.General.OpusGroupBox()
        Me.txtNorrador = New OPUS.UI.General.OpusTextBox()
        Me.txtMedBeh = New OPUS.UI.General.OpusTextBox()
        Me.txtPrognose = New OPUS.UI.General.OpusTextBox()
        Me.txtKommentar = New OPUS.UI.General.OpusTextBox()
        Me.lblNorrador = New OPUS.UI.General.OpusLabel()
        Me.lblMedikambeh = New OPUS.UI.General.OpusLabel()
        Me.lblPrognose = New OPUS.UI.General.OpusLabel()
        Me.lblKommentar = New OPUS.UI.General.OpusLabel()
        Me.fraPlanlagt = New OPUS.UI.General.OpusGroupBox()
        Me.txtBehPlan = New OPUS.UI.General.OpusTextBox()
        Me.lblBehPlan = New OPUS.UI.General.OpusLabel()
        Me.pbOK = New OPUS.UI.General.OpusButton()
        Me.CancelPB = New OPUS.UI.General.OpusButton()
        Me.fraDiagnose = New OPUS.UI.General.OpusGroupBox()
        Me.txtDiagnose = New OPUS.UI.General.OpusTextBox()
        Me.lstDiagnose = New OPUS.UI.General.OpusListBox()
        Me.grpIncludedRecords = New OPUS.UI.General.OpusGroupBox()
        Me.lboCopyTo = New OPUS.UI.General.OpusListBox()
        Me.btnCopyTo = New OPUS.UI.General.OpusButton()
        Me.lblCopyTo = New OPUS.UI.General.OpusLabel()
        Me.cmdGetReceiver = New OPUS.UI.General.OpusButton()
        Me.cboSendTo = New OPUS.UI.General.OpusComboBox()
        Me.lblSendTo = New OPUS.UI.General.OpusLabel()
        Me.cboSendToType = New OPUS.UI.General.OpusComboBox()
        Me.cboProvider = New OPUS.UI.General.OpusComboBox()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSFrame1.SuspendLayout()
        Me.fraUtført.SuspendLayout()
        Me.fraAnnet.SuspendLayout()
        Me.fraPlanlagt.SuspendLayout()
        Me.fraDiagnose.SuspendLayout()
        Me.grpIncludedRecords.SuspendLayout()
        Me.SuspendLayout()
        '
        'SSFrame1
        '
        Me.SSFrame1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SSFrame1.Controls.Add(Me.cmdChooseText)
        Me.SSFrame1.Controls.Add(Me.cmdClear)
        Me.SSFrame1.Controls.Add(Me.cmdMedicine)
        Me.SSFrame1.Controls.Add(Me.chkPatientName)
        Me.SSFrame1.Controls.Add(Me.fraUtført)
        Me.SSFrame1.Controls.Add(Me.fraAnnet)
        Me.SSFrame1.Controls.Add(Me.fraPlanlagt)
        Me.SSFrame1.Controls.Add(Me.pbOK)
        Me.SSFrame1.Controls.Add(Me.CancelPB)
        Me.SSFrame1.Controls.Add(Me.fraDiagnose)
        Me.SSFrame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSFrame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSFrame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SSFrame1.Location = New System.Drawing.Point(0, 40)
        Me.SSFrame1.Name = "SSFrame1"
        Me.SSFrame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SSFrame1.Size = New System.Drawing.Size(1132, 593)
        Me.SSFrame1.TabIndex = 16
        Me.SSFrame1.TabStop = False
        '
        'cmdChooseText
        '
        Me.cmdChooseText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdChooseText.BackColor = System.Drawing.Color.Transparent
        Me.cmdChooseText.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChooseText.DockingControl = Nothing
        Me.cmdChooseText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChooseText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChooseText.Location = New System.Drawing.Point(260, 563)
        Me.cmdChooseText.Name = "cmdChooseText"
        Me.cmdChooseText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChooseText.Size = New System.Drawing.Size(100, 23)
        Me.cmdChooseText.TabIndex = 32
        Me.cmdChooseText.TabStop = False
        Me.cmdChooseText.Text = "Choose text"
        Me.cmdChooseText.UseVisualStyleBackColor = False
        '
        'cmdClear
        '
        Me.cmdClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClear.BackColor = System.Drawing.Color.Transparent
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.DockingControl = Nothing
        Me.cmdClear.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Location = New System.Drawing.Point(154, 563)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(100, 23)
        Me.cmdClear.TabIndex = 31
        Me.cmdClear.TabStop = False
        Me.cmdClear.Text = "Clear text"
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'cmdMedicine
        '
        Me.cmdMedicine.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdMedicine.BackColor = System.Drawing.Color.Transparent
        Me.cmdMedicine.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMedicine.DockingControl = Nothing
        Me.cmdMedicine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMedicine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMedicine.Location = New System.Drawing.Point(10, 563)
        Me.cmdMedicine.Name = "cmdMedicine"
        Me.cmdMedicine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMedicine.Size = New System.Drawing.Size(100, 23)
        Me.cmdMedicine.TabIndex = 30
        Me.cmdMedicine.TabStop = False
        Me.cmdMedicine.Text = "Get medicines"
        Me.cmdMedicine.UseVisualStyleBackColor = False
        '
        'chkPatientName
        '
        Me.chkPatientName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPatientName.AutoSize = True
        Me.chkPatientName.DockingControl = Nothing
        Me.chkPatientName.Location = New System.Drawing.Point(767, 566)
        Me.chkPatientName.Name = "chkPatientName"
        Me.chkPatientName.Size = New System.Drawing.Size(111, 18)
        Me.chkPatientName.TabIndex = 29
        Me.chkPatientName.Text = "Print patient name"
        Me.chkPatientName.UseVisualStyleBackColor = True
        '
        'fraUtført
        '
        Me.fraUtført.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraUtført.Controls.Add(Me.txtJournal)
        Me.fraUtført.Controls.Add(Me.lblBehandling)
        Me.fraUtført.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraUtført.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraUtført.Location = New System.Drawing.Point(8, 216)
        Me.fraUtført.Name = "fraUtført"
        Me.fraUtført.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraUtført.Size = New System.Drawing.Size(1115, 105)
        Me.fraUtført.TabIndex = 20
        Me.fraUtført.TabStop = False
        Me.fraUtført.Text = "Utført behandling"
        '
        'txtJournal
        '
        Me.txtJournal.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtJournal, True)
        Me.txtJournal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtJournal.BackColor = System.Drawing.SystemColors.Window
        Me.txtJournal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtJournal, OPUS.UI.General.FieldType.Tekst)
        Me.txtJournal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJournal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtJournal.Location = New System.Drawing.Point(8, 19)
        Me.txtJournal.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtJournal, 0)
        Me.ErrorProvider.SetMinSize(Me.txtJournal, 0)
        Me.txtJournal.Multiline = True
        Me.txtJournal.Name = "txtJournal"
        Me.txtJournal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtJournal.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtJournal.Size = New System.Drawing.Size(1101, 83)
        Me.txtJournal.TabIndex = 8
        Me.txtJournal.TabStop = False
        '
        'lblBehandling
        '
        Me.lblBehandling.BorderColor = System.Drawing.Color.Black
        Me.lblBehandling.BorderWidth = 1
        Me.lblBehandling.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBehandling.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBehandling.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBehandling.Location = New System.Drawing.Point(352, 16)
        Me.lblBehandling.Name = "lblBehandling"
        Me.lblBehandling.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBehandling.Size = New System.Drawing.Size(121, 17)
        Me.lblBehandling.TabIndex = 21
        Me.lblBehandling.Text = "Kirurgi"
        '
        'fraAnnet
        '
        Me.fraAnnet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraAnnet.Controls.Add(Me.txtNorrador)
        Me.fraAnnet.Controls.Add(Me.txtMedBeh)
        Me.fraAnnet.Controls.Add(Me.txtPrognose)
        Me.fraAnnet.Controls.Add(Me.txtKommentar)
        Me.fraAnnet.Controls.Add(Me.lblNorrador)
        Me.fraAnnet.Controls.Add(Me.lblMedikambeh)
        Me.fraAnnet.Controls.Add(Me.lblPrognose)
        Me.fraAnnet.Controls.Add(Me.lblKommentar)
        Me.fraAnnet.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraAnnet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAnnet.Location = New System.Drawing.Point(8, 320)
        Me.fraAnnet.Name = "fraAnnet"
        Me.fraAnnet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraAnnet.Size = New System.Drawing.Size(1115, 185)
        Me.fraAnnet.TabIndex = 28
        Me.fraAnnet.TabStop = False
        '
        'txtNorrador
        '
        Me.txtNorrador.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtNorrador, True)
        Me.txtNorrador.BackColor = System.Drawing.SystemColors.Window
        Me.txtNorrador.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtNorrador, OPUS.UI.General.FieldType.Tekst)
        Me.txtNorrador.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNorrador.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNorrador.Location = New System.Drawing.Point(9, 22)
        Me.txtNorrador.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtNorrador, 0)
        Me.ErrorProvider.SetMinSize(Me.txtNorrador, 0)
        Me.txtNorrador.Multiline = True
        Me.txtNorrador.Name = "txtNorrador"
        Me.txtNorrador.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNorrador.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNorrador.Size = New System.Drawing.Size(575, 67)
        Me.txtNorrador.TabIndex = 9
        '
        'txtMedBeh
        '
        Me.txtMedBeh.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtMedBeh, True)
        Me.txtMedBeh.BackColor = System.Drawing.SystemColors.Window
        Me.txtMedBeh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtMedBeh, OPUS.UI.General.FieldType.Tekst)
        Me.txtMedBeh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMedBeh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMedBeh.Location = New System.Drawing.Point(595, 22)
        Me.txtMedBeh.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtMedBeh, 0)
        Me.ErrorProvider.SetMinSize(Me.txtMedBeh, 0)
        Me.txtMedBeh.Multiline = True
        Me.txtMedBeh.Name = "txtMedBeh"
        Me.txtMedBeh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMedBeh.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMedBeh.Size = New System.Drawing.Size(575, 67)
        Me.txtMedBeh.TabIndex = 10
        '
        'txtPrognose
        '
        Me.txtPrognose.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtPrognose, True)
        Me.txtPrognose.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrognose.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtPrognose, OPUS.UI.General.FieldType.Tekst)
        Me.txtPrognose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrognose.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrognose.Location = New System.Drawing.Point(10, 110)
        Me.txtPrognose.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtPrognose, 0)
        Me.ErrorProvider.SetMinSize(Me.txtPrognose, 0)
        Me.txtPrognose.Multiline = True
        Me.txtPrognose.Name = "txtPrognose"
        Me.txtPrognose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrognose.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPrognose.Size = New System.Drawing.Size(575, 67)
        Me.txtPrognose.TabIndex = 11
        '
        'txtKommentar
        '
        Me.txtKommentar.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtKommentar, True)
        Me.txtKommentar.BackColor = System.Drawing.SystemColors.Window
        Me.txtKommentar.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtKommentar, OPUS.UI.General.FieldType.Tekst)
        Me.txtKommentar.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKommentar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKommentar.Location = New System.Drawing.Point(595, 110)
        Me.txtKommentar.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtKommentar, 0)
        Me.ErrorProvider.SetMinSize(Me.txtKommentar, 0)
        Me.txtKommentar.Multiline = True
        Me.txtKommentar.Name = "txtKommentar"
        Me.txtKommentar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKommentar.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtKommentar.Size = New System.Drawing.Size(575, 67)
        Me.txtKommentar.TabIndex = 12
        '
        'lblNorrador
        '
        Me.lblNorrador.BorderColor = System.Drawing.Color.Black
        Me.lblNorrador.BorderWidth = 1
        Me.lblNorrador.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNorrador.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNorrador.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNorrador.Location = New System.Drawing.Point(8, 8)
        Me.lblNorrador.Name = "lblNorrador"
        Me.lblNorrador.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNorrador.Size = New System.Drawing.Size(121, 17)
        Me.lblNorrador.TabIndex = 32
        Me.lblNorrador.Text = "Røntgen"
        '
        'lblMedikambeh
        '
        Me.lblMedikambeh.BorderColor = System.Drawing.Color.Black
        Me.lblMedikambeh.BorderWidth = 1
        Me.lblMedikambeh.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMedikambeh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedikambeh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMedikambeh.Location = New System.Drawing.Point(600, 8)
        Me.lblMedikambeh.Name = "lblMedikambeh"
        Me.lblMedikambeh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMedikambeh.Size = New System.Drawing.Size(121, 17)
        Me.lblMedikambeh.TabIndex = 31
        Me.lblMedikambeh.Text = "Medikam. beh."
        '
        'lblPrognose
        '
        Me.lblPrognose.BorderColor = System.Drawing.Color.Black
        Me.lblPrognose.BorderWidth = 1
        Me.lblPrognose.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrognose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrognose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrognose.Location = New System.Drawing.Point(8, 94)
        Me.lblPrognose.Name = "lblPrognose"
        Me.lblPrognose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrognose.Size = New System.Drawing.Size(121, 17)
        Me.lblPrognose.TabIndex = 30
        Me.lblPrognose.Text = "Vedlegg"
        '
        'lblKommentar
        '
        Me.lblKommentar.BorderColor = System.Drawing.Color.Black
        Me.lblKommentar.BorderWidth = 1
        Me.lblKommentar.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKommentar.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKommentar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKommentar.Location = New System.Drawing.Point(600, 92)
        Me.lblKommentar.Name = "lblKommentar"
        Me.lblKommentar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKommentar.Size = New System.Drawing.Size(121, 17)
        Me.lblKommentar.TabIndex = 29
        Me.lblKommentar.Text = "Kommentar"
        '
        'fraPlanlagt
        '
        Me.fraPlanlagt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraPlanlagt.Controls.Add(Me.txtBehPlan)
        Me.fraPlanlagt.Controls.Add(Me.lblBehPlan)
        Me.fraPlanlagt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraPlanlagt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPlanlagt.Location = New System.Drawing.Point(8, 110)
        Me.fraPlanlagt.Name = "fraPlanlagt"
        Me.fraPlanlagt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPlanlagt.Size = New System.Drawing.Size(1115, 105)
        Me.fraPlanlagt.TabIndex = 24
        Me.fraPlanlagt.TabStop = False
        Me.fraPlanlagt.Text = "Planlagt behandling"
        '
        'txtBehPlan
        '
        Me.txtBehPlan.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtBehPlan, True)
        Me.txtBehPlan.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBehPlan.BackColor = System.Drawing.SystemColors.Window
        Me.txtBehPlan.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtBehPlan, OPUS.UI.General.FieldType.Tekst)
        Me.txtBehPlan.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBehPlan.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBehPlan.Location = New System.Drawing.Point(8, 19)
        Me.txtBehPlan.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtBehPlan, 0)
        Me.ErrorProvider.SetMinSize(Me.txtBehPlan, 0)
        Me.txtBehPlan.Multiline = True
        Me.txtBehPlan.Name = "txtBehPlan"
        Me.txtBehPlan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBehPlan.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBehPlan.Size = New System.Drawing.Size(1101, 83)
        Me.txtBehPlan.TabIndex = 5
        Me.txtBehPlan.TabStop = False
        '
        'lblBehPlan
        '
        Me.lblBehPlan.BorderColor = System.Drawing.Color.Black
        Me.lblBehPlan.BorderWidth = 1
        Me.lblBehPlan.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBehPlan.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBehPlan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBehPlan.Location = New System.Drawing.Point(352, 16)
        Me.lblBehPlan.Name = "lblBehPlan"
        Me.lblBehPlan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBehPlan.Size = New System.Drawing.Size(113, 17)
        Me.lblBehPlan.TabIndex = 27
        Me.lblBehPlan.Text = "Valgte planlagtposter"
        '
        'pbOK
        '
        Me.pbOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbOK.BackColor = System.Drawing.Color.Transparent
        Me.pbOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbOK.DockingControl = Nothing
        Me.pbOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbOK.Location = New System.Drawing.Point(930, 563)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbOK.Size = New System.Drawing.Size(106, 23)
        Me.pbOK.TabIndex = 14
        Me.pbOK.TabStop = False
        Me.pbOK.Text = "Spara och skriv ut"
        Me.pbOK.UseVisualStyleBackColor = False
        '
        'CancelPB
        '
        Me.CancelPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelPB.BackColor = System.Drawing.Color.Transparent
        Me.CancelPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelPB.DockingControl = Nothing
        Me.CancelPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelPB.Location = New System.Drawing.Point(1042, 563)
        Me.CancelPB.Name = "CancelPB"
        Me.CancelPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelPB.Size = New System.Drawing.Size(75, 23)
        Me.CancelPB.TabIndex = 15
        Me.CancelPB.TabStop = False
        Me.CancelPB.Text = "&Avbryt"
        Me.CancelPB.UseVisualStyleBackColor = False
        '
        'fraDiagnose
        '
        Me.fraDiagnose.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraDiagnose.Controls.Add(Me.txtDiagnose)
        Me.fraDiagnose.Controls.Add(Me.lstDiagnose)
        Me.fraDiagnose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraDiagnose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDiagnose.Location = New System.Drawing.Point(8, 5)
        Me.fraDiagnose.Name = "fraDiagnose"
        Me.fraDiagnose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDiagnose.Size = New System.Drawing.Size(1115, 105)
        Me.fraDiagnose.TabIndex = 17
        Me.fraDiagnose.TabStop = False
        Me.fraDiagnose.Text = "Diagnose"
        '
        'txtDiagnose
        '
        Me.txtDiagnose.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtDiagnose, True)
        Me.txtDiagnose.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDiagnose.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiagnose.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtDiagnose, OPUS.UI.General.FieldType.Tekst)
        Me.txtDiagnose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiagnose.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDiagnose.Location = New System.Drawing.Point(8, 19)
        Me.txtDiagnose.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtDiagnose, 0)
        Me.ErrorProvider.SetMinSize(Me.txtDiagnose, 0)
        Me.txtDiagnose.Multiline = True
        Me.txtDiagnose.Name = "txtDiagnose"
        Me.txtDiagnose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDiagnose.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDiagnose.Size = New System.Drawing.Size(1101, 80)
        Me.txtDiagnose.TabIndex = 2
        Me.txtDiagnose.TabStop = False
        '
        'lstDiagnose
        '
        Me.lstDiagnose.BackColor = System.Drawing.SystemColors.Window
        Me.lstDiagnose.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstDiagnose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDiagnose.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstDiagnose.IntegralHeight = False
        Me.lstDiagnose.ItemHeight = 14
        Me.lstDiagnose.Location = New System.Drawing.Point(8, 32)
        Me.lstDiagnose.Name = "lstDiagnose"
        Me.lstDiagnose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstDiagnose.Size = New System.Drawing.Size(333, 70)
        Me.lstDiagnose.TabIndex = 0
        '
        'grpIncludedRecords
        '
        Me.grpIncludedRecords.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpIncludedRecords.Controls.Add(Me.lboCopyTo)
        Me.grpIncludedRecords.Controls.Add(Me.btnCopyTo)
        Me.grpIncludedRecords.Controls.Add(Me.lblCopyTo)
        Me.grpIncludedRecords.Controls.Add(Me.cmdGetReceiver)
        Me.grpIncludedRecords.Controls.Add(Me.cboSendTo)
        Me.grpIncludedRecords.Controls.Add(Me.lblSendTo)
        Me.grpIncludedRecords.Controls.Add(Me.cboSendToType)
        Me.grpIncludedRecords.Controls.Add(Me.cboProvider)
        Me.grpIncludedRecords.Location = New System.Drawing.Point(10, 0)
        Me.grpIncludedRecords.Name = "grpIncludedRecords"
        Me.grpIncludedRecords.Size = New System.Drawing.Size(1122, 45)
        Me.grpIncludedRecords.TabIndex = 17
        Me.grpIncludedRecords.TabStop = False
        Me.grpIncludedRecords.Text = "Included record entries"
        '
        'lboCopyTo
        '
        Me.lboCopyTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lboCopyTo.FormattingEnabled = True
        Me.lboCopyTo.ItemHeight = 14
        Me.lboCopyTo.Location = New System.Drawing.Point(879, 8)
        Me.lboCopyTo.Name = "lboCopyTo"
        Me.lboCopyTo.Size = New System.Drawing.Size(140, 32)
        Me.lboCopyTo.TabIndex = 36
        Me.lboCopyTo.Visible = False
        '
        'btnCopyTo
        '
        Me.btnCopyTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopyTo.BackColor = System.Drawing.Color.Transparent
        Me.btnCopyTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCopyTo.DockingControl = Nothing
        Me.btnCopyTo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopyTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCopyTo.Location = New System.Drawing.Point(1025, 17)
        Me.btnCopyTo.Name = "btnCopyTo"
        Me.btnCopyTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCopyTo.Size = New System.Drawing.Size(82, 23)
        Me.btnCopyTo.TabIndex = 34
        Me.btnCopyTo.TabStop = False
        Me.btnCopyTo.Text = "Get receiver"
        Me.btnCopyTo.UseVisualStyleBackColor = False
        Me.btnCopyTo.Visible = False
        '
        'lblCopyTo
        '
        Me.lblCopyTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCopyTo.AutoSize = True
        Me.lblCopyTo.BorderColor = System.Drawing.Color.Black
        Me.lblCopyTo.BorderWidth = 1
        Me.lblCopyTo.Location = New System.Drawing.Point(821, 21)
        Me.lblCopyTo.Name = "lblCopyTo"
        Me.lblCopyTo.Size = New System.Drawing.Size(47, 14)
        Me.lblCopyTo.TabIndex = 32
        Me.lblCopyTo.Text = "Copy to:"
        Me.lblCopyTo.Visible = False
        '
        'cmdGetReceiver
        '
        Me.cmdGetReceiver.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdGetReceiver.BackColor = System.Drawing.Color.Transparent
        Me.cmdGetReceiver.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGetReceiver.DockingControl = Nothing
        Me.cmdGetReceiver.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGetReceiver.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGetReceiver.Location = New System.Drawing.Point(601, 17)
        Me.cmdGetReceiver.Name = "cmdGetReceiver"
        Me.cmdGetReceiver.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGetReceiver.Size = New System.Drawing.Size(82, 23)
        Me.cmdGetReceiver.TabIndex = 31
        Me.cmdGetReceiver.TabStop = False
        Me.cmdGetReceiver.Text = "Get receiver"
        Me.cmdGetReceiver.UseVisualStyleBackColor = False
        '
        'cboSendTo
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboSendTo, True)
        Me.ErrorProvider.SetFieldType(Me.cboSendTo, OPUS.UI.General.FieldType.Tekst)
        Me.cboSendTo.FormattingEnabled = True
        Me.cboSendTo.IntegralHeight = False
        Me.cboSendTo.Location = New System.Drawing.Point(454, 17)
        Me.ErrorProvider.SetMaxSize(Me.cboSendTo, 0)
        Me.ErrorProvider.SetMinSize(Me.cboSendTo, 0)
        Me.cboSendTo.Name = "cboSendTo"
        Me.cboSendTo.Size = New System.Drawing.Size(140, 22)
        Me.cboSendTo.TabIndex = 7
        '
        'lblSendTo
        '
        Me.lblSendTo.AutoSize = True
        Me.lblSendTo.BorderColor = System.Drawing.Color.Black
        Me.lblSendTo.BorderWidth = 1
        Me.lblSendTo.Location = New System.Drawing.Point(247, 20)
        Me.lblSendTo.Name = "lblSendTo"
        Me.lblSendTo.Size = New System.Drawing.Size(47, 14)
        Me.lblSendTo.TabIndex = 6
        Me.lblSendTo.Text = "Send to:"
        '
        'cboSendToType
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboSendToType, True)
        Me.ErrorProvider.SetFieldType(Me.cboSendToType, OPUS.UI.General.FieldType.Tekst)
        Me.cboSendToType.FormattingEnabled = True
        Me.cboSendToType.IntegralHeight = False
        Me.cboSendToType.Location = New System.Drawing.Point(308, 17)
        Me.ErrorProvider.SetMaxSize(Me.cboSendToType, 0)
        Me.ErrorProvider.SetMinSize(Me.cboSendToType, 0)
        Me.cboSendToType.Name = "cboSendToType"
        Me.cboSendToType.Size = New System.Drawing.Size(140, 22)
        Me.cboSendToType.TabIndex = 5
        '
        'cboProvider
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboProvider, True)
        Me.cboProvider.BackColor = System.Drawing.SystemColors.Window
        Me.cboProvider.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboProvider.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboProvider, OPUS.UI.General.FieldType.Tekst)
        Me.cboProvider.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboProvider.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboProvider.IntegralHeight = False
        Me.cboProvider.Location = New System.Drawing.Point(7, 17)
        Me.ErrorProvider.SetMaxSize(Me.cboProvider, 0)
        Me.ErrorProvider.SetMinSize(Me.cboProvider, 0)
        Me.cboProvider.Name = "cboProvider"
        Me.cboProvider.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboProvider.Size = New System.Drawing.Size(223, 22)
        Me.cboProvider.TabIndex = 4
        '
        'frmEpicrisis
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CancelPB
        Me.ClientSize = New System.Drawing.Size(1136, 635)
        Me.Controls.Add(Me.grpIncludedRecords)
        Me.Controls.Add(Me.SSFrame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmEpicrisis"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Generell Epikrise"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSFrame1.ResumeLayout(False)
        Me.SSFrame1.PerformLayout()
        Me.fraUtført.ResumeLayout(False)
        Me.fraUtført.PerformLayout()
        Me.fraAnnet.ResumeLayout(False)
        Me.fraAnnet.PerformLayout()
        Me.fraPlanlagt.ResumeLayout(False)
        Me.fraPlanlagt.PerformLayout()
        Me.fraDiagnose.ResumeLayout(False)
        Me.fraDiagnose.PerformLayout()
        Me.grpIncludedRecords.ResumeLayout(False)
        Me.grpIncludedRecords.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
