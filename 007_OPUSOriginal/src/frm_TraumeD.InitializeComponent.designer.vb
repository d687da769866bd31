Partial Friend Class frm_TraumeD
    Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
        Me.cmdPrint = New OPUS.UI.General.OpusButton
        Me._pTekst_0 = New OPUS.UI.General.OpusTextBox
        Me._pTekst_1 = New OPUS.UI.General.OpusTextBox
        Me._pTekst_2 = New OPUS.UI.General.OpusTextBox
        Me._pTekst_3 = New OPUS.UI.General.OpusTextBox
        Me._pTekst_4 = New OPUS.UI.General.OpusTextBox
        Me._pTekst_5 = New OPUS.UI.General.OpusTextBox
        Me.cmdClose = New OPUS.UI.General.OpusButton
        Me.cmdOK = New OPUS.UI.General.OpusButton
        Me.Frame10 = New OPUS.UI.General.OpusGroupBox
        Me._Sensibilitet_5 = New OPUS.UI.General.OpusTextBox
        Me._Sensibilitet_4 = New OPUS.UI.General.OpusTextBox
        Me._Sensibilitet_3 = New OPUS.UI.General.OpusTextBox
        Me._Sensibilitet_2 = New OPUS.UI.General.OpusTextBox
        Me._Sensibilitet_1 = New OPUS.UI.General.OpusTextBox
        Me._Sensibilitet_0 = New OPUS.UI.General.OpusTextBox
        Me._Farge_5 = New OPUS.UI.General.OpusTextBox
        Me._Farge_4 = New OPUS.UI.General.OpusTextBox
        Me._Farge_3 = New OPUS.UI.General.OpusTextBox
        Me._Farge_2 = New OPUS.UI.General.OpusTextBox
        Me._Farge_1 = New OPUS.UI.General.OpusTextBox
        Me._Farge_0 = New OPUS.UI.General.OpusTextBox
        Me._Perkusjon_5 = New OPUS.UI.General.OpusTextBox
        Me._Perkusjon_4 = New OPUS.UI.General.OpusTextBox
        Me._Perkusjon_3 = New OPUS.UI.General.OpusTextBox
        Me._Perkusjon_2 = New OPUS.UI.General.OpusTextBox
        Me._Perkusjon_1 = New OPUS.UI.General.OpusTextBox
        Me._Perkusjon_0 = New OPUS.UI.General.OpusTextBox
        Me._Sublukasjon_5 = New OPUS.UI.General.OpusTextBox
        Me._Sublukasjon_4 = New OPUS.UI.General.OpusTextBox
        Me._Sublukasjon_3 = New OPUS.UI.General.OpusTextBox
        Me._Sublukasjon_2 = New OPUS.UI.General.OpusTextBox
        Me._Sublukasjon_1 = New OPUS.UI.General.OpusTextBox
        Me._Sublukasjon_0 = New OPUS.UI.General.OpusTextBox
        Me._Lukasjon_5 = New OPUS.UI.General.OpusTextBox
        Me._Lukasjon_4 = New OPUS.UI.General.OpusTextBox
        Me._Lukasjon_3 = New OPUS.UI.General.OpusTextBox
        Me._Lukasjon_2 = New OPUS.UI.General.OpusTextBox
        Me._Lukasjon_1 = New OPUS.UI.General.OpusTextBox
        Me._Lukasjon_0 = New OPUS.UI.General.OpusTextBox
        Me._Tann_5 = New OPUS.UI.General.OpusTextBox
        Me._Tann_4 = New OPUS.UI.General.OpusTextBox
        Me._Tann_3 = New OPUS.UI.General.OpusTextBox
        Me._Tann_2 = New OPUS.UI.General.OpusTextBox
        Me._Tann_1 = New OPUS.UI.General.OpusTextBox
        Me._Tann_0 = New OPUS.UI.General.OpusTextBox
        Me.UDato = New OPUS.UI.General.OpusDateTimePicker
        Me.Label21 = New OPUS.UI.General.OpusLabel
        Me.Label4 = New OPUS.UI.General.OpusLabel
        Me.Label16 = New OPUS.UI.General.OpusLabel
        Me.Label17 = New OPUS.UI.General.OpusLabel
        Me.Label18 = New OPUS.UI.General.OpusLabel
        Me.Label19 = New OPUS.UI.General.OpusLabel
        Me.Label20 = New OPUS.UI.General.OpusLabel
        Me.Frame9 = New OPUS.UI.General.OpusGroupBox
        Me.RontgenFunn = New OPUS.UI.General.OpusTextBox
        Me.Frame3 = New OPUS.UI.General.OpusGroupBox
        Me.Allmen = New OPUS.UI.General.OpusTextBox
        Me.Frame1 = New OPUS.UI.General.OpusGroupBox
        Me.TDato = New OPUS.UI.General.OpusTextBox
        Me.TTenner = New OPUS.UI.General.OpusTextBox
        Me.Label2 = New OPUS.UI.General.OpusLabel
        Me.Label1 = New OPUS.UI.General.OpusLabel
        Me.Frame2 = New OPUS.UI.General.OpusGroupBox
        Me.NHendelse = New OPUS.UI.General.OpusTextBox
        Me.NSkadested = New OPUS.UI.General.OpusTextBox
        Me.NKlokke = New System.Windows.Forms.MaskedTextBox
        Me.NDato = New OPUS.UI.General.OpusDateTimePicker
        Me.Label9 = New OPUS.UI.General.OpusLabel
        Me.Label8 = New OPUS.UI.General.OpusLabel
        Me.Label7 = New OPUS.UI.General.OpusLabel
        Me.Label3 = New OPUS.UI.General.OpusLabel
        Me.Frame11 = New OPUS.UI.General.OpusGroupBox
        Me.Merknader = New OPUS.UI.General.OpusTextBox
        Me.Frame5 = New OPUS.UI.General.OpusGroupBox
        Me.FTekst = New OPUS.UI.General.OpusTextBox
        Me.FDato = New OPUS.UI.General.OpusDateTimePicker
        Me.Label11 = New OPUS.UI.General.OpusLabel
        Me.Frame7 = New OPUS.UI.General.OpusGroupBox
        Me.ETekst2 = New OPUS.UI.General.OpusTextBox
        Me.ETekst1 = New OPUS.UI.General.OpusTextBox
        Me.Label14 = New OPUS.UI.General.OpusLabel
        Me.Label13 = New OPUS.UI.General.OpusLabel
        Me.Frame12 = New OPUS.UI.General.OpusGroupBox
        Me._dTekst_1 = New OPUS.UI.General.OpusTextBox
        Me._dTekst_2 = New OPUS.UI.General.OpusTextBox
        Me._dTekst_3 = New OPUS.UI.General.OpusTextBox
        Me._dTekst_4 = New OPUS.UI.General.OpusTextBox
        Me._dTekst_5 = New OPUS.UI.General.OpusTextBox
        Me._dTekst_0 = New OPUS.UI.General.OpusTextBox
        Me._cmddTekst_5 = New OPUS.UI.General.OpusButton
        Me._cmddTekst_4 = New OPUS.UI.General.OpusButton
        Me._cmddTekst_3 = New OPUS.UI.General.OpusButton
        Me._cmddTekst_2 = New OPUS.UI.General.OpusButton
        Me._cmddTekst_1 = New OPUS.UI.General.OpusButton
        Me._cmddTekst_0 = New OPUS.UI.General.OpusButton
        Me._dTann_5 = New OPUS.UI.General.OpusTextBox
        Me._dTann_4 = New OPUS.UI.General.OpusTextBox
        Me._dTann_3 = New OPUS.UI.General.OpusTextBox
        Me._dTann_2 = New OPUS.UI.General.OpusTextBox
        Me._dTann_1 = New OPUS.UI.General.OpusTextBox
        Me._dTann_0 = New OPUS.UI.General.OpusTextBox
        Me.Frame4 = New OPUS.UI.General.OpusGroupBox
        Me.Skader = New OPUS.UI.General.OpusTextBox
        Me.Frame6 = New OPUS.UI.General.OpusGroupBox
        Me.Oklusjon = New OPUS.UI.General.OpusTextBox
        Me.BehKjOrt = New OPUS.UI.General.OpusTextBox
        Me.Label15 = New OPUS.UI.General.OpusLabel
        Me.Label10 = New OPUS.UI.General.OpusLabel
        Me.Frame8 = New OPUS.UI.General.OpusGroupBox
        Me.Spesielle = New OPUS.UI.General.OpusTextBox
        Me.Frame14 = New OPUS.UI.General.OpusGroupBox
        Me.BehPlan = New OPUS.UI.General.OpusTextBox
        Me.Frame13 = New OPUS.UI.General.OpusGroupBox
        Me._cboP_11 = New OPUS.UI.General.OpusComboBox
        Me._cboP_10 = New OPUS.UI.General.OpusComboBox
        Me._cboP_9 = New OPUS.UI.General.OpusComboBox
        Me._cboP_8 = New OPUS.UI.General.OpusComboBox
        Me._cboP_7 = New OPUS.UI.General.OpusComboBox
        Me._cboP_6 = New OPUS.UI.General.OpusComboBox
        Me._cboP_5 = New OPUS.UI.General.OpusComboBox
        Me._cboP_4 = New OPUS.UI.General.OpusComboBox
        Me._cboP_3 = New OPUS.UI.General.OpusComboBox
        Me._cboP_2 = New OPUS.UI.General.OpusComboBox
        Me._cboP_1 = New OPUS.UI.General.OpusComboBox
        Me._cboP_0 = New OPUS.UI.General.OpusComboBox
        Me._pTann_0 = New OPUS.UI.General.OpusTextBox
        Me._pTann_1 = New OPUS.UI.General.OpusTextBox
        Me._pTann_2 = New OPUS.UI.General.OpusTextBox
        Me._pTann_3 = New OPUS.UI.General.OpusTextBox
        Me._pTann_4 = New OPUS.UI.General.OpusTextBox
        Me._pTann_5 = New OPUS.UI.General.OpusTextBox
        Me.Label6 = New OPUS.UI.General.OpusLabel
        Me.Label5 = New OPUS.UI.General.OpusLabel
        Me.Farge = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.Lukasjon = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.Perkusjon = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.Sensibilitet = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.Sublukasjon = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.Tann = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.cboP = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.dTann = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.dTekst = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.pTann = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.pTekst = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame10.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.Frame7.SuspendLayout()
        Me.Frame12.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me.Frame13.SuspendLayout()
        CType(Me.Farge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lukasjon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Perkusjon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sensibilitet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sublukasjon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTann, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTekst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pTann, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pTekst, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.DockingControl = Nothing
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(484, 506)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 91
        Me.cmdPrint.Text = "&Utskrift"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        '_pTekst_0
        '
        Me._pTekst_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pTekst_0, True)
        Me._pTekst_0.BackColor = System.Drawing.SystemColors.Window
        Me._pTekst_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pTekst_0, OPUS.UI.General.FieldType.TextField)
        Me._pTekst_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pTekst_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pTekst.SetIndex(Me._pTekst_0, CType(0, Short))
        Me._pTekst_0.Location = New System.Drawing.Point(24, 624)
        Me._pTekst_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._pTekst_0, 0)
        Me.ErrorProvider.SetMinSize(Me._pTekst_0, 0)
        Me._pTekst_0.Name = "_pTekst_0"
        Me._pTekst_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pTekst_0.Size = New System.Drawing.Size(129, 20)
        Me._pTekst_0.TabIndex = 120
        '
        '_pTekst_1
        '
        Me._pTekst_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pTekst_1, True)
        Me._pTekst_1.BackColor = System.Drawing.SystemColors.Window
        Me._pTekst_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pTekst_1, OPUS.UI.General.FieldType.TextField)
        Me._pTekst_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pTekst_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pTekst.SetIndex(Me._pTekst_1, CType(1, Short))
        Me._pTekst_1.Location = New System.Drawing.Point(24, 645)
        Me._pTekst_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._pTekst_1, 0)
        Me.ErrorProvider.SetMinSize(Me._pTekst_1, 0)
        Me._pTekst_1.Name = "_pTekst_1"
        Me._pTekst_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pTekst_1.Size = New System.Drawing.Size(129, 20)
        Me._pTekst_1.TabIndex = 119
        '
        '_pTekst_2
        '
        Me._pTekst_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pTekst_2, True)
        Me._pTekst_2.BackColor = System.Drawing.SystemColors.Window
        Me._pTekst_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pTekst_2, OPUS.UI.General.FieldType.TextField)
        Me._pTekst_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pTekst_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pTekst.SetIndex(Me._pTekst_2, CType(2, Short))
        Me._pTekst_2.Location = New System.Drawing.Point(24, 666)
        Me._pTekst_2.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._pTekst_2, 0)
        Me.ErrorProvider.SetMinSize(Me._pTekst_2, 0)
        Me._pTekst_2.Name = "_pTekst_2"
        Me._pTekst_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pTekst_2.Size = New System.Drawing.Size(129, 20)
        Me._pTekst_2.TabIndex = 118
        '
        '_pTekst_3
        '
        Me._pTekst_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pTekst_3, True)
        Me._pTekst_3.BackColor = System.Drawing.SystemColors.Window
        Me._pTekst_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pTekst_3, OPUS.UI.General.FieldType.TextField)
        Me._pTekst_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pTekst_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pTekst.SetIndex(Me._pTekst_3, CType(3, Short))
        Me._pTekst_3.Location = New System.Drawing.Point(24, 687)
        Me._pTekst_3.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._pTekst_3, 0)
        Me.ErrorProvider.SetMinSize(Me._pTekst_3, 0)
        Me._pTekst_3.Name = "_pTekst_3"
        Me._pTekst_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pTekst_3.Size = New System.Drawing.Size(129, 20)
        Me._pTekst_3.TabIndex = 117
        '
        '_pTekst_4
        '
        Me._pTekst_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pTekst_4, True)
        Me._pTekst_4.BackColor = System.Drawing.SystemColors.Window
        Me._pTekst_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pTekst_4, OPUS.UI.General.FieldType.TextField)
        Me._pTekst_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pTekst_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pTekst.SetIndex(Me._pTekst_4, CType(4, Short))
        Me._pTekst_4.Location = New System.Drawing.Point(24, 708)
        Me._pTekst_4.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._pTekst_4, 0)
        Me.ErrorProvider.SetMinSize(Me._pTekst_4, 0)
        Me._pTekst_4.Name = "_pTekst_4"
        Me._pTekst_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pTekst_4.Size = New System.Drawing.Size(129, 20)
        Me._pTekst_4.TabIndex = 116
        '
        '_pTekst_5
        '
        Me._pTekst_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pTekst_5, True)
        Me._pTekst_5.BackColor = System.Drawing.SystemColors.Window
        Me._pTekst_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pTekst_5, OPUS.UI.General.FieldType.TextField)
        Me._pTekst_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pTekst_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pTekst.SetIndex(Me._pTekst_5, CType(5, Short))
        Me._pTekst_5.Location = New System.Drawing.Point(24, 729)
        Me._pTekst_5.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._pTekst_5, 0)
        Me.ErrorProvider.SetMinSize(Me._pTekst_5, 0)
        Me._pTekst_5.Name = "_pTekst_5"
        Me._pTekst_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pTekst_5.Size = New System.Drawing.Size(129, 20)
        Me._pTekst_5.TabIndex = 114
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.DockingControl = Nothing
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(645, 506)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 93
        Me.cmdClose.Text = "&Avbryt"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(565, 506)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 92
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'Frame10
        '
        Me.Frame10.Controls.Add(Me._Sensibilitet_5)
        Me.Frame10.Controls.Add(Me._Sensibilitet_4)
        Me.Frame10.Controls.Add(Me._Sensibilitet_3)
        Me.Frame10.Controls.Add(Me._Sensibilitet_2)
        Me.Frame10.Controls.Add(Me._Sensibilitet_1)
        Me.Frame10.Controls.Add(Me._Sensibilitet_0)
        Me.Frame10.Controls.Add(Me._Farge_5)
        Me.Frame10.Controls.Add(Me._Farge_4)
        Me.Frame10.Controls.Add(Me._Farge_3)
        Me.Frame10.Controls.Add(Me._Farge_2)
        Me.Frame10.Controls.Add(Me._Farge_1)
        Me.Frame10.Controls.Add(Me._Farge_0)
        Me.Frame10.Controls.Add(Me._Perkusjon_5)
        Me.Frame10.Controls.Add(Me._Perkusjon_4)
        Me.Frame10.Controls.Add(Me._Perkusjon_3)
        Me.Frame10.Controls.Add(Me._Perkusjon_2)
        Me.Frame10.Controls.Add(Me._Perkusjon_1)
        Me.Frame10.Controls.Add(Me._Perkusjon_0)
        Me.Frame10.Controls.Add(Me._Sublukasjon_5)
        Me.Frame10.Controls.Add(Me._Sublukasjon_4)
        Me.Frame10.Controls.Add(Me._Sublukasjon_3)
        Me.Frame10.Controls.Add(Me._Sublukasjon_2)
        Me.Frame10.Controls.Add(Me._Sublukasjon_1)
        Me.Frame10.Controls.Add(Me._Sublukasjon_0)
        Me.Frame10.Controls.Add(Me._Lukasjon_5)
        Me.Frame10.Controls.Add(Me._Lukasjon_4)
        Me.Frame10.Controls.Add(Me._Lukasjon_3)
        Me.Frame10.Controls.Add(Me._Lukasjon_2)
        Me.Frame10.Controls.Add(Me._Lukasjon_1)
        Me.Frame10.Controls.Add(Me._Lukasjon_0)
        Me.Frame10.Controls.Add(Me._Tann_5)
        Me.Frame10.Controls.Add(Me._Tann_4)
        Me.Frame10.Controls.Add(Me._Tann_3)
        Me.Frame10.Controls.Add(Me._Tann_2)
        Me.Frame10.Controls.Add(Me._Tann_1)
        Me.Frame10.Controls.Add(Me._Tann_0)
        Me.Frame10.Controls.Add(Me.UDato)
        Me.Frame10.Controls.Add(Me.Label21)
        Me.Frame10.Controls.Add(Me.Label4)
        Me.Frame10.Controls.Add(Me.Label16)
        Me.Frame10.Controls.Add(Me.Label17)
        Me.Frame10.Controls.Add(Me.Label18)
        Me.Frame10.Controls.Add(Me.Label19)
        Me.Frame10.Controls.Add(Me.Label20)
        Me.Frame10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame10.Location = New System.Drawing.Point(480, 0)
        Me.Frame10.Name = "Frame10"
        Me.Frame10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame10.Size = New System.Drawing.Size(241, 193)
        Me.Frame10.TabIndex = 35
        Me.Frame10.TabStop = False
        '
        '_Sensibilitet_5
        '
        Me._Sensibilitet_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_5, True)
        Me._Sensibilitet_5.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_5, OPUS.UI.General.FieldType.TextField)
        Me._Sensibilitet_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_5, CType(5, Short))
        Me._Sensibilitet_5.Location = New System.Drawing.Point(216, 168)
        Me._Sensibilitet_5.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_5, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_5, 0)
        Me._Sensibilitet_5.Name = "_Sensibilitet_5"
        Me._Sensibilitet_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_5.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_5.TabIndex = 51
        '
        '_Sensibilitet_4
        '
        Me._Sensibilitet_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_4, True)
        Me._Sensibilitet_4.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_4, OPUS.UI.General.FieldType.TextField)
        Me._Sensibilitet_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_4, CType(4, Short))
        Me._Sensibilitet_4.Location = New System.Drawing.Point(192, 168)
        Me._Sensibilitet_4.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_4, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_4, 0)
        Me._Sensibilitet_4.Name = "_Sensibilitet_4"
        Me._Sensibilitet_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_4.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_4.TabIndex = 45
        '
        '_Sensibilitet_3
        '
        Me._Sensibilitet_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_3, True)
        Me._Sensibilitet_3.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_3, OPUS.UI.General.FieldType.TextField)
        Me._Sensibilitet_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_3, CType(3, Short))
        Me._Sensibilitet_3.Location = New System.Drawing.Point(168, 168)
        Me._Sensibilitet_3.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_3, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_3, 0)
        Me._Sensibilitet_3.Name = "_Sensibilitet_3"
        Me._Sensibilitet_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_3.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_3.TabIndex = 39
        '
        '_Sensibilitet_2
        '
        Me._Sensibilitet_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_2, True)
        Me._Sensibilitet_2.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_2, OPUS.UI.General.FieldType.TextField)
        Me._Sensibilitet_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_2, CType(2, Short))
        Me._Sensibilitet_2.Location = New System.Drawing.Point(144, 168)
        Me._Sensibilitet_2.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_2, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_2, 0)
        Me._Sensibilitet_2.Name = "_Sensibilitet_2"
        Me._Sensibilitet_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_2.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_2.TabIndex = 33
        '
        '_Sensibilitet_1
        '
        Me._Sensibilitet_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_1, True)
        Me._Sensibilitet_1.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_1, OPUS.UI.General.FieldType.TextField)
        Me._Sensibilitet_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_1, CType(1, Short))
        Me._Sensibilitet_1.Location = New System.Drawing.Point(120, 168)
        Me._Sensibilitet_1.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_1, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_1, 0)
        Me._Sensibilitet_1.Name = "_Sensibilitet_1"
        Me._Sensibilitet_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_1.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_1.TabIndex = 27
        '
        '_Sensibilitet_0
        '
        Me._Sensibilitet_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_0, True)
        Me._Sensibilitet_0.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_0, OPUS.UI.General.FieldType.TextField)
        Me._Sensibilitet_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_0, CType(0, Short))
        Me._Sensibilitet_0.Location = New System.Drawing.Point(96, 168)
        Me._Sensibilitet_0.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_0, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_0, 0)
        Me._Sensibilitet_0.Name = "_Sensibilitet_0"
        Me._Sensibilitet_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_0.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_0.TabIndex = 21
        '
        '_Farge_5
        '
        Me._Farge_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_5, True)
        Me._Farge_5.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_5, OPUS.UI.General.FieldType.TextField)
        Me._Farge_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_5, CType(5, Short))
        Me._Farge_5.Location = New System.Drawing.Point(216, 144)
        Me._Farge_5.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_5, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_5, 0)
        Me._Farge_5.Name = "_Farge_5"
        Me._Farge_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_5.Size = New System.Drawing.Size(24, 20)
        Me._Farge_5.TabIndex = 50
        '
        '_Farge_4
        '
        Me._Farge_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_4, True)
        Me._Farge_4.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_4, OPUS.UI.General.FieldType.TextField)
        Me._Farge_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_4, CType(4, Short))
        Me._Farge_4.Location = New System.Drawing.Point(192, 144)
        Me._Farge_4.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_4, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_4, 0)
        Me._Farge_4.Name = "_Farge_4"
        Me._Farge_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_4.Size = New System.Drawing.Size(24, 20)
        Me._Farge_4.TabIndex = 44
        '
        '_Farge_3
        '
        Me._Farge_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_3, True)
        Me._Farge_3.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_3, OPUS.UI.General.FieldType.TextField)
        Me._Farge_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_3, CType(3, Short))
        Me._Farge_3.Location = New System.Drawing.Point(168, 144)
        Me._Farge_3.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_3, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_3, 0)
        Me._Farge_3.Name = "_Farge_3"
        Me._Farge_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_3.Size = New System.Drawing.Size(24, 20)
        Me._Farge_3.TabIndex = 38
        '
        '_Farge_2
        '
        Me._Farge_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_2, True)
        Me._Farge_2.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_2, OPUS.UI.General.FieldType.TextField)
        Me._Farge_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_2, CType(2, Short))
        Me._Farge_2.Location = New System.Drawing.Point(144, 144)
        Me._Farge_2.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_2, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_2, 0)
        Me._Farge_2.Name = "_Farge_2"
        Me._Farge_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_2.Size = New System.Drawing.Size(24, 20)
        Me._Farge_2.TabIndex = 32
        '
        '_Farge_1
        '
        Me._Farge_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_1, True)
        Me._Farge_1.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_1, OPUS.UI.General.FieldType.TextField)
        Me._Farge_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_1, CType(1, Short))
        Me._Farge_1.Location = New System.Drawing.Point(120, 144)
        Me._Farge_1.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_1, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_1, 0)
        Me._Farge_1.Name = "_Farge_1"
        Me._Farge_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_1.Size = New System.Drawing.Size(24, 20)
        Me._Farge_1.TabIndex = 26
        '
        '_Farge_0
        '
        Me._Farge_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_0, True)
        Me._Farge_0.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_0, OPUS.UI.General.FieldType.TextField)
        Me._Farge_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_0, CType(0, Short))
        Me._Farge_0.Location = New System.Drawing.Point(96, 144)
        Me._Farge_0.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_0, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_0, 0)
        Me._Farge_0.Name = "_Farge_0"
        Me._Farge_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_0.Size = New System.Drawing.Size(24, 20)
        Me._Farge_0.TabIndex = 20
        '
        '_Perkusjon_5
        '
        Me._Perkusjon_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_5, True)
        Me._Perkusjon_5.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_5, OPUS.UI.General.FieldType.TextField)
        Me._Perkusjon_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_5, CType(5, Short))
        Me._Perkusjon_5.Location = New System.Drawing.Point(216, 120)
        Me._Perkusjon_5.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_5, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_5, 0)
        Me._Perkusjon_5.Name = "_Perkusjon_5"
        Me._Perkusjon_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_5.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_5.TabIndex = 49
        '
        '_Perkusjon_4
        '
        Me._Perkusjon_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_4, True)
        Me._Perkusjon_4.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_4, OPUS.UI.General.FieldType.TextField)
        Me._Perkusjon_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_4, CType(4, Short))
        Me._Perkusjon_4.Location = New System.Drawing.Point(192, 120)
        Me._Perkusjon_4.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_4, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_4, 0)
        Me._Perkusjon_4.Name = "_Perkusjon_4"
        Me._Perkusjon_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_4.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_4.TabIndex = 43
        '
        '_Perkusjon_3
        '
        Me._Perkusjon_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_3, True)
        Me._Perkusjon_3.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_3, OPUS.UI.General.FieldType.TextField)
        Me._Perkusjon_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_3, CType(3, Short))
        Me._Perkusjon_3.Location = New System.Drawing.Point(168, 120)
        Me._Perkusjon_3.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_3, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_3, 0)
        Me._Perkusjon_3.Name = "_Perkusjon_3"
        Me._Perkusjon_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_3.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_3.TabIndex = 37
        '
        '_Perkusjon_2
        '
        Me._Perkusjon_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_2, True)
        Me._Perkusjon_2.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_2, OPUS.UI.General.FieldType.TextField)
        Me._Perkusjon_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_2, CType(2, Short))
        Me._Perkusjon_2.Location = New System.Drawing.Point(144, 120)
        Me._Perkusjon_2.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_2, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_2, 0)
        Me._Perkusjon_2.Name = "_Perkusjon_2"
        Me._Perkusjon_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_2.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_2.TabIndex = 31
        '
        '_Perkusjon_1
        '
        Me._Perkusjon_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_1, True)
        Me._Perkusjon_1.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_1, OPUS.UI.General.FieldType.TextField)
        Me._Perkusjon_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_1, CType(1, Short))
        Me._Perkusjon_1.Location = New System.Drawing.Point(120, 120)
        Me._Perkusjon_1.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_1, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_1, 0)
        Me._Perkusjon_1.Name = "_Perkusjon_1"
        Me._Perkusjon_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_1.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_1.TabIndex = 25
        '
        '_Perkusjon_0
        '
        Me._Perkusjon_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_0, True)
        Me._Perkusjon_0.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_0, OPUS.UI.General.FieldType.TextField)
        Me._Perkusjon_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_0, CType(0, Short))
        Me._Perkusjon_0.Location = New System.Drawing.Point(96, 120)
        Me._Perkusjon_0.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_0, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_0, 0)
        Me._Perkusjon_0.Name = "_Perkusjon_0"
        Me._Perkusjon_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_0.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_0.TabIndex = 19
        '
        '_Sublukasjon_5
        '
        Me._Sublukasjon_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_5, True)
        Me._Sublukasjon_5.BackColor = System.Drawing.SystemColors.Window
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub
#End Region 

End Class
