Friend Partial Class frmKjOrtEval
    Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKjOrtEval))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New OPUS.UI.General.OpusButton()
        Me.cmdClose = New OPUS.UI.General.OpusButton()
        Me.Frame1 = New OPUS.UI.General.OpusGroupBox()
        Me._cboGruppeSvar_2 = New OPUS.UI.General.OpusComboBox()
        Me._cboGruppeSvar_1 = New OPUS.UI.General.OpusComboBox()
        Me._cboGruppeSvar_0 = New OPUS.UI.General.OpusComboBox()
        Me._TekstRamme_7 = New OPUS.UI.General.OpusPanel()
        Me._cboGruppeValg_7 = New OPUS.UI.General.OpusComboBox()
        Me._TekstInnhold_7 = New OPUS.UI.General.OpusLabel()
        Me._TekstRamme_6 = New OPUS.UI.General.OpusPanel()
        Me._cboGruppeValg_6 = New OPUS.UI.General.OpusComboBox()
        Me._TekstInnhold_6 = New OPUS.UI.General.OpusLabel()
        Me._TekstRamme_5 = New OPUS.UI.General.OpusPanel()
        Me._cboGruppeValg_5 = New OPUS.UI.General.OpusComboBox()
        Me._TekstInnhold_5 = New OPUS.UI.General.OpusLabel()
        Me._TekstRamme_4 = New OPUS.UI.General.OpusPanel()
        Me._cboGruppeValg_4 = New OPUS.UI.General.OpusComboBox()
        Me._TekstInnhold_4 = New OPUS.UI.General.OpusLabel()
        Me._TekstRamme_3 = New OPUS.UI.General.OpusPanel()
        Me._cboGruppeValg_3 = New OPUS.UI.General.OpusComboBox()
        Me._TekstInnhold_3 = New OPUS.UI.General.OpusLabel()
        Me._TekstRamme_2 = New OPUS.UI.General.OpusPanel()
        Me.Hvs = New OPUS.UI.General.OpusTextBox()
        Me.Hhs = New OPUS.UI.General.OpusTextBox()
        Me._cboGruppeValg_2 = New OPUS.UI.General.OpusComboBox()
        Me.Label24 = New OPUS.UI.General.OpusLabel()
        Me.Label22 = New OPUS.UI.General.OpusLabel()
        Me._TekstInnhold_2 = New OPUS.UI.General.OpusLabel()
        Me._TekstRamme_1 = New OPUS.UI.General.OpusPanel()
        Me.Mvs = New OPUS.UI.General.OpusTextBox()
        Me.Mhs = New OPUS.UI.General.OpusTextBox()
        Me._cboGruppeValg_1 = New OPUS.UI.General.OpusComboBox()
        Me.Label23 = New OPUS.UI.General.OpusLabel()
        Me.Label21 = New OPUS.UI.General.OpusLabel()
        Me._TekstInnhold_1 = New OPUS.UI.General.OpusLabel()
        Me._TekstRamme_0 = New OPUS.UI.General.OpusPanel()
        Me._cboGruppeValg_0 = New OPUS.UI.General.OpusComboBox()
        Me._TekstInnhold_0 = New OPUS.UI.General.OpusLabel()
        Me.Label26 = New OPUS.UI.General.OpusLabel()
        Me.ASum = New OPUS.UI.General.OpusLabel()
        Me.Label6 = New OPUS.UI.General.OpusLabel()
        Me.Label5 = New OPUS.UI.General.OpusLabel()
        Me.Label4 = New OPUS.UI.General.OpusLabel()
        Me.Label3 = New OPUS.UI.General.OpusLabel()
        Me.Label2 = New OPUS.UI.General.OpusLabel()
        Me.Label1 = New OPUS.UI.General.OpusLabel()
        Me.Frame2 = New OPUS.UI.General.OpusGroupBox()
        Me._TekstRamme_9 = New OPUS.UI.General.OpusPanel()
        Me._cboGruppeValg_9 = New OPUS.UI.General.OpusComboBox()
        Me._TekstInnhold_14 = New OPUS.UI.General.OpusLabel()
        Me._TekstInnhold_13 = New OPUS.UI.General.OpusLabel()
        Me._TekstInnhold_12 = New OPUS.UI.General.OpusLabel()
        Me._TekstInnhold_11 = New OPUS.UI.General.OpusLabel()
        Me._TekstInnhold_10 = New OPUS.UI.General.OpusLabel()
        Me._TekstInnhold_9 = New OPUS.UI.General.OpusLabel()
        Me._TekstRamme_8 = New OPUS.UI.General.OpusPanel()
        Me._cboGruppeValg_8 = New OPUS.UI.General.OpusComboBox()
        Me._TekstInnhold_8 = New OPUS.UI.General.OpusLabel()
        Me._TekstRamme_15 = New OPUS.UI.General.OpusPanel()
        Me._cboGruppeValg_10 = New OPUS.UI.General.OpusComboBox()
        Me._TekstInnhold_19 = New OPUS.UI.General.OpusLabel()
        Me._TekstInnhold_18 = New OPUS.UI.General.OpusLabel()
        Me._TekstInnhold_17 = New OPUS.UI.General.OpusLabel()
        Me._TekstInnhold_16 = New OPUS.UI.General.OpusLabel()
        Me._TekstInnhold_15 = New OPUS.UI.General.OpusLabel()
        Me.Label20 = New OPUS.UI.General.OpusLabel()
        Me.Label19 = New OPUS.UI.General.OpusLabel()
        Me.Label18 = New OPUS.UI.General.OpusLabel()
        Me.Frame4 = New OPUS.UI.General.OpusGroupBox()
        Me.Label7 = New OPUS.UI.General.OpusLabel()
        Me.Label8 = New OPUS.UI.General.OpusLabel()
        Me.RSum = New OPUS.UI.General.OpusLabel()
        Me.Label10 = New OPUS.UI.General.OpusLabel()
        Me.Line1 = New OPUS.UI.General.OpusLabel()
        Me.Label11 = New OPUS.UI.General.OpusLabel()
        Me.Label12 = New OPUS.UI.General.OpusLabel()
        Me.Label13 = New OPUS.UI.General.OpusLabel()
        Me.Label14 = New OPUS.UI.General.OpusLabel()
        Me.Label15 = New OPUS.UI.General.OpusLabel()
        Me.Label16 = New OPUS.UI.General.OpusLabel()
        Me.Label17 = New OPUS.UI.General.OpusLabel()
        Me.Frame3 = New OPUS.UI.General.OpusGroupBox()
        Me._TekstRamme_22 = New OPUS.UI.General.OpusPanel()
        Me._cboGruppeValg_13 = New OPUS.UI.General.OpusComboBox()
        Me._TekstInnhold_22 = New OPUS.UI.General.OpusLabel()
        Me._TekstRamme_21 = New OPUS.UI.General.OpusPanel()
        Me._cboGruppeValg_12 = New OPUS.UI.General.OpusComboBox()
        Me._TekstInnhold_21 = New OPUS.UI.General.OpusLabel()
        Me._TekstRamme_20 = New OPUS.UI.General.OpusPanel()
        Me._cboGruppeValg_11 = New OPUS.UI.General.OpusComboBox()
        Me._TekstInnhold_20 = New OPUS.UI.General.OpusLabel()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage()
        Me.TekstInnhold = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.TekstRamme = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
        Me.cboGruppeSvar = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.cboGruppeValg = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me._TekstRamme_7.SuspendLayout()
        Me._TekstRamme_6.SuspendLayout()
        Me._TekstRamme_5.SuspendLayout()
        Me._TekstRamme_4.SuspendLayout()
        Me._TekstRamme_3.SuspendLayout()
        Me._TekstRamme_2.SuspendLayout()
        Me._TekstRamme_1.SuspendLayout()
        Me._TekstRamme_0.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me._TekstRamme_9.SuspendLayout()
        Me._TekstRamme_8.SuspendLayout()
        Me._TekstRamme_15.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me._TekstRamme_22.SuspendLayout()
        Me._TekstRamme_21.SuspendLayout()
        Me._TekstRamme_20.SuspendLayout()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me._SSTab1_TabPage2.SuspendLayout()
        CType(Me.TekstInnhold, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TekstRamme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboGruppeSvar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboGruppeValg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdOK, OPUS.Main.Entity.GeneralControl)
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(388, 456)
        Me.cmdOK.Name = "cmdOK"
        Me.PermissionProvider.SetPermission(Me.cmdOK, OPUS.Main.Permission.None)
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 69
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdClose, OPUS.Main.Entity.GeneralControl)
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(469, 456)
        Me.cmdClose.Name = "cmdClose"
        Me.PermissionProvider.SetPermission(Me.cmdClose, OPUS.Main.Permission.None)
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 68
        Me.cmdClose.Text = "&Avbryt"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me._cboGruppeSvar_2)
        Me.Frame1.Controls.Add(Me._cboGruppeSvar_1)
        Me.Frame1.Controls.Add(Me._cboGruppeSvar_0)
        Me.Frame1.Controls.Add(Me._TekstRamme_7)
        Me.Frame1.Controls.Add(Me._TekstRamme_6)
        Me.Frame1.Controls.Add(Me._TekstRamme_5)
        Me.Frame1.Controls.Add(Me._TekstRamme_4)
        Me.Frame1.Controls.Add(Me._TekstRamme_3)
        Me.Frame1.Controls.Add(Me._TekstRamme_2)
        Me.Frame1.Controls.Add(Me._TekstRamme_1)
        Me.Frame1.Controls.Add(Me._TekstRamme_0)
        Me.Frame1.Controls.Add(Me.Label26)
        Me.Frame1.Controls.Add(Me.ASum)
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(5, 4)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(521, 409)
        Me.Frame1.TabIndex = 1
        Me.Frame1.TabStop = False
        '
        '_cboGruppeSvar_2
        '
        Me.ErrorProvider.SetAllowEmpty(Me._cboGruppeSvar_2, True)
        Me._cboGruppeSvar_2.BackColor = System.Drawing.SystemColors.Window
        Me._cboGruppeSvar_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboGruppeSvar_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboGruppeSvar_2, OPUS.UI.General.FieldType.[Default])
        Me._cboGruppeSvar_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboGruppeSvar_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGruppeSvar.SetIndex(Me._cboGruppeSvar_2, CType(2, Short))
        Me._cboGruppeSvar_2.Location = New System.Drawing.Point(264, 384)
        Me.ErrorProvider.SetMaxSize(Me._cboGruppeSvar_2, 0)
        Me.ErrorProvider.SetMinSize(Me._cboGruppeSvar_2, 0)
        Me._cboGruppeSvar_2.Name = "_cboGruppeSvar_2"
        Me._cboGruppeSvar_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboGruppeSvar_2.Size = New System.Drawing.Size(73, 22)
        Me._cboGruppeSvar_2.TabIndex = 67
        '
        '_cboGruppeSvar_1
        '
        Me.ErrorProvider.SetAllowEmpty(Me._cboGruppeSvar_1, True)
        Me._cboGruppeSvar_1.BackColor = System.Drawing.SystemColors.Window
        Me._cboGruppeSvar_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboGruppeSvar_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboGruppeSvar_1, OPUS.UI.General.FieldType.[Default])
        Me._cboGruppeSvar_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboGruppeSvar_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGruppeSvar.SetIndex(Me._cboGruppeSvar_1, CType(1, Short))
        Me._cboGruppeSvar_1.Location = New System.Drawing.Point(264, 360)
        Me.ErrorProvider.SetMaxSize(Me._cboGruppeSvar_1, 0)
        Me.ErrorProvider.SetMinSize(Me._cboGruppeSvar_1, 0)
        Me._cboGruppeSvar_1.Name = "_cboGruppeSvar_1"
        Me._cboGruppeSvar_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboGruppeSvar_1.Size = New System.Drawing.Size(73, 22)
        Me._cboGruppeSvar_1.TabIndex = 66
        '
        '_cboGruppeSvar_0
        '
        Me.ErrorProvider.SetAllowEmpty(Me._cboGruppeSvar_0, True)
        Me._cboGruppeSvar_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboGruppeSvar_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboGruppeSvar_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboGruppeSvar_0, OPUS.UI.General.FieldType.[Default])
        Me._cboGruppeSvar_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboGruppeSvar_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGruppeSvar.SetIndex(Me._cboGruppeSvar_0, CType(0, Short))
        Me._cboGruppeSvar_0.Location = New System.Drawing.Point(264, 336)
        Me.ErrorProvider.SetMaxSize(Me._cboGruppeSvar_0, 0)
        Me.ErrorProvider.SetMinSize(Me._cboGruppeSvar_0, 0)
        Me._cboGruppeSvar_0.Name = "_cboGruppeSvar_0"
        Me._cboGruppeSvar_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboGruppeSvar_0.Size = New System.Drawing.Size(73, 22)
        Me._cboGruppeSvar_0.TabIndex = 65
        '
        '_TekstRamme_7
        '
        Me._TekstRamme_7.BackColor = System.Drawing.Color.Transparent
        Me._TekstRamme_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._TekstRamme_7.Controls.Add(Me._cboGruppeValg_7)
        Me._TekstRamme_7.Controls.Add(Me._TekstInnhold_7)
        Me._TekstRamme_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstRamme_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstRamme_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstRamme.SetIndex(Me._TekstRamme_7, CType(7, Short))
        Me._TekstRamme_7.Location = New System.Drawing.Point(8, 264)
        Me._TekstRamme_7.Name = "_TekstRamme_7"
        Me._TekstRamme_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstRamme_7.Size = New System.Drawing.Size(505, 27)
        Me._TekstRamme_7.TabIndex = 25
        Me._TekstRamme_7.TabStop = True
        '
        '_cboGruppeValg_7
        '
        Me.ErrorProvider.SetAllowEmpty(Me._cboGruppeValg_7, True)
        Me._cboGruppeValg_7.BackColor = System.Drawing.SystemColors.Window
        Me._cboGruppeValg_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboGruppeValg_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboGruppeValg_7, OPUS.UI.General.FieldType.[Default])
        Me._cboGruppeValg_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboGruppeValg_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGruppeValg.SetIndex(Me._cboGruppeValg_7, CType(7, Short))
        Me._cboGruppeValg_7.Location = New System.Drawing.Point(448, 0)
        Me.ErrorProvider.SetMaxSize(Me._cboGruppeValg_7, 0)
        Me.ErrorProvider.SetMinSize(Me._cboGruppeValg_7, 0)
        Me._cboGruppeValg_7.Name = "_cboGruppeValg_7"
        Me._cboGruppeValg_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboGruppeValg_7.Size = New System.Drawing.Size(49, 22)
        Me._cboGruppeValg_7.TabIndex = 26
        '
        '_TekstInnhold_7
        '
        Me._TekstInnhold_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_7, CType(7, Short))
        Me._TekstInnhold_7.Location = New System.Drawing.Point(8, 1)
        Me._TekstInnhold_7.Name = "_TekstInnhold_7"
        Me._TekstInnhold_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_7.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_7.TabIndex = 27
        Me._TekstInnhold_7.Text = "En face"
        '
        '_TekstRamme_6
        '
        Me._TekstRamme_6.BackColor = System.Drawing.Color.Transparent
        Me._TekstRamme_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._TekstRamme_6.Controls.Add(Me._cboGruppeValg_6)
        Me._TekstRamme_6.Controls.Add(Me._TekstInnhold_6)
        Me._TekstRamme_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstRamme_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstRamme_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstRamme.SetIndex(Me._TekstRamme_6, CType(6, Short))
        Me._TekstRamme_6.Location = New System.Drawing.Point(8, 232)
        Me._TekstRamme_6.Name = "_TekstRamme_6"
        Me._TekstRamme_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstRamme_6.Size = New System.Drawing.Size(505, 27)
        Me._TekstRamme_6.TabIndex = 22
        Me._TekstRamme_6.TabStop = True
        '
        '_cboGruppeValg_6
        '
        Me.ErrorProvider.SetAllowEmpty(Me._cboGruppeValg_6, True)
        Me._cboGruppeValg_6.BackColor = System.Drawing.SystemColors.Window
        Me._cboGruppeValg_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboGruppeValg_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboGruppeValg_6, OPUS.UI.General.FieldType.[Default])
        Me._cboGruppeValg_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboGruppeValg_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGruppeValg.SetIndex(Me._cboGruppeValg_6, CType(6, Short))
        Me._cboGruppeValg_6.Location = New System.Drawing.Point(448, 0)
        Me.ErrorProvider.SetMaxSize(Me._cboGruppeValg_6, 0)
        Me.ErrorProvider.SetMinSize(Me._cboGruppeValg_6, 0)
        Me._cboGruppeValg_6.Name = "_cboGruppeValg_6"
        Me._cboGruppeValg_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboGruppeValg_6.Size = New System.Drawing.Size(49, 22)
        Me._cboGruppeValg_6.TabIndex = 23
        '
        '_TekstInnhold_6
        '
        Me._TekstInnhold_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_6, CType(6, Short))
        Me._TekstInnhold_6.Location = New System.Drawing.Point(8, 1)
        Me._TekstInnhold_6.Name = "_TekstInnhold_6"
        Me._TekstInnhold_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_6.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_6.TabIndex = 24
        Me._TekstInnhold_6.Text = "Funksjon"
        '
        '_TekstRamme_5
        '
        Me._TekstRamme_5.BackColor = System.Drawing.Color.Transparent
        Me._TekstRamme_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._TekstRamme_5.Controls.Add(Me._cboGruppeValg_5)
        Me._TekstRamme_5.Controls.Add(Me._TekstInnhold_5)
        Me._TekstRamme_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstRamme_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstRamme_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstRamme.SetIndex(Me._TekstRamme_5, CType(5, Short))
        Me._TekstRamme_5.Location = New System.Drawing.Point(8, 200)
        Me._TekstRamme_5.Name = "_TekstRamme_5"
        Me._TekstRamme_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstRamme_5.Size = New System.Drawing.Size(505, 27)
        Me._TekstRamme_5.TabIndex = 19
        Me._TekstRamme_5.TabStop = True
        '
        '_cboGruppeValg_5
        '
        Me.ErrorProvider.SetAllowEmpty(Me._cboGruppeValg_5, True)
        Me._cboGruppeValg_5.BackColor = System.Drawing.SystemColors.Window
        Me._cboGruppeValg_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboGruppeValg_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboGruppeValg_5, OPUS.UI.General.FieldType.[Default])
        Me._cboGruppeValg_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboGruppeValg_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGruppeValg.SetIndex(Me._cboGruppeValg_5, CType(5, Short))
        Me._cboGruppeValg_5.Location = New System.Drawing.Point(448, 0)
        Me.ErrorProvider.SetMaxSize(Me._cboGruppeValg_5, 0)
        Me.ErrorProvider.SetMinSize(Me._cboGruppeValg_5, 0)
        Me._cboGruppeValg_5.Name = "_cboGruppeValg_5"
        Me._cboGruppeValg_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboGruppeValg_5.Size = New System.Drawing.Size(49, 22)
        Me._cboGruppeValg_5.TabIndex = 20
        '
        '_TekstInnhold_5
        '
        Me._TekstInnhold_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_5, CType(5, Short))
        Me._TekstInnhold_5.Location = New System.Drawing.Point(8, 1)
        Me._TekstInnhold_5.Name = "_TekstInnhold_5"
        Me._TekstInnhold_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_5.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_5.TabIndex = 21
        Me._TekstInnhold_5.Text = "Profil"
        '
        '_TekstRamme_4
        '
        Me._TekstRamme_4.BackColor = System.Drawing.Color.Transparent
        Me._TekstRamme_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._TekstRamme_4.Controls.Add(Me._cboGruppeValg_4)
        Me._TekstRamme_4.Controls.Add(Me._TekstInnhold_4)
        Me._TekstRamme_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstRamme_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstRamme_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstRamme.SetIndex(Me._TekstRamme_4, CType(4, Short))
        Me._TekstRamme_4.Location = New System.Drawing.Point(8, 168)
        Me._TekstRamme_4.Name = "_TekstRamme_4"
        Me._TekstRamme_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstRamme_4.Size = New System.Drawing.Size(505, 27)
        Me._TekstRamme_4.TabIndex = 16
        Me._TekstRamme_4.TabStop = True
        '
        '_cboGruppeValg_4
        '
        Me.ErrorProvider.SetAllowEmpty(Me._cboGruppeValg_4, True)
        Me._cboGruppeValg_4.BackColor = System.Drawing.SystemColors.Window
        Me._cboGruppeValg_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboGruppeValg_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboGruppeValg_4, OPUS.UI.General.FieldType.[Default])
        Me._cboGruppeValg_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboGruppeValg_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGruppeValg.SetIndex(Me._cboGruppeValg_4, CType(4, Short))
        Me._cboGruppeValg_4.Location = New System.Drawing.Point(448, 0)
        Me.ErrorProvider.SetMaxSize(Me._cboGruppeValg_4, 0)
        Me.ErrorProvider.SetMinSize(Me._cboGruppeValg_4, 0)
        Me._cboGruppeValg_4.Name = "_cboGruppeValg_4"
        Me._cboGruppeValg_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboGruppeValg_4.Size = New System.Drawing.Size(49, 22)
        Me._cboGruppeValg_4.TabIndex = 17
        '
        '_TekstInnhold_4
        '
        Me._TekstInnhold_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_4, CType(4, Short))
        Me._TekstInnhold_4.Location = New System.Drawing.Point(8, 1)
        Me._TekstInnhold_4.Name = "_TekstInnhold_4"
        Me._TekstInnhold_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_4.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_4.TabIndex = 18
        Me._TekstInnhold_4.Text = "Vertikalt overbitt"
        '
        '_TekstRamme_3
        '
        Me._TekstRamme_3.BackColor = System.Drawing.Color.Transparent
        Me._TekstRamme_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._TekstRamme_3.Controls.Add(Me._cboGruppeValg_3)
        Me._TekstRamme_3.Controls.Add(Me._TekstInnhold_3)
        Me._TekstRamme_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstRamme_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstRamme_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstRamme.SetIndex(Me._TekstRamme_3, CType(3, Short))
        Me._TekstRamme_3.Location = New System.Drawing.Point(8, 136)
        Me._TekstRamme_3.Name = "_TekstRamme_3"
        Me._TekstRamme_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstRamme_3.Size = New System.Drawing.Size(505, 27)
        Me._TekstRamme_3.TabIndex = 13
        Me._TekstRamme_3.TabStop = True
        '
        '_cboGruppeValg_3
        '
        Me.ErrorProvider.SetAllowEmpty(Me._cboGruppeValg_3, True)
        Me._cboGruppeValg_3.BackColor = System.Drawing.SystemColors.Window
        Me._cboGruppeValg_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboGruppeValg_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboGruppeValg_3, OPUS.UI.General.FieldType.[Default])
        Me._cboGruppeValg_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboGruppeValg_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGruppeValg.SetIndex(Me._cboGruppeValg_3, CType(3, Short))
        Me._cboGruppeValg_3.Location = New System.Drawing.Point(448, 0)
        Me.ErrorProvider.SetMaxSize(Me._cboGruppeValg_3, 0)
        Me.ErrorProvider.SetMinSize(Me._cboGruppeValg_3, 0)
        Me._cboGruppeValg_3.Name = "_cboGruppeValg_3"
        Me._cboGruppeValg_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboGruppeValg_3.Size = New System.Drawing.Size(49, 22)
        Me._cboGruppeValg_3.TabIndex = 14
        '
        '_TekstInnhold_3
        '
        Me._TekstInnhold_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_3, CType(3, Short))
        Me._TekstInnhold_3.Location = New System.Drawing.Point(8, 1)
        Me._TekstInnhold_3.Name = "_TekstInnhold_3"
        Me._TekstInnhold_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_3.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_3.TabIndex = 15
        Me._TekstInnhold_3.Text = "Horisontalt overbitt"
        '
        '_TekstRamme_2
        '
        Me._TekstRamme_2.BackColor = System.Drawing.Color.Transparent
        Me._TekstRamme_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._TekstRamme_2.Controls.Add(Me.Hvs)
        Me._TekstRamme_2.Controls.Add(Me.Hhs)
        Me._TekstRamme_2.Controls.Add(Me._cboGruppeValg_2)
        Me._TekstRamme_2.Controls.Add(Me.Label24)
        Me._TekstRamme_2.Controls.Add(Me.Label22)
        Me._TekstRamme_2.Controls.Add(Me._TekstInnhold_2)
        Me._TekstRamme_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstRamme_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstRamme_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstRamme.SetIndex(Me._TekstRamme_2, CType(2, Short))
        Me._TekstRamme_2.Location = New System.Drawing.Point(8, 104)
        Me._TekstRamme_2.Name = "_TekstRamme_2"
        Me._TekstRamme_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstRamme_2.Size = New System.Drawing.Size(505, 27)
        Me._TekstRamme_2.TabIndex = 10
        Me._TekstRamme_2.TabStop = True
        '
        'Hvs
        '
        Me.Hvs.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Hvs, True)
        Me.Hvs.BackColor = System.Drawing.SystemColors.Window
        Me.Hvs.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Hvs, OPUS.UI.General.FieldType.[Default])
        Me.Hvs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Hvs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Hvs.Location = New System.Drawing.Point(384, 1)
        Me.Hvs.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.Hvs, 0)
        Me.ErrorProvider.SetMinSize(Me.Hvs, 0)
        Me.Hvs.Name = "Hvs"
        Me.Hvs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Hvs.Size = New System.Drawing.Size(41, 20)
        Me.Hvs.TabIndex = 53
        Me.Hvs.Text = "0"
        '
        'Hhs
        '
        Me.Hhs.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Hhs, True)
        Me.Hhs.BackColor = System.Drawing.SystemColors.Window
        Me.Hhs.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Hhs, OPUS.UI.General.FieldType.[Default])
        Me.Hhs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Hhs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Hhs.Location = New System.Drawing.Point(312, 1)
        Me.Hhs.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.Hhs, 0)
        Me.ErrorProvider.SetMinSize(Me.Hhs, 0)
        Me.Hhs.Name = "Hhs"
        Me.Hhs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Hhs.Size = New System.Drawing.Size(41, 20)
        Me.Hhs.TabIndex = 52
        Me.Hhs.Text = "0"
        '
        '_cboGruppeValg_2
        '
        Me.ErrorProvider.SetAllowEmpty(Me._cboGruppeValg_2, True)
        Me._cboGruppeValg_2.BackColor = System.Drawing.SystemColors.Window
        Me._cboGruppeValg_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboGruppeValg_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboGruppeValg_2, OPUS.UI.General.FieldType.[Default])
        Me._cboGruppeValg_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboGruppeValg_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGruppeValg.SetIndex(Me._cboGruppeValg_2, CType(2, Short))
        Me._cboGruppeValg_2.Location = New System.Drawing.Point(448, 0)
        Me.ErrorProvider.SetMaxSize(Me._cboGruppeValg_2, 0)
        Me.ErrorProvider.SetMinSize(Me._cboGruppeValg_2, 0)
        Me._cboGruppeValg_2.Name = "_cboGruppeValg_2"
        Me._cboGruppeValg_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboGruppeValg_2.Size = New System.Drawing.Size(49, 22)
        Me._cboGruppeValg_2.TabIndex = 11
        '
        'Label24
        '
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(366, 4)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(17, 19)
        Me.Label24.TabIndex = 50
        Me.Label24.Text = "vs:"
        '
        'Label22
        '
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(294, 4)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(17, 19)
        Me.Label22.TabIndex = 47
        Me.Label22.Text = "hs:"
        '
        '_TekstInnhold_2
        '
        Me._TekstInnhold_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_2, CType(2, Short))
        Me._TekstInnhold_2.Location = New System.Drawing.Point(8, 1)
        Me._TekstInnhold_2.Name = "_TekstInnhold_2"
        Me._TekstInnhold_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_2.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_2.TabIndex = 12
        Me._TekstInnhold_2.Text = "Hjørnetannsrelasjon"
        '
        '_TekstRamme_1
        '
        Me._TekstRamme_1.BackColor = System.Drawing.Color.Transparent
        Me._TekstRamme_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._TekstRamme_1.Controls.Add(Me.Mvs)
        Me._TekstRamme_1.Controls.Add(Me.Mhs)
        Me._TekstRamme_1.Controls.Add(Me._cboGruppeValg_1)
        Me._TekstRamme_1.Controls.Add(Me.Label23)
        Me._TekstRamme_1.Controls.Add(Me.Label21)
        Me._TekstRamme_1.Controls.Add(Me._TekstInnhold_1)
        Me._TekstRamme_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstRamme_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstRamme_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstRamme.SetIndex(Me._TekstRamme_1, CType(1, Short))
        Me._TekstRamme_1.Location = New System.Drawing.Point(8, 72)
        Me._TekstRamme_1.Name = "_TekstRamme_1"
        Me._TekstRamme_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstRamme_1.Size = New System.Drawing.Size(505, 27)
        Me._TekstRamme_1.TabIndex = 7
        Me._TekstRamme_1.TabStop = True
        '
        'Mvs
        '
        Me.Mvs.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Mvs, True)
        Me.Mvs.BackColor = System.Drawing.SystemColors.Window
        Me.Mvs.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Mvs, OPUS.UI.General.FieldType.[Default])
        Me.Mvs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mvs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Mvs.Location = New System.Drawing.Point(384, 1)
        Me.Mvs.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.Mvs, 0)
        Me.ErrorProvider.SetMinSize(Me.Mvs, 0)
        Me.Mvs.Name = "Mvs"
        Me.Mvs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Mvs.Size = New System.Drawing.Size(41, 20)
        Me.Mvs.TabIndex = 51
        Me.Mvs.Text = "0"
        '
        'Mhs
        '
        Me.Mhs.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Mhs, True)
        Me.Mhs.BackColor = System.Drawing.SystemColors.Window
        Me.Mhs.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Mhs, OPUS.UI.General.FieldType.[Default])
        Me.Mhs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mhs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Mhs.Location = New System.Drawing.Point(312, 1)
        Me.Mhs.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.Mhs, 0)
        Me.ErrorProvider.SetMinSize(Me.Mhs, 0)
        Me.Mhs.Name = "Mhs"
        Me.Mhs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Mhs.Size = New System.Drawing.Size(41, 20)
        Me.Mhs.TabIndex = 48
        Me.Mhs.Text = "0"
        '
        '_cboGruppeValg_1
        '
        Me.ErrorProvider.SetAllowEmpty(Me._cboGruppeValg_1, True)
        Me._cboGruppeValg_1.BackColor = System.Drawing.SystemColors.Window
        Me._cboGruppeValg_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboGruppeValg_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboGruppeValg_1, OPUS.UI.General.FieldType.[Default])
        Me._cboGruppeValg_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboGruppeValg_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGruppeValg.SetIndex(Me._cboGruppeValg_1, CType(1, Short))
        Me._cboGruppeValg_1.Location = New System.Drawing.Point(448, 0)
        Me.ErrorProvider.SetMaxSize(Me._cboGruppeValg_1, 0)
        Me.ErrorProvider.SetMinSize(Me._cboGruppeValg_1, 0)
        Me._cboGruppeValg_1.Name = "_cboGruppeValg_1"
        Me._cboGruppeValg_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboGruppeValg_1.Size = New System.Drawing.Size(49, 22)
        Me._cboGruppeValg_1.TabIndex = 8
        '
        'Label23
        '
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(366, 4)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(17, 19)
        Me.Label23.TabIndex = 49
        Me.Label23.Text = "vs:"
        '
        'Label21
        '
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(294, 4)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(17, 19)
        Me.Label21.TabIndex = 46
        Me.Label21.Text = "hs:"
        '
        '_TekstInnhold_1
        '
        Me._TekstInnhold_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_1, CType(1, Short))
        Me._TekstInnhold_1.Location = New System.Drawing.Point(8, 1)
        Me._TekstInnhold_1.Name = "_TekstInnhold_1"
        Me._TekstInnhold_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_1.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_1.TabIndex = 9
        Me._TekstInnhold_1.Text = "Molarelasjon"
        '
        '_TekstRamme_0
        '
        Me._TekstRamme_0.BackColor = System.Drawing.Color.Transparent
        Me._TekstRamme_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._TekstRamme_0.Controls.Add(Me._cboGruppeValg_0)
        Me._TekstRamme_0.Controls.Add(Me._TekstInnhold_0)
        Me._TekstRamme_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstRamme_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstRamme_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstRamme.SetIndex(Me._TekstRamme_0, CType(0, Short))
        Me._TekstRamme_0.Location = New System.Drawing.Point(8, 40)
        Me._TekstRamme_0.Name = "_TekstRamme_0"
        Me._TekstRamme_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstRamme_0.Size = New System.Drawing.Size(505, 27)
        Me._TekstRamme_0.TabIndex = 4
        Me._TekstRamme_0.TabStop = True
        '
        '_cboGruppeValg_0
        '
        Me.ErrorProvider.SetAllowEmpty(Me._cboGruppeValg_0, True)
        Me._cboGruppeValg_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboGruppeValg_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboGruppeValg_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboGruppeValg_0, OPUS.UI.General.FieldType.[Default])
        Me._cboGruppeValg_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboGruppeValg_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGruppeValg.SetIndex(Me._cboGruppeValg_0, CType(0, Short))
        Me._cboGruppeValg_0.Location = New System.Drawing.Point(448, 0)
        Me.ErrorProvider.SetMaxSize(Me._cboGruppeValg_0, 0)
        Me.ErrorProvider.SetMinSize(Me._cboGruppeValg_0, 0)
        Me._cboGruppeValg_0.Name = "_cboGruppeValg_0"
        Me._cboGruppeValg_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboGruppeValg_0.Size = New System.Drawing.Size(49, 22)
        Me._cboGruppeValg_0.TabIndex = 6
        '
        '_TekstInnhold_0
        '
        Me._TekstInnhold_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_0, CType(0, Short))
        Me._TekstInnhold_0.Location = New System.Drawing.Point(8, 1)
        Me._TekstInnhold_0.Name = "_TekstInnhold_0"
        Me._TekstInnhold_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_0.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_0.TabIndex = 5
        Me._TekstInnhold_0.Text = "Okklusjon"
        '
        'Label26
        '
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(317, 297)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(137, 17)
        Me.Label26.TabIndex = 64
        Me.Label26.Text = "Sum gjennomsnitt"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ASum
        '
        Me.ASum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ASum.Cursor = System.Windows.Forms.Cursors.Default
        Me.ASum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ASum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ASum.Location = New System.Drawing.Point(456, 296)
        Me.ASum.Name = "ASum"
        Me.ASum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ASum.Size = New System.Drawing.Size(57, 17)
        Me.ASum.TabIndex = 63
        Me.ASum.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(197, 387)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(65, 17)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "Gruppe 3:"
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(197, 363)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(65, 17)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "Gruppe 2:"
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(197, 339)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(65, 17)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Gruppe 1:"
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 336)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(169, 17)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Oppnådd behandlingsmål?"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 320)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(289, 17)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "På grunnlag av dette gjøres følgende vurdering:"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(336, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(177, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Gruppeinndeling"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me._TekstRamme_9)
        Me.Frame2.Controls.Add(Me._TekstRamme_8)
        Me.Frame2.Controls.Add(Me._TekstRamme_15)
        Me.Frame2.Controls.Add(Me.Label20)
        Me.Frame2.Controls.Add(Me.Label19)
        Me.Frame2.Controls.Add(Me.Label18)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(5, 4)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(521, 393)
        Me.Frame2.TabIndex = 3
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Dersom ett av kriteriene tilfredstilles plasseres pasienten i respektive gruppe"
        '
        '_TekstRamme_9
        '
        Me._TekstRamme_9.BackColor = System.Drawing.Color.Transparent
        Me._TekstRamme_9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._TekstRamme_9.Controls.Add(Me._cboGruppeValg_9)
        Me._TekstRamme_9.Controls.Add(Me._TekstInnhold_14)
        Me._TekstRamme_9.Controls.Add(Me._TekstInnhold_13)
        Me._TekstRamme_9.Controls.Add(Me._TekstInnhold_12)
        Me._TekstRamme_9.Controls.Add(Me._TekstInnhold_11)
        Me._TekstRamme_9.Controls.Add(Me._TekstInnhold_10)
        Me._TekstRamme_9.Controls.Add(Me._TekstInnhold_9)
        Me._TekstRamme_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstRamme_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstRamme_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstRamme.SetIndex(Me._TekstRamme_9, CType(9, Short))
        Me._TekstRamme_9.Location = New System.Drawing.Point(8, 96)
        Me._TekstRamme_9.Name = "_TekstRamme_9"
        Me._TekstRamme_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstRamme_9.Size = New System.Drawing.Size(505, 105)
        Me._TekstRamme_9.TabIndex = 37
        Me._TekstRamme_9.TabStop = True
        '
        '_cboGruppeValg_9
        '
        Me.ErrorProvider.SetAllowEmpty(Me._cboGruppeValg_9, True)
        Me._cboGruppeValg_9.BackColor = System.Drawing.SystemColors.Window
        Me._cboGruppeValg_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboGruppeValg_9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboGruppeValg_9, OPUS.UI.General.FieldType.[Default])
        Me._cboGruppeValg_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboGruppeValg_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGruppeValg.SetIndex(Me._cboGruppeValg_9, CType(9, Short))
        Me._cboGruppeValg_9.Location = New System.Drawing.Point(448, 0)
        Me.ErrorProvider.SetMaxSize(Me._cboGruppeValg_9, 0)
        Me.ErrorProvider.SetMinSize(Me._cboGruppeValg_9, 0)
        Me._cboGruppeValg_9.Name = "_cboGruppeValg_9"
        Me._cboGruppeValg_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboGruppeValg_9.Size = New System.Drawing.Size(49, 22)
        Me._cboGruppeValg_9.TabIndex = 38
        '
        '_TekstInnhold_14
        '
        Me._TekstInnhold_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_14, CType(14, Short))
        Me._TekstInnhold_14.Location = New System.Drawing.Point(8, 80)
        Me._TekstInnhold_14.Name = "_TekstInnhold_14"
        Me._TekstInnhold_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_14.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_14.TabIndex = 78
        Me._TekstInnhold_14.Text = "Moderate symptomer på TMJ"
        '
        '_TekstInnhold_13
        '
        Me._TekstInnhold_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_13, CType(13, Short))
        Me._TekstInnhold_13.Location = New System.Drawing.Point(8, 64)
        Me._TekstInnhold_13.Name = "_TekstInnhold_13"
        Me._TekstInnhold_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_13.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_13.TabIndex = 77
        Me._TekstInnhold_13.Text = "Gingival clefts"
        '
        '_TekstInnhold_12
        '
        Me._TekstInnhold_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_12, CType(12, Short))
        Me._TekstInnhold_12.Location = New System.Drawing.Point(8, 48)
        Me._TekstInnhold_12.Name = "_TekstInnhold_12"
        Me._TekstInnhold_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_12.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_12.TabIndex = 76
        Me._TekstInnhold_12.Text = "Kraftige ginivale retraksjoner"
        '
        '_TekstInnhold_11
        '
        Me._TekstInnhold_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_11, CType(11, Short))
        Me._TekstInnhold_11.Location = New System.Drawing.Point(8, 32)
        Me._TekstInnhold_11.Name = "_TekstInnhold_11"
        Me._TekstInnhold_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_11.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_11.TabIndex = 75
        Me._TekstInnhold_11.Text = "Infraksjoner i tannemalje etter debonding"
        '
        '_TekstInnhold_10
        '
        Me._TekstInnhold_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_10, CType(10, Short))
        Me._TekstInnhold_10.Location = New System.Drawing.Point(8, 16)
        Me._TekstInnhold_10.Name = "_TekstInnhold_10"
        Me._TekstInnhold_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_10.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_10.TabIndex = 74
        Me._TekstInnhold_10.Text = "Rotresorbsjoner mindre enn 1/4-del av rotlengden"
        '
        '_TekstInnhold_9
        '
        Me._TekstInnhold_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_9, CType(9, Short))
        Me._TekstInnhold_9.Location = New System.Drawing.Point(8, 1)
        Me._TekstInnhold_9.Name = "_TekstInnhold_9"
        Me._TekstInnhold_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_9.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_9.TabIndex = 39
        Me._TekstInnhold_9.Text = "Påviselige dekalsinasjoner"
        '
        '_TekstRamme_8
        '
        Me._TekstRamme_8.BackColor = System.Drawing.Color.Transparent
        Me._TekstRamme_8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._TekstRamme_8.Controls.Add(Me._cboGruppeValg_8)
        Me._TekstRamme_8.Controls.Add(Me._TekstInnhold_8)
        Me._TekstRamme_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstRamme_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstRamme_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstRamme.SetIndex(Me._TekstRamme_8, CType(8, Short))
        Me._TekstRamme_8.Location = New System.Drawing.Point(8, 32)
        Me._TekstRamme_8.Name = "_TekstRamme_8"
        Me._TekstRamme_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstRamme_8.Size = New System.Drawing.Size(505, 41)
        Me._TekstRamme_8.TabIndex = 34
        Me._TekstRamme_8.TabStop = True
        '
        '_cboGruppeValg_8
        '
        Me.ErrorProvider.SetAllowEmpty(Me._cboGruppeValg_8, True)
        Me._cboGruppeValg_8.BackColor = System.Drawing.SystemColors.Window
        Me._cboGruppeValg_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboGruppeValg_8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboGruppeValg_8, OPUS.UI.General.FieldType.[Default])
        Me._cboGruppeValg_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboGruppeValg_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGruppeValg.SetIndex(Me._cboGruppeValg_8, CType(8, Short))
        Me._cboGruppeValg_8.Location = New System.Drawing.Point(448, 0)
        Me.ErrorProvider.SetMaxSize(Me._cboGruppeValg_8, 0)
        Me.ErrorProvider.SetMinSize(Me._cboGruppeValg_8, 0)
        Me._cboGruppeValg_8.Name = "_cboGruppeValg_8"
        Me._cboGruppeValg_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboGruppeValg_8.Size = New System.Drawing.Size(49, 22)
        Me._cboGruppeValg_8.TabIndex = 35
        '
        '_TekstInnhold_8
        '
        Me._TekstInnhold_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_8, CType(8, Short))
        Me._TekstInnhold_8.Location = New System.Drawing.Point(8, 1)
        Me._TekstInnhold_8.Name = "_TekstInnhold_8"
        Me._TekstInnhold_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_8.Size = New System.Drawing.Size(281, 35)
        Me._TekstInnhold_8.TabIndex = 36
        Me._TekstInnhold_8.Text = "Ingen synlige resorbsjoner, dekalsinasjoner, permanente gingivale skader eller dys" &
    "funksjonsproblemer"
        '
        '_TekstRamme_15
        '
        Me._TekstRamme_15.BackColor = System.Drawing.Color.Transparent
        Me._TekstRamme_15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._TekstRamme_15.Controls.Add(Me._cboGruppeValg_10)
        Me._TekstRamme_15.Controls.Add(Me._TekstInnhold_19)
        Me._TekstRamme_15.Controls.Add(Me._TekstInnhold_18)
        Me._TekstRamme_15.Controls.Add(Me._TekstInnhold_17)
        Me._TekstRamme_15.Controls.Add(Me._TekstInnhold_16)
        Me._TekstRamme_15.Controls.Add(Me._TekstInnhold_15)
        Me._TekstRamme_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstRamme_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstRamme_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstRamme.SetIndex(Me._TekstRamme_15, CType(15, Short))
        Me._TekstRamme_15.Location = New System.Drawing.Point(8, 224)
        Me._TekstRamme_15.Name = "_TekstRamme_15"
        Me._TekstRamme_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstRamme_15.Size = New System.Drawing.Size(505, 89)
        Me._TekstRamme_15.TabIndex = 40
        Me._TekstRamme_15.TabStop = True
        '
        '_cboGruppeValg_10
        '
        Me.ErrorProvider.SetAllowEmpty(Me._cboGruppeValg_10, True)
        Me._cboGruppeValg_10.BackColor = System.Drawing.SystemColors.Window
        Me._cboGruppeValg_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboGruppeValg_10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboGruppeValg_10, OPUS.UI.General.FieldType.[Default])
        Me._cboGruppeValg_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboGruppeValg_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGruppeValg.SetIndex(Me._cboGruppeValg_10, CType(10, Short))
        Me._cboGruppeValg_10.Location = New System.Drawing.Point(448, 0)
        Me.ErrorProvider.SetMaxSize(Me._cboGruppeValg_10, 0)
        Me.ErrorProvider.SetMinSize(Me._cboGruppeValg_10, 0)
        Me._cboGruppeValg_10.Name = "_cboGruppeValg_10"
        Me._cboGruppeValg_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboGruppeValg_10.Size = New System.Drawing.Size(49, 22)
        Me._cboGruppeValg_10.TabIndex = 41
        '
        '_TekstInnhold_19
        '
        Me._TekstInnhold_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_19, CType(19, Short))
        Me._TekstInnhold_19.Location = New System.Drawing.Point(8, 64)
        Me._TekstInnhold_19.Name = "_TekstInnhold_19"
        Me._TekstInnhold_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_19.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_19.TabIndex = 73
        Me._TekstInnhold_19.Text = "Alvorlige symptomer på TMJ"
        '
        '_TekstInnhold_18
        '
        Me._TekstInnhold_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_18, CType(18, Short))
        Me._TekstInnhold_18.Location = New System.Drawing.Point(8, 48)
        Me._TekstInnhold_18.Name = "_TekstInnhold_18"
        Me._TekstInnhold_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_18.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_18.TabIndex = 72
        Me._TekstInnhold_18.Text = "Store gingivale retraksjoner"
        '
        '_TekstInnhold_17
        '
        Me._TekstInnhold_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_17, CType(17, Short))
        Me._TekstInnhold_17.Location = New System.Drawing.Point(8, 32)
        Me._TekstInnhold_17.Name = "_TekstInnhold_17"
        Me._TekstInnhold_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_17.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_17.TabIndex = 71
        Me._TekstInnhold_17.Text = "Nekrose"
        '
        '_TekstInnhold_16
        '
        Me._TekstInnhold_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_16, CType(16, Short))
        Me._TekstInnhold_16.Location = New System.Drawing.Point(8, 16)
        Me._TekstInnhold_16.Name = "_TekstInnhold_16"
        Me._TekstInnhold_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_16.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_16.TabIndex = 70
        Me._TekstInnhold_16.Text = "Rotresorbsjoner > 1/4-del av rotlengden"
        '
        '_TekstInnhold_15
        '
        Me._TekstInnhold_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_15, CType(15, Short))
        Me._TekstInnhold_15.Location = New System.Drawing.Point(8, 1)
        Me._TekstInnhold_15.Name = "_TekstInnhold_15"
        Me._TekstInnhold_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_15.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_15.TabIndex = 42
        Me._TekstInnhold_15.Text = "Karieslesjoner som krever konserverende behandling"
        '
        'Label20
        '
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(8, 208)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(145, 17)
        Me.Label20.TabIndex = 45
        Me.Label20.Text = "Gruppe 3 ALVORLIGE"
        '
        'Label19
        '
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(8, 80)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(145, 17)
        Me.Label19.TabIndex = 44
        Me.Label19.Text = "Gruppe 2 LETTE"
        '
        'Label18
        '
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(8, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(145, 17)
        Me.Label18.TabIndex = 43
        Me.Label18.Text = "Gruppe 1 INGEN"
        '
        'Frame4
        '
        Me.Frame4.Controls.Add(Me.Label7)
        Me.Frame4.Controls.Add(Me.Label8)
        Me.Frame4.Controls.Add(Me.RSum)
        Me.Frame4.Controls.Add(Me.Label10)
        Me.Frame4.Controls.Add(Me.Line1)
        Me.Frame4.Controls.Add(Me.Label11)
        Me.Frame4.Controls.Add(Me.Label12)
        Me.Frame4.Controls.Add(Me.Label13)
        Me.Frame4.Controls.Add(Me.Label14)
        Me.Frame4.Controls.Add(Me.Label15)
        Me.Frame4.Controls.Add(Me.Label16)
        Me.Frame4.Controls.Add(Me.Label17)
        Me.Frame4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(5, 120)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(521, 209)
        Me.Frame4.TabIndex = 79
        Me.Frame4.TabStop = False
        '
        'Label7
        '
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(257, 17)
        Me.Label7.TabIndex = 90
        Me.Label7.Text = "Gruppeplassering for A, B og C summeres"
        '
        'Label8
        '
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(257, 17)
        Me.Label8.TabIndex = 89
        Me.Label8.Text = "Gruppeplassering tilsvarer tallverdi"
        '
        'RSum
        '
        Me.RSum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RSum.Cursor = System.Windows.Forms.Cursors.Default
        Me.RSum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RSum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RSum.Location = New System.Drawing.Point(272, 64)
        Me.RSum.Name = "RSum"
        Me.RSum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RSum.Size = New System.Drawing.Size(49, 17)
        Me.RSum.TabIndex = 88
        '
        'Label10
        '
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 64)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(257, 17)
        Me.Label10.TabIndex = 87
        Me.Label10.Text = "SUM"
        '
        'Line1
        '
        Me.Line1.Location = New System.Drawing.Point(8, 96)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(504, 1)
        Me.Line1.TabIndex = 91
        '
        'Label11
        '
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 112)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(257, 17)
        Me.Label11.TabIndex = 86
        Me.Label11.Text = "Vurderingsskala"
        '
        'Label12
        '
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(16, 136)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(113, 17)
        Me.Label12.TabIndex = 85
        Me.Label12.Text = "Bra resultat"
        '
        'Label13
        '
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(16, 160)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(113, 17)
        Me.Label13.TabIndex = 84
        Me.Label13.Text = "Tilfredstillende"
        '
        'Label14
        '
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(16, 184)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(113, 17)
        Me.Label14.TabIndex = 83
        Me.Label14.Text = "Dårlig"
        '
        'Label15
        '
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(136, 136)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(41, 17)
        Me.Label15.TabIndex = 82
        Me.Label15.Text = "3 - 4"
        '
        'Label16
        '
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(136, 160)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(41, 17)
        Me.Label16.TabIndex = 81
        Me.Label16.Text = "5 - 6"
        '
        'Label17
        '
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(136, 184)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(41, 17)
        Me.Label17.TabIndex = 80
        Me.Label17.Text = "7 - 9"
        '
        'Frame3
        '
        Me.Frame3.Controls.Add(Me._TekstRamme_22)
        Me.Frame3.Controls.Add(Me._TekstRamme_21)
        Me.Frame3.Controls.Add(Me._TekstRamme_20)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(5, 4)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(521, 113)
        Me.Frame3.TabIndex = 33
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Ved spørring av pasient"
        '
        '_TekstRamme_22
        '
        Me._TekstRamme_22.BackColor = System.Drawing.Color.Transparent
        Me._TekstRamme_22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._TekstRamme_22.Controls.Add(Me._cboGruppeValg_13)
        Me._TekstRamme_22.Controls.Add(Me._TekstInnhold_22)
        Me._TekstRamme_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstRamme_22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstRamme_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstRamme.SetIndex(Me._TekstRamme_22, CType(22, Short))
        Me._TekstRamme_22.Location = New System.Drawing.Point(8, 80)
        Me._TekstRamme_22.Name = "_TekstRamme_22"
        Me._TekstRamme_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstRamme_22.Size = New System.Drawing.Size(505, 27)
        Me._TekstRamme_22.TabIndex = 60
        Me._TekstRamme_22.TabStop = True
        '
        '_cboGruppeValg_13
        '
        Me.ErrorProvider.SetAllowEmpty(Me._cboGruppeValg_13, True)
        Me._cboGruppeValg_13.BackColor = System.Drawing.SystemColors.Window
        Me._cboGruppeValg_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboGruppeValg_13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboGruppeValg_13, OPUS.UI.General.FieldType.[Default])
        Me._cboGruppeValg_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboGruppeValg_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGruppeValg.SetIndex(Me._cboGruppeValg_13, CType(13, Short))
        Me._cboGruppeValg_13.Location = New System.Drawing.Point(448, 0)
        Me.ErrorProvider.SetMaxSize(Me._cboGruppeValg_13, 0)
        Me.ErrorProvider.SetMinSize(Me._cboGruppeValg_13, 0)
        Me._cboGruppeValg_13.Name = "_cboGruppeValg_13"
        Me._cboGruppeValg_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboGruppeValg_13.Size = New System.Drawing.Size(49, 22)
        Me._cboGruppeValg_13.TabIndex = 61
        '
        '_TekstInnhold_22
        '
        Me._TekstInnhold_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_22, CType(22, Short))
        Me._TekstInnhold_22.Location = New System.Drawing.Point(8, 1)
        Me._TekstInnhold_22.Name = "_TekstInnhold_22"
        Me._TekstInnhold_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_22.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_22.TabIndex = 62
        Me._TekstInnhold_22.Text = "Gruppe 3 Dårlig"
        '
        '_TekstRamme_21
        '
        Me._TekstRamme_21.BackColor = System.Drawing.Color.Transparent
        Me._TekstRamme_21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._TekstRamme_21.Controls.Add(Me._cboGruppeValg_12)
        Me._TekstRamme_21.Controls.Add(Me._TekstInnhold_21)
        Me._TekstRamme_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstRamme_21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstRamme_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstRamme.SetIndex(Me._TekstRamme_21, CType(21, Short))
        Me._TekstRamme_21.Location = New System.Drawing.Point(8, 48)
        Me._TekstRamme_21.Name = "_TekstRamme_21"
        Me._TekstRamme_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstRamme_21.Size = New System.Drawing.Size(505, 27)
        Me._TekstRamme_21.TabIndex = 57
        Me._TekstRamme_21.TabStop = True
        '
        '_cboGruppeValg_12
        '
        Me.ErrorProvider.SetAllowEmpty(Me._cboGruppeValg_12, True)
        Me._cboGruppeValg_12.BackColor = System.Drawing.SystemColors.Window
        Me._cboGruppeValg_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboGruppeValg_12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboGruppeValg_12, OPUS.UI.General.FieldType.[Default])
        Me._cboGruppeValg_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboGruppeValg_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGruppeValg.SetIndex(Me._cboGruppeValg_12, CType(12, Short))
        Me._cboGruppeValg_12.Location = New System.Drawing.Point(448, 0)
        Me.ErrorProvider.SetMaxSize(Me._cboGruppeValg_12, 0)
        Me.ErrorProvider.SetMinSize(Me._cboGruppeValg_12, 0)
        Me._cboGruppeValg_12.Name = "_cboGruppeValg_12"
        Me._cboGruppeValg_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboGruppeValg_12.Size = New System.Drawing.Size(49, 22)
        Me._cboGruppeValg_12.TabIndex = 58
        '
        '_TekstInnhold_21
        '
        Me._TekstInnhold_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_21, CType(21, Short))
        Me._TekstInnhold_21.Location = New System.Drawing.Point(8, 1)
        Me._TekstInnhold_21.Name = "_TekstInnhold_21"
        Me._TekstInnhold_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_21.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_21.TabIndex = 59
        Me._TekstInnhold_21.Text = "Gruppe 2 Tilfredstillende"
        '
        '_TekstRamme_20
        '
        Me._TekstRamme_20.BackColor = System.Drawing.Color.Transparent
        Me._TekstRamme_20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._TekstRamme_20.Controls.Add(Me._cboGruppeValg_11)
        Me._TekstRamme_20.Controls.Add(Me._TekstInnhold_20)
        Me._TekstRamme_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstRamme_20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstRamme_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstRamme.SetIndex(Me._TekstRamme_20, CType(20, Short))
        Me._TekstRamme_20.Location = New System.Drawing.Point(8, 16)
        Me._TekstRamme_20.Name = "_TekstRamme_20"
        Me._TekstRamme_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstRamme_20.Size = New System.Drawing.Size(505, 27)
        Me._TekstRamme_20.TabIndex = 54
        Me._TekstRamme_20.TabStop = True
        '
        '_cboGruppeValg_11
        '
        Me.ErrorProvider.SetAllowEmpty(Me._cboGruppeValg_11, True)
        Me._cboGruppeValg_11.BackColor = System.Drawing.SystemColors.Window
        Me._cboGruppeValg_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboGruppeValg_11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboGruppeValg_11, OPUS.UI.General.FieldType.[Default])
        Me._cboGruppeValg_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboGruppeValg_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGruppeValg.SetIndex(Me._cboGruppeValg_11, CType(11, Short))
        Me._cboGruppeValg_11.Location = New System.Drawing.Point(448, 0)
        Me.ErrorProvider.SetMaxSize(Me._cboGruppeValg_11, 0)
        Me.ErrorProvider.SetMinSize(Me._cboGruppeValg_11, 0)
        Me._cboGruppeValg_11.Name = "_cboGruppeValg_11"
        Me._cboGruppeValg_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboGruppeValg_11.Size = New System.Drawing.Size(49, 22)
        Me._cboGruppeValg_11.TabIndex = 55
        '
        '_TekstInnhold_20
        '
        Me._TekstInnhold_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._TekstInnhold_20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TekstInnhold_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TekstInnhold.SetIndex(Me._TekstInnhold_20, CType(20, Short))
        Me._TekstInnhold_20.Location = New System.Drawing.Point(8, 1)
        Me._TekstInnhold_20.Name = "_TekstInnhold_20"
        Me._TekstInnhold_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TekstInnhold_20.Size = New System.Drawing.Size(281, 19)
        Me._TekstInnhold_20.TabIndex = 56
        Me._TekstInnhold_20.Text = "Gruppe 1 MEGET BRA"
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(8, 8)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(539, 441)
        Me.SSTab1.TabIndex = 0
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.BackColor = System.Drawing.Color.Transparent
        Me._SSTab1_TabPage0.Controls.Add(Me.Frame1)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(531, 415)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "A) Klinisk Resultat"
        Me._SSTab1_TabPage0.UseVisualStyleBackColor = True
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.Controls.Add(Me.Frame2)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(531, 415)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Text = "B) Skader på tennene og omkringliggende vev"
        Me._SSTab1_TabPage1.UseVisualStyleBackColor = True
        '
        '_SSTab1_TabPage2
        '
        Me._SSTab1_TabPage2.Controls.Add(Me.Frame4)
        Me._SSTab1_TabPage2.Controls.Add(Me.Frame3)
        Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Size = New System.Drawing.Size(531, 415)
        Me._SSTab1_TabPage2.TabIndex = 2
        Me._SSTab1_TabPage2.Text = "C) Tilfredshet - Resultat / Vurdering"
        Me._SSTab1_TabPage2.UseVisualStyleBackColor = True
        '
        'frmKjOrtEval
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(556, 486)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.SSTab1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(140, 47)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKjOrtEval"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Kjeveortopedisk Evalueringsskjema"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me._TekstRamme_7.ResumeLayout(False)
        Me._TekstRamme_6.ResumeLayout(False)
        Me._TekstRamme_5.ResumeLayout(False)
        Me._TekstRamme_4.ResumeLayout(False)
        Me._TekstRamme_3.ResumeLayout(False)
        Me._TekstRamme_2.ResumeLayout(False)
        Me._TekstRamme_2.PerformLayout()
        Me._TekstRamme_1.ResumeLayout(False)
        Me._TekstRamme_1.PerformLayout()
        Me._TekstRamme_0.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me._TekstRamme_9.ResumeLayout(False)
        Me._TekstRamme_8.ResumeLayout(False)
        Me._TekstRamme_15.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me._TekstRamme_22.ResumeLayout(False)
        Me._TekstRamme_21.ResumeLayout(False)
        Me._TekstRamme_20.ResumeLayout(False)
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me._SSTab1_TabPage2.ResumeLayout(False)
        CType(Me.TekstInnhold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TekstRamme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboGruppeSvar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboGruppeValg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
