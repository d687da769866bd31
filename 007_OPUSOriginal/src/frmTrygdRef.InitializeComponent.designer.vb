Partial Class frmTrygdRef
  Inherits OPUS.UI.General.frmBase

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTrygdRef))
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.Frame5 = New OPUS.UI.General.OpusGroupBox
    Me.TDBGrid1 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Me.Frame4 = New OPUS.UI.General.OpusGroupBox
    Me.txtEgenandelTK = New OPUS.UI.General.OpusTextBox
    Me.cmdGet2 = New OPUS.UI.General.OpusButton
    Me.txtEgenandelDato = New OPUS.UI.General.OpusTextBox
    Me.Label13 = New OPUS.UI.General.OpusLabel
    Me.Label14 = New OPUS.UI.General.OpusLabel
    Me.Frame3 = New OPUS.UI.General.OpusGroupBox
    Me.txtForrigeTannlege = New OPUS.UI.General.OpusTextBox
    Me.chkStatus = New OPUS.UI.General.OpusCheckBox
    Me.cmdGet3 = New OPUS.UI.General.OpusButton
    Me.Frame2 = New OPUS.UI.General.OpusGroupBox
    Me.Label21 = New OPUS.UI.General.OpusLabel
    Me.Label22 = New OPUS.UI.General.OpusLabel
    Me.lblTannlNavn = New OPUS.UI.General.OpusLabel
    Me.lblTannlAdr = New OPUS.UI.General.OpusLabel
    Me.lblTannlTel = New OPUS.UI.General.OpusLabel
    Me.Label26 = New OPUS.UI.General.OpusLabel
    Me.Frame1 = New OPUS.UI.General.OpusGroupBox
    Me.cmdGetICD10 = New OPUS.UI.General.OpusButton
    Me.txtICD10 = New OPUS.UI.General.OpusTextBox
    Me.txtDiagnose = New OPUS.UI.General.OpusTextBox
    Me.Label24 = New OPUS.UI.General.OpusLabel
    Me.Label15 = New OPUS.UI.General.OpusLabel
    Me.Label19 = New OPUS.UI.General.OpusLabel
    Me.Label20 = New OPUS.UI.General.OpusLabel
    Me.lblPasFnr = New OPUS.UI.General.OpusLabel
    Me.lblPasKommune = New OPUS.UI.General.OpusLabel
    Me.lblPasAdr = New OPUS.UI.General.OpusLabel
    Me.lblPasNavn = New OPUS.UI.General.OpusLabel
    Me.Label16 = New OPUS.UI.General.OpusLabel
    Me.Label17 = New OPUS.UI.General.OpusLabel
    Me.RefLst = New OPUS.UI.General.OpusListBox
    Me.DiagLst = New OPUS.UI.General.OpusListBox
    Me.VDiagLst = New OPUS.UI.General.OpusListBox
    Me.NestePB = New OPUS.UI.General.OpusButton
    Me.AvbrytPB = New OPUS.UI.General.OpusButton
    Me.VRefLst = New OPUS.UI.General.OpusListBox
    Me.cmdGet = New OPUS.UI.General.OpusButton
    Me.Label1 = New OPUS.UI.General.OpusLabel
    Me.Label3 = New OPUS.UI.General.OpusLabel
    Me.Label12 = New OPUS.UI.General.OpusLabel
    Me.Label11 = New OPUS.UI.General.OpusLabel
    Me.Label10 = New OPUS.UI.General.OpusLabel
    Me.Label6 = New OPUS.UI.General.OpusLabel
    Me.lnavn = New OPUS.UI.General.OpusLabel
    Me.lPoststed = New OPUS.UI.General.OpusLabel
    Me.lPostnr = New OPUS.UI.General.OpusLabel
    Me.lAdr1 = New OPUS.UI.General.OpusLabel
    Me._Label9_0 = New OPUS.UI.General.OpusLabel
    Me._Label8_0 = New OPUS.UI.General.OpusLabel
    Me._Label7_0 = New OPUS.UI.General.OpusLabel
    Me.Label2 = New OPUS.UI.General.OpusLabel
    Me.Label5 = New OPUS.UI.General.OpusLabel
    Me.Label4 = New OPUS.UI.General.OpusLabel
    Me.lAdr2 = New OPUS.UI.General.OpusLabel
    Me.Label7 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
    Me.Label8 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
    Me.Label9 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
    Me.OKPB = New OPUS.UI.General.OpusButton
    CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Frame5.SuspendLayout()
    CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Frame4.SuspendLayout()
    Me.Frame3.SuspendLayout()
    Me.Frame2.SuspendLayout()
    Me.Frame1.SuspendLayout()
    CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'Frame5
    '
    Me.Frame5.Controls.Add(Me.TDBGrid1)
    Me.Frame5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Frame5.Location = New System.Drawing.Point(5, 188)
    Me.Frame5.Name = "Frame5"
    Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Frame5.Size = New System.Drawing.Size(593, 325)
    Me.Frame5.TabIndex = 52
    Me.Frame5.TabStop = False
    Me.Frame5.Text = "4 Utført behandling"
    Me.Frame5.Visible = False
    '
    'TDBGrid1
    '
    Me.TDBGrid1.GroupByCaption = "Drag a column header here to group by that column"
    Me.TDBGrid1.Images.Add(CType(resources.GetObject("TDBGrid1.Images"), System.Drawing.Image))
    Me.TDBGrid1.Location = New System.Drawing.Point(6, 16)
    Me.TDBGrid1.Name = "TDBGrid1"
    Me.TDBGrid1.PreviewInfo.Location = New System.Drawing.Point(0, 0)
    Me.TDBGrid1.PreviewInfo.Size = New System.Drawing.Size(0, 0)
    Me.TDBGrid1.PreviewInfo.ZoomFactor = 75
    Me.TDBGrid1.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
    Me.TDBGrid1.Size = New System.Drawing.Size(581, 303)
    Me.TDBGrid1.TabIndex = 0
    Me.TDBGrid1.Text = "TDBGrid1"
    Me.TDBGrid1.PropBag = resources.GetString("TDBGrid1.PropBag")
    '
    'Frame4
    '
    Me.Frame4.Controls.Add(Me.txtEgenandelTK)
    Me.Frame4.Controls.Add(Me.cmdGet2)
    Me.Frame4.Controls.Add(Me.txtEgenandelDato)
    Me.Frame4.Controls.Add(Me.Label13)
    Me.Frame4.Controls.Add(Me.Label14)
    Me.Frame4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Frame4.Location = New System.Drawing.Point(8, 140)
    Me.Frame4.Name = "Frame4"
    Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Frame4.Size = New System.Drawing.Size(593, 49)
    Me.Frame4.TabIndex = 46
    Me.Frame4.TabStop = False
    Me.Frame4.Text = "3 Egenandelstak 2 (fylles ut dersom pasienten har frikort egenandelstak 2)"
    Me.Frame4.Visible = False
    '
    'txtEgenandelTK
    '
    Me.txtEgenandelTK.AcceptsReturn = True
    Me.ErrorProvider.SetAllowEmpty(Me.txtEgenandelTK, True)
    Me.txtEgenandelTK.BackColor = System.Drawing.SystemColors.Window
    Me.txtEgenandelTK.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.ErrorProvider.SetFieldType(Me.txtEgenandelTK, OPUS.UI.General.FieldType.STRING)
    Me.txtEgenandelTK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtEgenandelTK.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtEgenandelTK.Location = New System.Drawing.Point(241, 16)
    Me.txtEgenandelTK.MaxLength = 0
    Me.ErrorProvider.SetMaxSize(Me.txtEgenandelTK, 0)
    Me.ErrorProvider.SetMinSize(Me.txtEgenandelTK, 0)
    Me.txtEgenandelTK.Name = "txtEgenandelTK"
    Me.txtEgenandelTK.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtEgenandelTK.Size = New System.Drawing.Size(193, 20)
    Me.txtEgenandelTK.TabIndex = 50
    '
    'cmdGet2
    '
    Me.cmdGet2.BackColor = System.Drawing.Color.Transparent
    Me.cmdGet2.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdGet2.DockingControl = Nothing
    Me.PermissionProvider.SetEntity(Me.cmdGet2, OPUS.Main.Entity.UT001_SREN)
    Me.cmdGet2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdGet2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdGet2.Location = New System.Drawing.Point(437, 15)
    Me.cmdGet2.Name = "cmdGet2"
    Me.PermissionProvider.SetPermission(Me.cmdGet2, OPUS.Main.Permission.VIEW)
    Me.cmdGet2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdGet2.Size = New System.Drawing.Size(105, 23)
    Me.cmdGet2.TabIndex = 51
    Me.cmdGet2.Text = "Hent trygdekontor..."
    Me.cmdGet2.UseVisualStyleBackColor = False
    '
    'txtEgenandelDato
    '
    Me.txtEgenandelDato.AcceptsReturn = True
    Me.ErrorProvider.SetAllowEmpty(Me.txtEgenandelDato, True)
    Me.txtEgenandelDato.BackColor = System.Drawing.SystemColors.Window
    Me.txtEgenandelDato.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.ErrorProvider.SetFieldType(Me.txtEgenandelDato, OPUS.UI.General.FieldType.STRING)
    Me.txtEgenandelDato.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtEgenandelDato.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtEgenandelDato.Location = New System.Drawing.Point(75, 16)
    Me.txtEgenandelDato.MaxLength = 0
    Me.ErrorProvider.SetMaxSize(Me.txtEgenandelDato, 0)
    Me.ErrorProvider.SetMinSize(Me.txtEgenandelDato, 0)
    Me.txtEgenandelDato.Name = "txtEgenandelDato"
    Me.txtEgenandelDato.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtEgenandelDato.Size = New System.Drawing.Size(65, 20)
    Me.txtEgenandelDato.TabIndex = 48
    '
    'Label13
    '
    Me.Label13.AutoSize = True
    Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label13.Location = New System.Drawing.Point(185, 19)
    Me.Label13.Name = "Label13"
    Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label13.Size = New System.Drawing.Size(56, 14)
    Me.Label13.TabIndex = 49
    Me.Label13.Text = "Utstedt av"
    Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Label14
    '
    Me.Label14.AutoSize = True
    Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label14.Location = New System.Drawing.Point(8, 19)
    Me.Label14.Name = "Label14"
    Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label14.Size = New System.Drawing.Size(65, 14)
    Me.Label14.TabIndex = 47
    Me.Label14.Text = "Utstedt dato"
    Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Frame3
    '
    Me.Frame3.Controls.Add(Me.txtForrigeTannlege)
    Me.Frame3.Controls.Add(Me.chkStatus)
    Me.Frame3.Controls.Add(Me.cmdGet3)
    Me.Frame3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Frame3.Location = New System.Drawing.Point(8, 92)
    Me.Frame3.Name = "Frame3"
    Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Frame3.Size = New System.Drawing.Size(593, 49)
    Me.Frame3.TabIndex = 42
    Me.Frame3.TabStop = False
    Me.Frame3.Text = "2 Pasientstatus (fylles ut dersom pasienten er ny)"
    Me.Frame3.Visible = False
    '
    'txtForrigeTannlege
    '
    Me.txtForrigeTannlege.AcceptsReturn = True
    Me.ErrorProvider.SetAllowEmpty(Me.txtForrigeTannlege, True)
    Me.txtForrigeTannlege.BackColor = System.Drawing.SystemColors.Window
    Me.txtForrigeTannlege.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.ErrorProvider.SetFieldType(Me.txtForrigeTannlege, OPUS.UI.General.FieldType.STRING)
    Me.txtForrigeTannlege.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtForrigeTannlege.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtForrigeTannlege.Location = New System.Drawing.Point(240, 16)
    Me.txtForrigeTannlege.MaxLength = 0
    Me.ErrorProvider.SetMaxSize(Me.txtForrigeTannlege, 0)
    Me.ErrorProvider.SetMinSize(Me.txtForrigeTannlege, 0)
    Me.txtForrigeTannlege.Name = "txtForrigeTannlege"
    Me.txtForrigeTannlege.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtForrigeTannlege.Size = New System.Drawing.Size(193, 20)
    Me.txtForrigeTannlege.TabIndex = 44
    '
    'chkStatus
    '
    Me.chkStatus.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkStatus.DockingControl = Nothing
    Me.chkStatus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkStatus.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkStatus.Location = New System.Drawing.Point(16, 16)
    Me.chkStatus.Name = "chkStatus"
    Me.chkStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkStatus.Size = New System.Drawing.Size(225, 19)
    Me.chkStatus.TabIndex = 43
    Me.chkStatus.Text = "Ny pasient    Evt. navn på forrige tannlege"
    Me.chkStatus.UseVisualStyleBackColor = False
    '
    'cmdGet3
    '
    Me.cmdGet3.BackColor = System.Drawing.Color.Transparent
    Me.cmdGet3.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdGet3.DockingControl = Nothing
    Me.PermissionProvider.SetEntity(Me.cmdGet3, OPUS.Main.Entity.UT001_SREN)
    Me.cmdGet3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdGet3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdGet3.Location = New System.Drawing.Point(436, 15)
    Me.cmdGet3.Name = "cmdGet3"
    Me.PermissionProvider.SetPermission(Me.cmdGet3, OPUS.Main.Permission.VIEW)
    Me.cmdGet3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdGet3.Size = New System.Drawing.Size(105, 23)
    Me.cmdGet3.TabIndex = 45
    Me.cmdGet3.Text = "Hent tannlege..."
    Me.cmdGet3.UseVisualStyleBackColor = False
    '
    'Frame2
    '
    Me.Frame2.Controls.Add(Me.Label21)
    Me.Frame2.Controls.Add(Me.Label22)
    Me.Frame2.Controls.Add(Me.lblTannlNavn)
    Me.Frame2.Controls.Add(Me.lblTannlAdr)
    Me.Frame2.Controls.Add(Me.lblTannlTel)
    Me.Frame2.Controls.Add(Me.Label26)
    Me.Frame2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Frame2.Location = New System.Drawing.Point(8, 104)
    Me.Frame2.Name = "Frame2"
    Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Frame2.Size = New System.Drawing.Size(593, 61)
    Me.Frame2.TabIndex = 32
    Me.Frame2.TabStop = False
    Me.Frame2.Text = "2 Personopplysninger om tannlegen"
    Me.Frame2.Visible = False
    '
    'Label21
    '
    Me.Label21.AutoSize = True
    Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label21.Location = New System.Drawing.Point(8, 40)
    Me.Label21.Name = "Label21"
    Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label21.Size = New System.Drawing.Size(49, 14)
    Me.Label21.TabIndex = 37
    Me.Label21.Text = "Adresse"
    Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Label22
    '
    Me.Label22.AutoSize = True
    Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label22.Location = New System.Drawing.Point(20, 20)
    Me.Label22.Name = "Label22"
    Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label22.Size = New System.Drawing.Size(32, 14)
    Me.Label22.TabIndex = 33
    Me.Label22.Text = "Navn"
    Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblTannlNavn
    '
    Me.lblTannlNavn.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblTannlNavn.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblTannlNavn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTannlNavn.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblTannlNavn.Location = New System.Drawing.Point(53, 16)
    Me.lblTannlNavn.Name = "lblTannlNavn"
    Me.lblTannlNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblTannlNavn.Size = New System.Drawing.Size(324, 19)
    Me.lblTannlNavn.TabIndex = 34
    '
    'lblTannlAdr
    '
    Me.lblTannlAdr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblTannlAdr.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblTannlAdr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTannlAdr.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblTannlAdr.Location = New System.Drawing.Point(53, 36)
    Me.lblTannlAdr.Name = "lblTannlAdr"
    Me.lblTannlAdr.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblTannlAdr.Size = New System.Drawing.Size(324, 19)
    Me.lblTannlAdr.TabIndex = 38
    '
    'lblTannlTel
    '
    Me.lblTannlTel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblTannlTel.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblTannlTel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTannlTel.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblTannlTel.Location = New System.Drawing.Point(461, 16)
    Me.lblTannlTel.Name = "lblTannlTel"
    Me.lblTannlTel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblTannlTel.Size = New System.Drawing.Size(124, 19)
    Me.lblTannlTel.TabIndex = 36
    '
    'Label26
    '
    Me.Label26.AutoSize = True
    Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label26.Location = New System.Drawing.Point(381, 20)
    Me.Label26.Name = "Label26"
    Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label26.Size = New System.Drawing.Size(81, 14)
    Me.Label26.TabIndex = 35
    Me.Label26.Text = "Telefonnummer"
    Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Frame1
    '
    Me.Frame1.Controls.Add(Me.cmdGetICD10)
    Me.Frame1.Controls.Add(Me.txtICD10)
    Me.Frame1.Controls.Add(Me.txtDiagnose)
    Me.Frame1.Controls.Add(Me.Label24)
    Me.Frame1.Controls.Add(Me.Label15)
    Me.Frame1.Controls.Add(Me.Label19)
    Me.Frame1.Controls.Add(Me.Label20)
    Me.Frame1.Controls.Add(Me.lblPasFnr)
    Me.Frame1.Controls.Add(Me.lblPasKommune)
    Me.Frame1.Controls.Add(Me.lblPasAdr)
    Me.Frame1.Controls.Add(Me.lblPasNavn)
    Me.Frame1.Controls.Add(Me.Label16)
    Me.Frame1.Controls.Add(Me.Label17)
    Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Frame1.Location = New System.Drawing.Point(8, 0)
    Me.Frame1.Name = "Frame1"
    Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Frame1.Size = New System.Drawing.Size(593, 93)
    Me.Frame1.TabIndex = 21
    Me.Frame1.TabStop = False
    Me.Frame1.Text = "1 Personopplysninger om pasienten"
    '
    'cmdGetICD10
    '
    Me.cmdGetICD10.BackColor = System.Drawing.Color.Transparent
    Me.cmdGetICD10.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdGetICD10.DockingControl = Nothing
    Me.PermissionProvider.SetEntity(Me.cmdGetICD10, OPUS.Main.Entity.UT001_SREN)
    Me.cmdGetICD10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdGetICD10.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdGetICD10.Location = New System.Drawing.Point(509, 62)
    Me.cmdGetICD10.Name = "cmdGetICD10"
    Me.PermissionProvider.SetPermission(Me.cmdGetICD10, OPUS.Main.Permission.VIEW)
    Me.cmdGetICD10.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdGetICD10.Size = New System.Drawing.Size(45, 23)
    Me.cmdGetICD10.TabIndex = 41
    Me.cmdGetICD10.Text = "Velg..."
    Me.cmdGetICD10.UseVisualStyleBackColor = False
    '
    'txtICD10
    '
    Me.txtICD10.AcceptsReturn = True
    Me.ErrorProvider.SetAllowEmpty(Me.txtICD10, True)
    Me.txtICD10.BackColor = System.Drawing.SystemColors.Window
    Me.txtICD10.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.ErrorProvider.SetFieldType(Me.txtICD10, OPUS.UI.General.FieldType.STRING)
    Me.txtICD10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtICD10.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtICD10.Location = New System.Drawing.Point(461, 64)
    Me.txtICD10.MaxLength = 20
    Me.ErrorProvider.SetMaxSize(Me.txtICD10, 0)
    Me.ErrorProvider.SetMinSize(Me.txtICD10, 0)
    Me.txtICD10.Name = "txtICD10"
    Me.txtICD10.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtICD10.Size = New System.Drawing.Size(48, 20)
    Me.txtICD10.TabIndex = 40
    '
    'txtDiagnose
    '
    Me.txtDiagnose.AcceptsReturn = True
    Me.ErrorProvider.SetAllowEmpty(Me.txtDiagnose, True)
    Me.txtDiagnose.BackColor = System.Drawing.SystemColors.Window
    Me.txtDiagnose.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.ErrorProvider.SetFieldType(Me.txtDiagnose, OPUS.UI.General.FieldType.STRING)
    Me.txtDiagnose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtDiagnose.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtDiagnose.Location = New System.Drawing.Point(53, 64)
    Me.txtDiagnose.MaxLength = 60
    Me.ErrorProvider.SetMaxSize(Me.txtDiagnose, 0)
    Me.ErrorProvider.SetMinSize(Me.txtDiagnose, 0)
    Me.txtDiagnose.Name = "txtDiagnose"
    Me.txtDiagnose.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtDiagnose.Size = New System.Drawing.Size(324, 20)
    Me.txtDiagnose.TabIndex = 39
    '
    'Label24
    '
    Me.Label24.AutoSize = True
    Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label24.Location = New System.Drawing.Point(0, 67)
    Me.Label24.Name = "Label24"
    Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label24.Size = New System.Drawing.Size(52, 14)
    Me.Label24.TabIndex = 30
    Me.Label24.Text = "Diagnose"
    Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Label15
    '
    Me.Label15.AutoSize = True
    Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label15.Location = New System.Drawing.Point(423, 67)
    Me.Label15.Name = "Label15"
    Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label15.Size = New System.Drawing.Size(39, 14)
    Me.Label15.TabIndex = 31
    Me.Label15.Text = "ICD-10"
    Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Label19
    '
    Me.Label19.AutoSize = True
    Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label19.Location = New System.Drawing.Point(404, 19)
    Me.Label19.Name = "Label19"
    Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label19.Size = New System.Drawing.Size(51, 14)
    Me.Label19.TabIndex = 24
    Me.Label19.Text = "Personnr"
    Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Label20
    '
    Me.Label20.AutoSize = True
    Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label20.Location = New System.Drawing.Point(390, 38)
    Me.Label20.Name = "Label20"
    Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label20.Size = New System.Drawing.Size(65, 14)
    Me.Label20.TabIndex = 28
    Me.Label20.Text = "Bokommune"
    Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblPasFnr
    '
    Me.lblPasFnr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblPasFnr.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblPasFnr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPasFnr.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblPasFnr.Location = New System.Drawing.Point(461, 16)
    Me.lblPasFnr.Name = "lblPasFnr"
    Me.lblPasFnr.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblPasFnr.Size = New System.Drawing.Size(124, 19)
    Me.lblPasFnr.TabIndex = 25
    '
    'lblPasKommune
    '
    Me.lblPasKommune.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblPasKommune.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblPasKommune.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPasKommune.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblPasKommune.Location = New System.Drawing.Point(461, 36)
    Me.lblPasKommune.Name = "lblPasKommune"
    Me.lblPasKommune.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblPasKommune.Size = New System.Drawing.Size(124, 19)
    Me.lblPasKommune.TabIndex = 29
    '
    'lblPasAdr
    '
    Me.lblPasAdr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblPasAdr.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblPasAdr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPasAdr.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblPasAdr.Location = New System.Drawing.Point(53, 36)
    Me.lblPasAdr.Name = "lblPasAdr"
    Me.lblPasAdr.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblPasAdr.Size = New System.Drawing.Size(324, 19)
    Me.lblPasAdr.TabIndex = 27
    '
    'lblPasNavn
    '
    Me.lblPasNavn.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblPasNavn.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblPasNavn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPasNavn.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblPasNavn.Location = New System.Drawing.Point(53, 16)
    Me.lblPasNavn.Name = "lblPasNavn"
    Me.lblPasNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblPasNavn.Size = New System.Drawing.Size(324, 19)
    Me.lblPasNavn.TabIndex = 23
    '
    'Label16
    '
    Me.Label16.AutoSize = True
    Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label16.Location = New System.Drawing.Point(20, 19)
    Me.Label16.Name = "Label16"
    Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label16.Size = New System.Drawing.Size(32, 14)
    Me.Label16.TabIndex = 22
    Me.Label16.Text = "Navn"
    Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Label17
    '
    Me.Label17.AutoSize = True
    Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label17.Location = New System.Drawing.Point(3, 39)
    Me.Label17.Name = "Label17"
    Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label17.Size = New System.Drawing.Size(49, 14)
    Me.Label17.TabIndex = 26
    Me.Label17.Text = "Adresse"
    Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'RefLst
    '
    Me.RefLst.BackColor = System.Drawing.SystemColors.Window
    Me.RefLst.Cursor = System.Windows.Forms.Cursors.Default
    Me.RefLst.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.RefLst.ForeColor = System.Drawing.SystemColors.WindowText
    Me.RefLst.IntegralHeight = False
    Me.RefLst.ItemHeight = 14
    Me.RefLst.Location = New System.Drawing.Point(8, 108)
    Me.RefLst.Name = "RefLst"
    Me.RefLst.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.RefLst.Size = New System.Drawing.Size(589, 174)
    Me.RefLst.TabIndex = 11
    '
    'DiagLst
    '
    Me.DiagLst.BackColor = System.Drawing.SystemColors.Window
    Me.DiagLst.Cursor = System.Windows.Forms.Cursors.Default
    Me.DiagLst.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.DiagLst.ForeColor = System.Drawing.SystemColors.WindowText
    Me.DiagLst.IntegralHeight = False
    Me.DiagLst.ItemHeight = 14
    Me.DiagLst.Location = New System.Drawing.Point(8, 136)
    Me.DiagLst.Name = "DiagLst"
    Me.DiagLst.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.DiagLst.Size = New System.Drawing.Size(589, 62)
    Me.DiagLst.TabIndex = 7
    '
    'VDiagLst
    '
    Me.VDiagLst.BackColor = System.Drawing.SystemColors.Window
    Me.VDiagLst.Cursor = System.Windows.Forms.Cursors.Default
    Me.VDiagLst.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.VDiagLst.ForeColor = System.Drawing.Color.Blue
    Me.VDiagLst.IntegralHeight = False
    Me.VDiagLst.ItemHeight = 14
    Me.VDiagLst.Location = New System.Drawing.Point(8, 188)
    Me.VDiagLst.Name = "VDiagLst"
    Me.VDiagLst.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.VDiagLst.Size = New System.Drawing.Size(589, 62)
    Me.VDiagLst.TabIndex = 9
    '
    'NestePB
    '
    Me.NestePB.BackColor = System.Drawing.Color.Transparent
    Me.NestePB.Cursor = System.Windows.Forms.Cursors.Default
    Me.NestePB.DockingControl = Nothing
    Me.PermissionProvider.SetEntity(Me.NestePB, OPUS.Main.Entity.UT001_SREN)
    Me.NestePB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.NestePB.ForeColor = System.Drawing.SystemColors.ControlText
    Me.NestePB.Location = New System.Drawing.Point(411, 520)
    Me.NestePB.Name = "NestePB"
    Me.PermissionProvider.SetPermission(Me.NestePB, OPUS.Main.Permission.VIEW)
    Me.NestePB.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.NestePB.Size = New System.Drawing.Size(75, 23)
    Me.NestePB.TabIndex = 18
    Me.NestePB.Text = ">> &Neste"
    Me.NestePB.UseVisualStyleBackColor = False
    '
    'AvbrytPB
    '
    Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
    Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
    Me.AvbrytPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.AvbrytPB.DockingControl = Nothing
    Me.PermissionProvider.SetEntity(Me.AvbrytPB, OPUS.Main.Entity.UT001_SREN)
    Me.AvbrytPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
    Me.AvbrytPB.Location = New System.Drawing.Point(523, 520)
    Me.AvbrytPB.Name = "AvbrytPB"
    Me.PermissionProvider.SetPermission(Me.AvbrytPB, OPUS.Main.Permission.VIEW)
    Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
    Me.AvbrytPB.TabIndex = 20
    Me.AvbrytPB.Text = "&Lukk"
    Me.AvbrytPB.UseVisualStyleBackColor = False
    '
    'VRefLst
    '
    Me.VRefLst.BackColor = System.Drawing.SystemColors.Window
    Me.VRefLst.Cursor = System.Windows.Forms.Cursors.Default
    Me.VRefLst.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.VRefLst.ForeColor = System.Drawing.Color.Blue
    Me.VRefLst.IntegralHeight = False
    Me.VRefLst.ItemHeight = 14
    Me.VRefLst.Location = New System.Drawing.Point(8, 289)
    Me.VRefLst.Name = "VRefLst"
    Me.VRefLst.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.VRefLst.Size = New System.Drawing.Size(589, 223)
    Me.VRefLst.TabIndex = 13
    '
    'cmdGet
    '
    Me.cmdGet.BackColor = System.Drawing.SystemColors.Control
    Me.cmdGet.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdGet.DockingControl = Nothing
    Me.PermissionProvider.SetEntity(Me.cmdGet, OPUS.Main.Entity.UT001_SREN)
    Me.cmdGet.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdGet.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdGet.Location = New System.Drawing.Point(432, 22)
    Me.cmdGet.Name = "cmdGet"
    Me.PermissionProvider.SetPermission(Me.cmdGet, OPUS.Main.Permission.VIEW)
    Me.cmdGet.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdGet.Size = New System.Drawing.Size(105, 21)
    Me.cmdGet.TabIndex = 1
    Me.cmdGet.Text = "Hent trygdekontor..."
    Me.cmdGet.UseVisualStyleBackColor = False
    Me.cmdGet.Visible = False
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label1.Location = New System.Drawing.Point(8, 96)
    Me.Label1.Name = "Label1"
    Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label1.Size = New System.Drawing.Size(147, 14)
    Me.Label1.TabIndex = 10
    Me.Label1.Text = "Tilgjengelige refusjonstakster"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label3.Location = New System.Drawing.Point(8, 280)
    Me.Label3.Name = "Label3"
    Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label3.Size = New System.Drawing.Size(120, 14)
    Me.Label3.TabIndex = 12
    Me.Label3.Text = "Valgte refusjonstakster"
    '
    'Label12
    '
    Me.Label12.AutoSize = True
    Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label12.Location = New System.Drawing.Point(538, 96)
    Me.Label12.Name = "Label12"
    Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label12.Size = New System.Drawing.Size(24, 14)
    Me.Label12.TabIndex = 16
    Me.Label12.Text = "Ref"
    '
    'Label11
    '
    Me.Label11.AutoSize = True
    Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label11.Location = New System.Drawing.Point(490, 96)
    Me.Label11.Name = "Label11"
    Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label11.Size = New System.Drawing.Size(26, 14)
    Me.Label11.TabIndex = 14
    Me.Label11.Text = "Hon"
    '
    'Label10
    '
    Me.Label10.AutoSize = True
    Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label10.Location = New System.Drawing.Point(538, 380)
    Me.Label10.Name = "Label10"
    Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label10.Size = New System.Drawing.Size(24, 14)
    Me.Label10.TabIndex = 17
    Me.Label10.Text = "Ref"
    Me.Label10.Visible = False
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label6.Location = New System.Drawing.Point(490, 380)
    Me.Label6.Name = "Label6"
    Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label6.Size = New System.Drawing.Size(26, 14)
    Me.Label6.TabIndex = 15
    Me.Label6.Text = "Hon"
    Me.Label6.Visible = False
    '
    'lnavn
    '
    Me.lnavn.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lnavn.Cursor = System.Windows.Forms.Cursors.Default
    Me.lnavn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lnavn.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lnavn.Location = New System.Drawing.Point(147, 22)
    Me.lnavn.Name = "lnavn"
    Me.lnavn.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lnavn.Size = New System.Drawing.Size(284, 19)
    Me.lnavn.TabIndex = 0
    Me.lnavn.Visible = False
    '
    'lPoststed
    '
    Me.lPoststed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lPoststed.Cursor = System.Windows.Forms.Cursors.Default
    Me.lPoststed.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lPoststed.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lPoststed.Location = New System.Drawing.Point(191, 82)
    Me.lPoststed.Name = "lPoststed"
    Me.lPoststed.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lPoststed.Size = New System.Drawing.Size(240, 19)
    Me.lPoststed.TabIndex = 5
    Me.lPoststed.Visible = False
    '
    'lPostnr
    '
    Me.lPostnr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lPostnr.Cursor = System.Windows.Forms.Cursors.Default
    Me.lPostnr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lPostnr.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lPostnr.Location = New System.Drawing.Point(147, 82)
    Me.lPostnr.Name = "lPostnr"
    Me.lPostnr.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lPostnr.Size = New System.Drawing.Size(43, 19)
    Me.lPostnr.TabIndex = 4
    Me.lPostnr.Visible = False
    '
    'lAdr1
    '
    Me.lAdr1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lAdr1.Cursor = System.Windows.Forms.Cursors.Default
    Me.lAdr1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lAdr1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lAdr1.Location = New System.Drawing.Point(147, 42)
    Me.lAdr1.Name = "lAdr1"
    Me.lAdr1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lAdr1.Size = New System.Drawing.Size(284, 19)
    Me.lAdr1.TabIndex = 2
    Me.lAdr1.Visible = False
    '
    '_Label9_0
    '
    Me._Label9_0.AutoSize = True
    Me._Label9_0.Cursor = System.Windows.Forms.Cursors.Default
    Me._Label9_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._Label9_0.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label9.SetIndex(Me._Label9_0, CType(0, Short))
    Me._Label9_0.Location = New System.Drawing.Point(100, 86)
    Me._Label9_0.Name = "_Label9_0"
    Me._Label9_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._Label9_0.Size = New System.Drawing.Size(49, 14)
    Me._Label9_0.TabIndex = 59
    Me._Label9_0.Text = "Poststed"
    Me._Label9_0.TextAlign = System.Drawing.ContentAlignment.TopRight
    Me._Label9_0.Visible = False
    '
    '_Label8_0
    '
    Me._Label8_0.AutoSize = True
    Me._Label8_0.Cursor = System.Windows.Forms.Cursors.Default
    Me._Label8_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._Label8_0.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label8.SetIndex(Me._Label8_0, CType(0, Short))
    Me._Label8_0.Location = New System.Drawing.Point(94, 66)
    Me._Label8_0.Name = "_Label8_0"
    Me._Label8_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._Label8_0.Size = New System.Drawing.Size(58, 14)
    Me._Label8_0.TabIndex = 58
    Me._Label8_0.Text = "Adresse 2"
    Me._Label8_0.TextAlign = System.Drawing.ContentAlignment.TopRight
    Me._Label8_0.Visible = False
    '
    '_Label7_0
    '
    Me._Label7_0.AutoSize = True
    Me._Label7_0.Cursor = System.Windows.Forms.Cursors.Default
    Me._Label7_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._Label7_0.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label7.SetIndex(Me._Label7_0, CType(0, Short))
    Me._Label7_0.Location = New System.Drawing.Point(96, 46)
    Me._Label7_0.Name = "_Label7_0"
    Me._Label7_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._Label7_0.Size = New System.Drawing.Size(58, 14)
    Me._Label7_0.TabIndex = 57
    Me._Label7_0.Text = "Adresse 1"
    Me._Label7_0.TextAlign = System.Drawing.ContentAlignment.TopRight
    Me._Label7_0.Visible = False
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label2.Location = New System.Drawing.Point(8, 176)
    Me.Label2.Name = "Label2"
    Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label2.Size = New System.Drawing.Size(89, 14)
    Me.Label2.TabIndex = 8
    Me.Label2.Text = "Valgte diagnoser"
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label5.Location = New System.Drawing.Point(8, 124)
    Me.Label5.Name = "Label5"
    Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label5.Size = New System.Drawing.Size(111, 14)
    Me.Label5.TabIndex = 6
    Me.Label5.Text = "Pasientens diagnoser"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label4.Location = New System.Drawing.Point(97, 24)
    Me.Label4.Name = "Label4"
    Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label4.Size = New System.Drawing.Size(57, 14)
    Me.Label4.TabIndex = 56
    Me.Label4.Text = "Sendes til:"
    Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
    Me.Label4.Visible = False
    '
    'lAdr2
    '
    Me.lAdr2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lAdr2.Cursor = System.Windows.Forms.Cursors.Default
    Me.lAdr2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lAdr2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lAdr2.Location = New System.Drawing.Point(147, 62)
    Me.lAdr2.Name = "lAdr2"
    Me.lAdr2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lAdr2.Size = New System.Drawing.Size(284, 19)
    Me.lAdr2.TabIndex = 3
    Me.lAdr2.Visible = False
    '
    'OKPB
    '
    Me.OKPB.BackColor = System.Drawing.Color.Transparent
    Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
    Me.OKPB.DockingControl = Nothing
    Me.PermissionProvider.SetEntity(Me.OKPB, OPUS.Main.Entity.UT001_SREN)
    Me.OKPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
    Me.OKPB.Image = CType(resources.GetObject("OKPB.Image"), System.Drawing.Image)
    Me.OKPB.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.MiddleLeft
    Me.OKPB.Location = New System.Drawing.Point(492, 520)
    Me.OKPB.Name = "OKPB"
    Me.PermissionProvider.SetPermission(Me.OKPB, OPUS.Main.Permission.VIEW)
    Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.OKPB.Size = New System.Drawing.Size(24, 23)
    Me.OKPB.TabIndex = 19
    Me.OKPB.UseVisualStyleBackColor = False
    '
    'frmTrygdRef
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.CancelButton = Me.AvbrytPB
    Me.ClientSize = New System.Drawing.Size(610, 553)
    Me.Controls.Add(Me.OKPB)
    Me.Controls.Add(Me.Frame1)
    Me.Controls.Add(Me.Frame3)
    Me.Controls.Add(Me.Frame4)
    Me.Controls.Add(Me.Frame5)
    Me.Controls.Add(Me.Frame2)
    Me.Controls.Add(Me.RefLst)
    Me.Controls.Add(Me.DiagLst)
    Me.Controls.Add(Me.VDiagLst)
    Me.Controls.Add(Me.NestePB)
    Me.Controls.Add(Me.AvbrytPB)
    Me.Controls.Add(Me.VRefLst)
    Me.Controls.Add(Me.cmdGet)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.Label12)
    Me.Controls.Add(Me.Label11)
    Me.Controls.Add(Me.Label10)
    Me.Controls.Add(Me.Label6)
    Me.Controls.Add(Me._Label9_0)
    Me.Controls.Add(Me._Label8_0)
    Me.Controls.Add(Me._Label7_0)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.lnavn)
    Me.Controls.Add(Me.lPoststed)
    Me.Controls.Add(Me.lPostnr)
    Me.Controls.Add(Me.lAdr1)
    Me.Controls.Add(Me.lAdr2)
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ForeColor = System.Drawing.SystemColors.WindowText
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Location = New System.Drawing.Point(48, 45)
    Me.Name = "frmTrygdRef"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Refusjonsskjema til trygdekontor"
    CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Frame5.ResumeLayout(False)
    CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Frame4.ResumeLayout(False)
    Me.Frame4.PerformLayout()
    Me.Frame3.ResumeLayout(False)
    Me.Frame3.PerformLayout()
    Me.Frame2.ResumeLayout(False)
    Me.Frame2.PerformLayout()
    Me.Frame1.ResumeLayout(False)
    Me.Frame1.PerformLayout()
    CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
