<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class RPTRegn
    Inherits OPUS.UI.General.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RPTRegn))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSelect = New OPUS.UI.General.OpusButton
        Me.cmdClose = New OPUS.UI.General.OpusButton
        Me.cmdExcel = New OPUS.UI.General.OpusButton
        Me.cmdPrint = New OPUS.UI.General.OpusButton
        Me.TDBGrid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.Panel1 = New OPUS.UI.General.OpusPanel
        Me.KvittOpt = New OPUS.UI.General.OpusRadioButton
        Me.FaktOpt = New OPUS.UI.General.OpusRadioButton
        Me.cboDato1 = New OPUS.UI.General.OpusDateTimePicker
        Me.cboDato0 = New OPUS.UI.General.OpusDateTimePicker
        Me.Label2 = New OPUS.UI.General.OpusLabel
        Me.Label1 = New OPUS.UI.General.OpusLabel
        Me.btnSettings = New OPUS.UI.General.OpusButton
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSelect
        '
        Me.cmdSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelect.BackColor = System.Drawing.Color.Transparent
        Me.cmdSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelect.DockingControl = Nothing
        Me.cmdSelect.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelect.Location = New System.Drawing.Point(844, 485)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelect.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelect.TabIndex = 8
        Me.cmdSelect.Text = "&Velg"
        Me.cmdSelect.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.DockingControl = Nothing
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(925, 485)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "&Lukk"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdExcel
        '
        Me.cmdExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExcel.BackColor = System.Drawing.Color.Transparent
        Me.cmdExcel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExcel.DockingControl = Nothing
        Me.cmdExcel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExcel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExcel.Image = CType(resources.GetObject("cmdExcel.Image"), System.Drawing.Image)
        Me.cmdExcel.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.MiddleRight
        Me.cmdExcel.Location = New System.Drawing.Point(784, 485)
        Me.cmdExcel.Name = "cmdExcel"
        Me.cmdExcel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExcel.Size = New System.Drawing.Size(24, 23)
        Me.cmdExcel.TabIndex = 6
        Me.cmdExcel.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.DockingControl = Nothing
        Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.MiddleRight
        Me.cmdPrint.Location = New System.Drawing.Point(814, 485)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(24, 23)
        Me.cmdPrint.TabIndex = 7
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'TDBGrid
        '
        Me.TDBGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TDBGrid.GroupByCaption = "Drag a column header here to group by that column"
        Me.TDBGrid.Images.Add(CType(resources.GetObject("TDBGrid.Images"), System.Drawing.Image))
        Me.TDBGrid.Location = New System.Drawing.Point(0, 80)
        Me.TDBGrid.Name = "TDBGrid"
        '
        '
        '
        Me.TDBGrid.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBGrid.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBGrid.PreviewInfo.ZoomFactor = 75
        Me.TDBGrid.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBGrid.Size = New System.Drawing.Size(1000, 393)
        Me.TDBGrid.TabIndex = 4
        Me.TDBGrid.Text = "TDBGrid"
        Me.TDBGrid.PropBag = resources.GetString("TDBGrid.PropBag")
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(61, 485)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(231, 21)
        Me.ProgressBar.TabIndex = 36
        Me.ProgressBar.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.KvittOpt)
        Me.Panel1.Controls.Add(Me.FaktOpt)
        Me.Panel1.Controls.Add(Me.cboDato1)
        Me.Panel1.Controls.Add(Me.cboDato0)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(840, 80)
        Me.Panel1.TabIndex = 37
        '
        'KvittOpt
        '
        Me.KvittOpt.BackColor = System.Drawing.Color.Transparent
        Me.KvittOpt.Checked = True
        Me.KvittOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.KvittOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KvittOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.KvittOpt.Location = New System.Drawing.Point(12, 30)
        Me.KvittOpt.Name = "KvittOpt"
        Me.KvittOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.KvittOpt.Size = New System.Drawing.Size(131, 17)
        Me.KvittOpt.TabIndex = 2
        Me.KvittOpt.TabStop = True
        Me.KvittOpt.Text = "Kvitteringsliste"
        Me.KvittOpt.UseVisualStyleBackColor = False
        '
        'FaktOpt
        '
        Me.FaktOpt.BackColor = System.Drawing.Color.Transparent
        Me.FaktOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.FaktOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FaktOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FaktOpt.Location = New System.Drawing.Point(12, 47)
        Me.FaktOpt.Name = "FaktOpt"
        Me.FaktOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FaktOpt.Size = New System.Drawing.Size(129, 17)
        Me.FaktOpt.TabIndex = 3
        Me.FaktOpt.TabStop = True
        Me.FaktOpt.Text = "Fakturaliste"
        Me.FaktOpt.UseVisualStyleBackColor = False
        '
        'cboDato1
        '
        Me.cboDato1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDato1.Location = New System.Drawing.Point(248, 8)
        Me.cboDato1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDato1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDato1.Name = "cboDato1"
        Me.cboDato1.Size = New System.Drawing.Size(85, 20)
        Me.cboDato1.TabIndex = 1
        '
        'cboDato0
        '
        Me.cboDato0.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDato0.Location = New System.Drawing.Point(80, 8)
        Me.cboDato0.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDato0.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDato0.Name = "cboDato0"
        Me.cboDato0.Size = New System.Drawing.Size(85, 20)
        Me.cboDato0.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(189, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(57, 14)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "t.o.m. dato"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(12, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(60, 14)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "F.o.m. dato"
        '
        'btnSettings
        '
        Me.btnSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSettings.BackColor = System.Drawing.Color.Transparent
        Me.btnSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSettings.BackColor = System.Drawing.Color.Transparent
        Me.btnSettings.DockingControl = Nothing
        Me.btnSettings.Image = My.Resources.Resources.Settings
        Me.btnSettings.Location = New System.Drawing.Point(12, 485)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(23, 23)
        Me.btnSettings.TabIndex = 39
        Me.btnSettings.UseVisualStyleBackColor = False
        '
        'RPTRegn
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(1000, 512)
        Me.Controls.Add(Me.btnSettings)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.cmdExcel)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdSelect)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.TDBGrid)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Location = New System.Drawing.Point(35, 132)
        Me.Name = "RPTRegn"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Liste - kvittering/faktura"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private Shared m_vb6FormDefInstance As RPTRegn
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As RPTRegn
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New RPTRegn()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal value As RPTRegn)
            m_vb6FormDefInstance = Value
        End Set
    End Property
    Public WithEvents cmdSelect As OPUS.UI.General.OpusButton
    Public WithEvents cmdClose As OPUS.UI.General.OpusButton
    Public WithEvents cmdExcel As OPUS.UI.General.OpusButton
    Public WithEvents cmdPrint As OPUS.UI.General.OpusButton
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Panel1 As OPUS.UI.General.OpusPanel
    Public WithEvents cboDato1 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents cboDato0 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents Label2 As OPUS.UI.General.OpusLabel
    Public WithEvents Label1 As OPUS.UI.General.OpusLabel
    Public WithEvents KvittOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents FaktOpt As OPUS.UI.General.OpusRadioButton
    Friend WithEvents btnSettings As OPUS.UI.General.OpusButton
    Friend WithEvents TDBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
End Class
