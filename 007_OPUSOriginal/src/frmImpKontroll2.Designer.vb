<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImpKontroll2
#Region "Windows Form Designer generated code "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImpKontroll2))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.pbHoppOver = New OPUS.UI.General.OpusButton
		Me.OppdatPB = New OPUS.UI.General.OpusButton
		Me.NyregPB = New OPUS.UI.General.OpusButton
		Me.Frame2 = New OPUS.UI.General.OpusGroupBox
		Me.List1 = New OPUS.UI.General.OpusListBox
		Me.Frame3 = New OPUS.UI.General.OpusGroupBox
		Me.PostNrT_1 = New OPUS.UI.General.OpusTextBox
		Me.Adr1T_1 = New OPUS.UI.General.OpusTextBox
		Me.PersNrT_1 = New OPUS.UI.General.OpusTextBox
		Me.FDtoT_1 = New OPUS.UI.General.OpusTextBox
		Me.SkKretsT_1 = New OPUS.UI.General.OpusTextBox
		Me.ForesattT_1 = New OPUS.UI.General.OpusTextBox
		Me.Label12_1 = New OPUS.UI.General.OpusLabel
		Me.Label11_1 = New OPUS.UI.General.OpusLabel
		Me.Label10_1 = New OPUS.UI.General.OpusLabel
		Me.Label9_1 = New OPUS.UI.General.OpusLabel
		Me.Label14_1 = New OPUS.UI.General.OpusLabel
		Me.Label15_1 = New OPUS.UI.General.OpusLabel
		Me.Frame1 = New OPUS.UI.General.OpusGroupBox
		Me.ENavnT_0 = New OPUS.UI.General.OpusTextBox
		Me.FNavnT_0 = New OPUS.UI.General.OpusTextBox
		Me.FDtoT_0 = New OPUS.UI.General.OpusTextBox
		Me.PersNrT_0 = New OPUS.UI.General.OpusTextBox
		Me.Adr1T_0 = New OPUS.UI.General.OpusTextBox
		Me.PostNrT_0 = New OPUS.UI.General.OpusTextBox
		Me.SkKretsT_0 = New OPUS.UI.General.OpusTextBox
		Me.ForesattT_0 = New OPUS.UI.General.OpusTextBox
		Me.Label1_0 = New OPUS.UI.General.OpusLabel
		Me.Label2_0 = New OPUS.UI.General.OpusLabel
		Me.Label9_0 = New OPUS.UI.General.OpusLabel
		Me.Label10_0 = New OPUS.UI.General.OpusLabel
		Me.Label11_0 = New OPUS.UI.General.OpusLabel
		Me.Label12_0 = New OPUS.UI.General.OpusLabel
		Me.Label14_0 = New OPUS.UI.General.OpusLabel
		Me.Label15_0 = New OPUS.UI.General.OpusLabel
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame2.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		'
		'pbHoppOver
		'
		Me.pbHoppOver.BackColor = System.Drawing.Color.Transparent
		Me.pbHoppOver.Cursor = System.Windows.Forms.Cursors.Default
		Me.pbHoppOver.DockingControl = Nothing
		Me.PermissionProvider.SetEntity(Me.pbHoppOver, CType(0, OPUS.Main.Entity))
		Me.pbHoppOver.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pbHoppOver.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pbHoppOver.Location = New System.Drawing.Point(26, 264)
		Me.pbHoppOver.Name = "pbHoppOver"
		Me.PermissionProvider.SetPermission(Me.pbHoppOver, CType(0, OPUS.Main.Permission))
		Me.pbHoppOver.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pbHoppOver.Size = New System.Drawing.Size(417, 23)
		Me.pbHoppOver.TabIndex = 3
		Me.pbHoppOver.Text = "Hopp over: Nytt kort skal hverken nyregistreres eller endre eksisterende kort"
		Me.pbHoppOver.UseVisualStyleBackColor = False
		'
		'OppdatPB
		'
		Me.OppdatPB.BackColor = System.Drawing.Color.Transparent
		Me.OppdatPB.Cursor = System.Windows.Forms.Cursors.Default
		Me.OppdatPB.DockingControl = Nothing
		Me.PermissionProvider.SetEntity(Me.OppdatPB, CType(0, OPUS.Main.Entity))
		Me.OppdatPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OppdatPB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OppdatPB.Location = New System.Drawing.Point(26, 240)
		Me.OppdatPB.Name = "OppdatPB"
		Me.PermissionProvider.SetPermission(Me.OppdatPB, CType(0, OPUS.Main.Permission))
		Me.OppdatPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OppdatPB.Size = New System.Drawing.Size(417, 23)
		Me.OppdatPB.TabIndex = 2
		Me.OppdatPB.Text = "Utfør endringer: Nytt kort svarer til eksisterende kort valgt i liste"
		Me.OppdatPB.UseVisualStyleBackColor = False
		'
		'NyregPB
		'
		Me.NyregPB.BackColor = System.Drawing.Color.Transparent
		Me.NyregPB.Cursor = System.Windows.Forms.Cursors.Default
		Me.NyregPB.DockingControl = Nothing
		Me.PermissionProvider.SetEntity(Me.NyregPB, CType(0, OPUS.Main.Entity))
		Me.NyregPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.NyregPB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.NyregPB.Location = New System.Drawing.Point(26, 216)
		Me.NyregPB.Name = "NyregPB"
		Me.PermissionProvider.SetPermission(Me.NyregPB, CType(0, OPUS.Main.Permission))
		Me.NyregPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.NyregPB.Size = New System.Drawing.Size(417, 23)
		Me.NyregPB.TabIndex = 1
		Me.NyregPB.Text = "Nyregistrer: Kortet er faktisk ikke likt eksisterende kort, og skal inn som eget ko" & _
			"rt"
		Me.NyregPB.UseVisualStyleBackColor = False
		'
		'Frame2
		'
		Me.Frame2.Controls.Add(Me.List1)
		Me.Frame2.Controls.Add(Me.Frame3)
		Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(230, 2)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(233, 207)
		Me.Frame2.TabIndex = 17
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Eksisterende kort (som ligner nytt kort)"
		'
		'List1
		'
		Me.List1.BackColor = System.Drawing.SystemColors.Window
		Me.List1.Cursor = System.Windows.Forms.Cursors.Default
		Me.List1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.List1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.List1.ItemHeight = 14
		Me.List1.Location = New System.Drawing.Point(8, 18)
		Me.List1.Name = "List1"
		Me.List1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.List1.Size = New System.Drawing.Size(217, 46)
		Me.List1.TabIndex = 0
		'
		'Frame3
		'
		Me.Frame3.Controls.Add(Me.PostNrT_1)
		Me.Frame3.Controls.Add(Me.Adr1T_1)
		Me.Frame3.Controls.Add(Me.PersNrT_1)
		Me.Frame3.Controls.Add(Me.FDtoT_1)
		Me.Frame3.Controls.Add(Me.SkKretsT_1)
		Me.Frame3.Controls.Add(Me.ForesattT_1)
		Me.Frame3.Controls.Add(Me.Label12_1)
		Me.Frame3.Controls.Add(Me.Label11_1)
		Me.Frame3.Controls.Add(Me.Label10_1)
		Me.Frame3.Controls.Add(Me.Label9_1)
		Me.Frame3.Controls.Add(Me.Label14_1)
		Me.Frame3.Controls.Add(Me.Label15_1)
		Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(8, 64)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(219, 139)
		Me.Frame3.TabIndex = 18
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "Detaljer for valg i liste"
		'
		'PostNrT_1
		'
		Me.PostNrT_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.PostNrT_1, True)
		Me.PostNrT_1.BackColor = System.Drawing.SystemColors.Window
		Me.PostNrT_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.PostNrT_1.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.PostNrT_1, OPUS.UI.General.FieldType.Tekst)
		Me.PostNrT_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PostNrT_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PostNrT_1.Location = New System.Drawing.Point(59, 76)
		Me.PostNrT_1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.PostNrT_1, 0)
		Me.ErrorProvider.SetMinSize(Me.PostNrT_1, 0)
		Me.PostNrT_1.Name = "PostNrT_1"
		Me.PostNrT_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PostNrT_1.Size = New System.Drawing.Size(154, 19)
		Me.PostNrT_1.TabIndex = 24
		'
		'Adr1T_1
		'
		Me.Adr1T_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.Adr1T_1, True)
		Me.Adr1T_1.BackColor = System.Drawing.SystemColors.Window
		Me.Adr1T_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Adr1T_1.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.Adr1T_1, OPUS.UI.General.FieldType.Tekst)
		Me.Adr1T_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Adr1T_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Adr1T_1.Location = New System.Drawing.Point(59, 56)
		Me.Adr1T_1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.Adr1T_1, 0)
		Me.ErrorProvider.SetMinSize(Me.Adr1T_1, 0)
		Me.Adr1T_1.Name = "Adr1T_1"
		Me.Adr1T_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Adr1T_1.Size = New System.Drawing.Size(154, 19)
		Me.Adr1T_1.TabIndex = 23
		'
		'PersNrT_1
		'
		Me.PersNrT_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.PersNrT_1, True)
		Me.PersNrT_1.BackColor = System.Drawing.SystemColors.Window
		Me.PersNrT_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.PersNrT_1.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.PersNrT_1, OPUS.UI.General.FieldType.Tekst)
		Me.PersNrT_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PersNrT_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PersNrT_1.Location = New System.Drawing.Point(59, 36)
		Me.PersNrT_1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.PersNrT_1, 0)
		Me.ErrorProvider.SetMinSize(Me.PersNrT_1, 0)
		Me.PersNrT_1.Name = "PersNrT_1"
		Me.PersNrT_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PersNrT_1.Size = New System.Drawing.Size(154, 19)
		Me.PersNrT_1.TabIndex = 22
		'
		'FDtoT_1
		'
		Me.FDtoT_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.FDtoT_1, True)
		Me.FDtoT_1.BackColor = System.Drawing.SystemColors.Window
		Me.FDtoT_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.FDtoT_1.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.FDtoT_1, OPUS.UI.General.FieldType.Tekst)
		Me.FDtoT_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FDtoT_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FDtoT_1.Location = New System.Drawing.Point(59, 16)
		Me.FDtoT_1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.FDtoT_1, 0)
		Me.ErrorProvider.SetMinSize(Me.FDtoT_1, 0)
		Me.FDtoT_1.Name = "FDtoT_1"
		Me.FDtoT_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FDtoT_1.Size = New System.Drawing.Size(154, 19)
		Me.FDtoT_1.TabIndex = 21
		'
		'SkKretsT_1
		'
		Me.SkKretsT_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.SkKretsT_1, True)
		Me.SkKretsT_1.BackColor = System.Drawing.SystemColors.Window
		Me.SkKretsT_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.SkKretsT_1.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.SkKretsT_1, OPUS.UI.General.FieldType.Tekst)
		Me.SkKretsT_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SkKretsT_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SkKretsT_1.Location = New System.Drawing.Point(59, 96)
		Me.SkKretsT_1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.SkKretsT_1, 0)
		Me.ErrorProvider.SetMinSize(Me.SkKretsT_1, 0)
		Me.SkKretsT_1.Name = "SkKretsT_1"
		Me.SkKretsT_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SkKretsT_1.Size = New System.Drawing.Size(154, 19)
		Me.SkKretsT_1.TabIndex = 20
		'
		'ForesattT_1
		'
		Me.ForesattT_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.ForesattT_1, True)
		Me.ForesattT_1.BackColor = System.Drawing.SystemColors.Window
		Me.ForesattT_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ForesattT_1.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.ForesattT_1, OPUS.UI.General.FieldType.Tekst)
		Me.ForesattT_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ForesattT_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ForesattT_1.Location = New System.Drawing.Point(59, 116)
		Me.ForesattT_1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.ForesattT_1, 0)
		Me.ErrorProvider.SetMinSize(Me.ForesattT_1, 0)
		Me.ForesattT_1.Name = "ForesattT_1"
		Me.ForesattT_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ForesattT_1.Size = New System.Drawing.Size(154, 19)
		Me.ForesattT_1.TabIndex = 19
		'
		'Label12_1
		'
		Me.Label12_1.AutoSize = True
		Me.Label12_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label12_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12_1.Location = New System.Drawing.Point(19, 79)
		Me.Label12_1.Name = "Label12_1"
		Me.Label12_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label12_1.Size = New System.Drawing.Size(38, 14)
		Me.Label12_1.TabIndex = 30
		Me.Label12_1.Text = "Postnr"
		Me.Label12_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label11_1
		'
		Me.Label11_1.AutoSize = True
		Me.Label11_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label11_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11_1.Location = New System.Drawing.Point(26, 59)
		Me.Label11_1.Name = "Label11_1"
		Me.Label11_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11_1.Size = New System.Drawing.Size(31, 14)
		Me.Label11_1.TabIndex = 29
		Me.Label11_1.Text = "Adr1"
		Me.Label11_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label10_1
		'
		Me.Label10_1.AutoSize = True
		Me.Label10_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10_1.Location = New System.Drawing.Point(12, 39)
		Me.Label10_1.Name = "Label10_1"
		Me.Label10_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10_1.Size = New System.Drawing.Size(45, 14)
		Me.Label10_1.TabIndex = 28
		Me.Label10_1.Text = "Pers.nr."
		Me.Label10_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label9_1
		'
		Me.Label9_1.AutoSize = True
		Me.Label9_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9_1.Location = New System.Drawing.Point(20, 19)
		Me.Label9_1.Name = "Label9_1"
		Me.Label9_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9_1.Size = New System.Drawing.Size(37, 14)
		Me.Label9_1.TabIndex = 27
		Me.Label9_1.Text = "F.dato"
		Me.Label9_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label14_1
		'
		Me.Label14_1.AutoSize = True
		Me.Label14_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label14_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14_1.Location = New System.Drawing.Point(0, 99)
		Me.Label14_1.Name = "Label14_1"
		Me.Label14_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14_1.Size = New System.Drawing.Size(57, 14)
		Me.Label14_1.TabIndex = 26
		Me.Label14_1.Text = "Skolekrets"
		Me.Label14_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label15_1
		'
		Me.Label15_1.AutoSize = True
		Me.Label15_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label15_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label15_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label15_1.Location = New System.Drawing.Point(10, 119)
		Me.Label15_1.Name = "Label15_1"
		Me.Label15_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label15_1.Size = New System.Drawing.Size(47, 14)
		Me.Label15_1.TabIndex = 25
		Me.Label15_1.Text = "Foresatt"
		Me.Label15_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Frame1
		'
		Me.Frame1.Controls.Add(Me.ENavnT_0)
		Me.Frame1.Controls.Add(Me.FNavnT_0)
		Me.Frame1.Controls.Add(Me.FDtoT_0)
		Me.Frame1.Controls.Add(Me.PersNrT_0)
		Me.Frame1.Controls.Add(Me.Adr1T_0)
		Me.Frame1.Controls.Add(Me.PostNrT_0)
		Me.Frame1.Controls.Add(Me.SkKretsT_0)
		Me.Frame1.Controls.Add(Me.ForesattT_0)
		Me.Frame1.Controls.Add(Me.Label1_0)
		Me.Frame1.Controls.Add(Me.Label2_0)
		Me.Frame1.Controls.Add(Me.Label9_0)
		Me.Frame1.Controls.Add(Me.Label10_0)
		Me.Frame1.Controls.Add(Me.Label11_0)
		Me.Frame1.Controls.Add(Me.Label12_0)
		Me.Frame1.Controls.Add(Me.Label14_0)
		Me.Frame1.Controls.Add(Me.Label15_0)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(2, 2)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(221, 207)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Nytt kort (som forsøkes hentet inn)"
		'
		'ENavnT_0
		'
		Me.ENavnT_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.ENavnT_0, True)
		Me.ENavnT_0.BackColor = System.Drawing.SystemColors.Window
		Me.ENavnT_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ENavnT_0.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.ENavnT_0, OPUS.UI.General.FieldType.Tekst)
		Me.ENavnT_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ENavnT_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ENavnT_0.Location = New System.Drawing.Point(59, 20)
		Me.ENavnT_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.ENavnT_0, 0)
		Me.ErrorProvider.SetMinSize(Me.ENavnT_0, 0)
		Me.ENavnT_0.Name = "ENavnT_0"
		Me.ENavnT_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ENavnT_0.Size = New System.Drawing.Size(154, 19)
		Me.ENavnT_0.TabIndex = 8
		'
		'FNavnT_0
		'
		Me.FNavnT_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.FNavnT_0, True)
		Me.FNavnT_0.BackColor = System.Drawing.SystemColors.Window
		Me.FNavnT_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.FNavnT_0.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.FNavnT_0, OPUS.UI.General.FieldType.Tekst)
		Me.FNavnT_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FNavnT_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FNavnT_0.Location = New System.Drawing.Point(59, 40)
		Me.FNavnT_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.FNavnT_0, 0)
		Me.ErrorProvider.SetMinSize(Me.FNavnT_0, 0)
		Me.FNavnT_0.Name = "FNavnT_0"
		Me.FNavnT_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FNavnT_0.Size = New System.Drawing.Size(154, 19)
		Me.FNavnT_0.TabIndex = 7
		'
		'FDtoT_0
		'
		Me.FDtoT_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.FDtoT_0, True)
		Me.FDtoT_0.BackColor = System.Drawing.SystemColors.Window
		Me.FDtoT_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.FDtoT_0.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.FDtoT_0, OPUS.UI.General.FieldType.Tekst)
		Me.FDtoT_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FDtoT_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FDtoT_0.Location = New System.Drawing.Point(59, 80)
		Me.FDtoT_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.FDtoT_0, 0)
		Me.ErrorProvider.SetMinSize(Me.FDtoT_0, 0)
		Me.FDtoT_0.Name = "FDtoT_0"
		Me.FDtoT_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FDtoT_0.Size = New System.Drawing.Size(154, 19)
		Me.FDtoT_0.TabIndex = 6
		'
		'PersNrT_0
		'
		Me.PersNrT_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.PersNrT_0, True)
		Me.PersNrT_0.BackColor = System.Drawing.SystemColors.Window
		Me.PersNrT_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.PersNrT_0.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.PersNrT_0, OPUS.UI.General.FieldType.Tekst)
		Me.PersNrT_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PersNrT_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PersNrT_0.Location = New System.Drawing.Point(59, 100)
		Me.PersNrT_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.PersNrT_0, 0)
		Me.ErrorProvider.SetMinSize(Me.PersNrT_0, 0)
		Me.PersNrT_0.Name = "PersNrT_0"
		Me.PersNrT_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PersNrT_0.Size = New System.Drawing.Size(154, 19)
		Me.PersNrT_0.TabIndex = 5
		'
		'Adr1T_0
		'
		Me.Adr1T_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.Adr1T_0, True)
		Me.Adr1T_0.BackColor = System.Drawing.SystemColors.Window
		Me.Adr1T_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Adr1T_0.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.Adr1T_0, OPUS.UI.General.FieldType.Tekst)
		Me.Adr1T_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Adr1T_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Adr1T_0.Location = New System.Drawing.Point(59, 120)
		Me.Adr1T_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.Adr1T_0, 0)
		Me.ErrorProvider.SetMinSize(Me.Adr1T_0, 0)
		Me.Adr1T_0.Name = "Adr1T_0"
		Me.Adr1T_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Adr1T_0.Size = New System.Drawing.Size(154, 19)
		Me.Adr1T_0.TabIndex = 4
		'
		'PostNrT_0
		'
		Me.PostNrT_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.PostNrT_0, True)
		Me.PostNrT_0.BackColor = System.Drawing.SystemColors.Window
		Me.PostNrT_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.PostNrT_0.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.PostNrT_0, OPUS.UI.General.FieldType.Tekst)
		Me.PostNrT_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PostNrT_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PostNrT_0.Location = New System.Drawing.Point(59, 140)
		Me.PostNrT_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.PostNrT_0, 0)
		Me.ErrorProvider.SetMinSize(Me.PostNrT_0, 0)
		Me.PostNrT_0.Name = "PostNrT_0"
		Me.PostNrT_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PostNrT_0.Size = New System.Drawing.Size(154, 19)
		Me.PostNrT_0.TabIndex = 3
		'
		'SkKretsT_0
		'
		Me.SkKretsT_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.SkKretsT_0, True)
		Me.SkKretsT_0.BackColor = System.Drawing.SystemColors.Window
		Me.SkKretsT_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.SkKretsT_0.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.SkKretsT_0, OPUS.UI.General.FieldType.Tekst)
		Me.SkKretsT_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SkKretsT_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SkKretsT_0.Location = New System.Drawing.Point(59, 160)
		Me.SkKretsT_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.SkKretsT_0, 0)
		Me.ErrorProvider.SetMinSize(Me.SkKretsT_0, 0)
		Me.SkKretsT_0.Name = "SkKretsT_0"
		Me.SkKretsT_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SkKretsT_0.Size = New System.Drawing.Size(154, 19)
		Me.SkKretsT_0.TabIndex = 2
		'
		'ForesattT_0
		'
		Me.ForesattT_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.ForesattT_0, True)
		Me.ForesattT_0.BackColor = System.Drawing.SystemColors.Window
		Me.ForesattT_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ForesattT_0.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.ForesattT_0, OPUS.UI.General.FieldType.Tekst)
		Me.ForesattT_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ForesattT_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ForesattT_0.Location = New System.Drawing.Point(59, 180)
		Me.ForesattT_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.ForesattT_0, 0)
		Me.ErrorProvider.SetMinSize(Me.ForesattT_0, 0)
		Me.ForesattT_0.Name = "ForesattT_0"
		Me.ForesattT_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ForesattT_0.Size = New System.Drawing.Size(154, 19)
		Me.ForesattT_0.TabIndex = 1
		'
		'Label1_0
		'
		Me.Label1_0.AutoSize = True
		Me.Label1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1_0.Location = New System.Drawing.Point(5, 23)
		Me.Label1_0.Name = "Label1_0"
		Me.Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1_0.Size = New System.Drawing.Size(53, 14)
		Me.Label1_0.TabIndex = 16
		Me.Label1_0.Text = "Etternavn"
		Me.Label1_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label2_0
		'
		Me.Label2_0.AutoSize = True
		Me.Label2_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2_0.Location = New System.Drawing.Point(11, 43)
		Me.Label2_0.Name = "Label2_0"
		Me.Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2_0.Size = New System.Drawing.Size(47, 14)
		Me.Label2_0.TabIndex = 15
		Me.Label2_0.Text = "Fornavn"
		Me.Label2_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label9_0
		'
		Me.Label9_0.AutoSize = True
		Me.Label9_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9_0.Location = New System.Drawing.Point(21, 83)
		Me.Label9_0.Name = "Label9_0"
		Me.Label9_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9_0.Size = New System.Drawing.Size(37, 14)
		Me.Label9_0.TabIndex = 14
		Me.Label9_0.Text = "F.dato"
		Me.Label9_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label10_0
		'
		Me.Label10_0.AutoSize = True
		Me.Label10_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10_0.Location = New System.Drawing.Point(13, 103)
		Me.Label10_0.Name = "Label10_0"
		Me.Label10_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10_0.Size = New System.Drawing.Size(45, 14)
		Me.Label10_0.TabIndex = 13
		Me.Label10_0.Text = "Pers.nr."
		Me.Label10_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label11_0
		'
		Me.Label11_0.AutoSize = True
		Me.Label11_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label11_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11_0.Location = New System.Drawing.Point(27, 123)
		Me.Label11_0.Name = "Label11_0"
		Me.Label11_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11_0.Size = New System.Drawing.Size(31, 14)
		Me.Label11_0.TabIndex = 12
		Me.Label11_0.Text = "Adr1"
		Me.Label11_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label12_0
		'
		Me.Label12_0.AutoSize = True
		Me.Label12_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label12_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12_0.Location = New System.Drawing.Point(20, 143)
		Me.Label12_0.Name = "Label12_0"
		Me.Label12_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label12_0.Size = New System.Drawing.Size(38, 14)
		Me.Label12_0.TabIndex = 11
		Me.Label12_0.Text = "Postnr"
		Me.Label12_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label14_0
		'
		Me.Label14_0.AutoSize = True
		Me.Label14_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label14_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14_0.Location = New System.Drawing.Point(1, 163)
		Me.Label14_0.Name = "Label14_0"
		Me.Label14_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14_0.Size = New System.Drawing.Size(57, 14)
		Me.Label14_0.TabIndex = 10
		Me.Label14_0.Text = "Skolekrets"
		Me.Label14_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label15_0
		'
		Me.Label15_0.AutoSize = True
		Me.Label15_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label15_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label15_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label15_0.Location = New System.Drawing.Point(11, 183)
		Me.Label15_0.Name = "Label15_0"
		Me.Label15_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label15_0.Size = New System.Drawing.Size(47, 14)
		Me.Label15_0.TabIndex = 9
		Me.Label15_0.Text = "Foresatt"
		Me.Label15_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'frmImpKontroll2
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(468, 298)
		Me.Controls.Add(Me.pbHoppOver)
		Me.Controls.Add(Me.OppdatPB)
		Me.Controls.Add(Me.NyregPB)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(425, 188)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmImpKontroll2"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Kontroller manuelt"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame2.ResumeLayout(False)
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents pbHoppOver As OPUS.UI.General.OpusButton
	Public WithEvents OppdatPB As OPUS.UI.General.OpusButton
	Public WithEvents NyregPB As OPUS.UI.General.OpusButton
	Public WithEvents List1 As OPUS.UI.General.OpusListBox
	Public WithEvents Frame3 As OPUS.UI.General.OpusGroupBox
	Public WithEvents Frame2 As OPUS.UI.General.OpusGroupBox
	Public WithEvents Frame1 As OPUS.UI.General.OpusGroupBox
	Public WithEvents PostNrT_1 As OPUS.UI.General.OpusTextBox
	Public WithEvents Adr1T_1 As OPUS.UI.General.OpusTextBox
	Public WithEvents PersNrT_1 As OPUS.UI.General.OpusTextBox
	Public WithEvents FDtoT_1 As OPUS.UI.General.OpusTextBox
	Public WithEvents SkKretsT_1 As OPUS.UI.General.OpusTextBox
	Public WithEvents ForesattT_1 As OPUS.UI.General.OpusTextBox
	Public WithEvents Label12_1 As OPUS.UI.General.OpusLabel
	Public WithEvents Label11_1 As OPUS.UI.General.OpusLabel
	Public WithEvents Label10_1 As OPUS.UI.General.OpusLabel
	Public WithEvents Label9_1 As OPUS.UI.General.OpusLabel
	Public WithEvents Label14_1 As OPUS.UI.General.OpusLabel
	Public WithEvents Label15_1 As OPUS.UI.General.OpusLabel
	Public WithEvents ENavnT_0 As OPUS.UI.General.OpusTextBox
	Public WithEvents FNavnT_0 As OPUS.UI.General.OpusTextBox
	Public WithEvents FDtoT_0 As OPUS.UI.General.OpusTextBox
	Public WithEvents PersNrT_0 As OPUS.UI.General.OpusTextBox
	Public WithEvents Adr1T_0 As OPUS.UI.General.OpusTextBox
	Public WithEvents PostNrT_0 As OPUS.UI.General.OpusTextBox
	Public WithEvents SkKretsT_0 As OPUS.UI.General.OpusTextBox
	Public WithEvents ForesattT_0 As OPUS.UI.General.OpusTextBox
	Public WithEvents Label1_0 As OPUS.UI.General.OpusLabel
	Public WithEvents Label2_0 As OPUS.UI.General.OpusLabel
	Public WithEvents Label9_0 As OPUS.UI.General.OpusLabel
	Public WithEvents Label10_0 As OPUS.UI.General.OpusLabel
	Public WithEvents Label11_0 As OPUS.UI.General.OpusLabel
	Public WithEvents Label12_0 As OPUS.UI.General.OpusLabel
	Public WithEvents Label14_0 As OPUS.UI.General.OpusLabel
	Public WithEvents Label15_0 As OPUS.UI.General.OpusLabel
#End Region 
End Class
