<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplitSIEView
    Inherits OPUS.UI.General.frmBase

    'Формата пренебрегва Dispose за изчистване на списъка компоненти.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SplitContainerSIE = New System.Windows.Forms.SplitContainer()
        Me.grpFinancialYear1 = New System.Windows.Forms.GroupBox()
        Me.OpusLabel1 = New OPUS.UI.General.OpusLabel()
        Me.dtpYear1End = New OPUS.UI.General.OpusDateTimePicker()
        Me.dtpYear1Start = New OPUS.UI.General.OpusDateTimePicker()
        Me.dgvYear1 = New System.Windows.Forms.DataGridView()
        Me.dsYear1 = New System.Data.DataSet()
        Me.grpFinancialYear2 = New System.Windows.Forms.GroupBox()
        Me.OpusLabel2 = New OPUS.UI.General.OpusLabel()
        Me.dtpYear2End = New OPUS.UI.General.OpusDateTimePicker()
        Me.dtpYear2Start = New OPUS.UI.General.OpusDateTimePicker()
        Me.dgvYear2 = New System.Windows.Forms.DataGridView()
        Me.dsYear2 = New System.Data.DataSet()
        Me.lblInformation = New System.Windows.Forms.Label()
        Me.progressBarLoading = New System.Windows.Forms.ProgressBar()
        Me.lblLoadingBar = New System.Windows.Forms.Label()
        Me.btnClose = New OPUS.UI.General.OpusButton()
        Me.btnGenerate = New OPUS.UI.General.OpusButton()
        Me.dsSIEData = New System.Data.DataSet()
        Me.dgvOriginal = New System.Windows.Forms.DataGridView()
        Me.grpOriginalData = New System.Windows.Forms.GroupBox()
        Me.btnAcceptFiles = New OPUS.UI.General.OpusButton()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerSIE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerSIE.Panel1.SuspendLayout()
        Me.SplitContainerSIE.Panel2.SuspendLayout()
        Me.SplitContainerSIE.SuspendLayout()
        Me.grpFinancialYear1.SuspendLayout()
        CType(Me.dgvYear1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dsYear1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFinancialYear2.SuspendLayout()
        CType(Me.dgvYear2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dsYear2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dsSIEData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvOriginal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOriginalData.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerSIE
        '
        Me.SplitContainerSIE.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainerSIE.Location = New System.Drawing.Point(0, 272)
        Me.SplitContainerSIE.Name = "SplitContainerSIE"
        '
        'SplitContainerSIE.Panel1
        '
        Me.SplitContainerSIE.Panel1.Controls.Add(Me.grpFinancialYear1)
        '
        'SplitContainerSIE.Panel2
        '
        Me.SplitContainerSIE.Panel2.Controls.Add(Me.grpFinancialYear2)
        Me.SplitContainerSIE.Size = New System.Drawing.Size(794, 247)
        Me.SplitContainerSIE.SplitterDistance = 397
        Me.SplitContainerSIE.TabIndex = 0
        '
        'grpFinancialYear1
        '
        Me.grpFinancialYear1.Controls.Add(Me.OpusLabel1)
        Me.grpFinancialYear1.Controls.Add(Me.dtpYear1End)
        Me.grpFinancialYear1.Controls.Add(Me.dtpYear1Start)
        Me.grpFinancialYear1.Controls.Add(Me.dgvYear1)
        Me.grpFinancialYear1.Location = New System.Drawing.Point(12, 3)
        Me.grpFinancialYear1.Name = "grpFinancialYear1"
        Me.grpFinancialYear1.Size = New System.Drawing.Size(382, 235)
        Me.grpFinancialYear1.TabIndex = 0
        Me.grpFinancialYear1.TabStop = False
        Me.grpFinancialYear1.Text = "Year 1"
        '
        'OpusLabel1
        '
        Me.OpusLabel1.AutoSize = True
        Me.OpusLabel1.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel1.BorderWidth = 1
        Me.OpusLabel1.Location = New System.Drawing.Point(117, 25)
        Me.OpusLabel1.Name = "OpusLabel1"
        Me.OpusLabel1.Size = New System.Drawing.Size(10, 13)
        Me.OpusLabel1.TabIndex = 11
        Me.OpusLabel1.Text = "-"
        '
        'dtpYear1End
        '
        Me.dtpYear1End.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.dtpYear1End.Location = New System.Drawing.Point(133, 19)
        Me.dtpYear1End.Name = "dtpYear1End"
        Me.dtpYear1End.Size = New System.Drawing.Size(105, 20)
        Me.dtpYear1End.TabIndex = 10
        '
        'dtpYear1Start
        '
        Me.dtpYear1Start.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.dtpYear1Start.Location = New System.Drawing.Point(6, 19)
        Me.dtpYear1Start.Name = "dtpYear1Start"
        Me.dtpYear1Start.Size = New System.Drawing.Size(104, 20)
        Me.dtpYear1Start.TabIndex = 9
        '
        'dgvYear1
        '
        Me.dgvYear1.AllowUserToAddRows = False
        Me.dgvYear1.AllowUserToDeleteRows = False
        Me.dgvYear1.AutoGenerateColumns = False
        Me.dgvYear1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvYear1.DataSource = Me.dsYear1
        Me.dgvYear1.Location = New System.Drawing.Point(3, 45)
        Me.dgvYear1.Name = "dgvYear1"
        Me.dgvYear1.ReadOnly = True
        Me.dgvYear1.Size = New System.Drawing.Size(376, 184)
        Me.dgvYear1.TabIndex = 0
        '
        'dsYear1
        '
        Me.dsYear1.DataSetName = "Year1SIE"
        '
        'grpFinancialYear2
        '
        Me.grpFinancialYear2.Controls.Add(Me.OpusLabel2)
        Me.grpFinancialYear2.Controls.Add(Me.dtpYear2End)
        Me.grpFinancialYear2.Controls.Add(Me.dtpYear2Start)
        Me.grpFinancialYear2.Controls.Add(Me.dgvYear2)
        Me.grpFinancialYear2.Location = New System.Drawing.Point(1, 3)
        Me.grpFinancialYear2.Name = "grpFinancialYear2"
        Me.grpFinancialYear2.Size = New System.Drawing.Size(380, 235)
        Me.grpFinancialYear2.TabIndex = 1
        Me.grpFinancialYear2.TabStop = False
        Me.grpFinancialYear2.Text = "Year 2"
        '
        'OpusLabel2
        '
        Me.OpusLabel2.AutoSize = True
        Me.OpusLabel2.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel2.BorderWidth = 1
        Me.OpusLabel2.Location = New System.Drawing.Point(116, 24)
        Me.OpusLabel2.Name = "OpusLabel2"
        Me.OpusLabel2.Size = New System.Drawing.Size(10, 13)
        Me.OpusLabel2.TabIndex = 12
        Me.OpusLabel2.Text = "-"
        '
        'dtpYear2End
        '
        Me.dtpYear2End.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.dtpYear2End.Location = New System.Drawing.Point(132, 18)
        Me.dtpYear2End.Name = "dtpYear2End"
        Me.dtpYear2End.Size = New System.Drawing.Size(105, 20)
        Me.dtpYear2End.TabIndex = 11
        '
        'dtpYear2Start
        '
        Me.dtpYear2Start.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.dtpYear2Start.Location = New System.Drawing.Point(6, 19)
        Me.dtpYear2Start.Name = "dtpYear2Start"
        Me.dtpYear2Start.Size = New System.Drawing.Size(104, 20)
        Me.dtpYear2Start.TabIndex = 10
        '
        'dgvYear2
        '
        Me.dgvYear2.AllowUserToAddRows = False
        Me.dgvYear2.AllowUserToDeleteRows = False
        Me.dgvYear2.AutoGenerateColumns = False
        Me.dgvYear2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvYear2.DataSource = Me.dsYear2
        Me.dgvYear2.Location = New System.Drawing.Point(3, 44)
        Me.dgvYear2.Name = "dgvYear2"
        Me.dgvYear2.ReadOnly = True
        Me.dgvYear2.Size = New System.Drawing.Size(374, 185)
        Me.dgvYear2.TabIndex = 0
        '
        'dsYear2
        '
        Me.dsYear2.DataSetName = "Year2SIE"
        '
        'lblInformation
        '
        Me.lblInformation.BackColor = System.Drawing.Color.Transparent
        Me.lblInformation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation.Location = New System.Drawing.Point(9, 9)
        Me.lblInformation.Name = "lblInformation"
        Me.lblInformation.Size = New System.Drawing.Size(773, 39)
        Me.lblInformation.TabIndex = 1
        Me.lblInformation.Text = "Opus has suggested the fincance year {0} is the {1} year and the finance year {2}" &
    " is the {3} year."
        '
        'progressBarLoading
        '
        Me.progressBarLoading.Location = New System.Drawing.Point(18, 537)
        Me.progressBarLoading.Name = "progressBarLoading"
        Me.progressBarLoading.Size = New System.Drawing.Size(126, 23)
        Me.progressBarLoading.TabIndex = 2
        '
        'lblLoadingBar
        '
        Me.lblLoadingBar.BackColor = System.Drawing.Color.Transparent
        Me.lblLoadingBar.Location = New System.Drawing.Point(150, 537)
        Me.lblLoadingBar.Name = "lblLoadingBar"
        Me.lblLoadingBar.Size = New System.Drawing.Size(182, 33)
        Me.lblLoadingBar.TabIndex = 3
        Me.lblLoadingBar.Text = "Loading info"
        Me.lblLoadingBar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLoadingBar.AutoSize = True
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.DockingControl = Nothing
        Me.btnClose.Location = New System.Drawing.Point(707, 528)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 32)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnGenerate
        '
        Me.btnGenerate.BackColor = System.Drawing.Color.Transparent
        Me.btnGenerate.DockingControl = Nothing
        Me.btnGenerate.Location = New System.Drawing.Point(512, 528)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(107, 32)
        Me.btnGenerate.TabIndex = 5
        Me.btnGenerate.Text = "Generate files"
        Me.btnGenerate.UseVisualStyleBackColor = False
        Me.btnGenerate.Visible = False
        '
        'dsSIEData
        '
        Me.dsSIEData.DataSetName = "OriginalSIEData"
        '
        'dgvOriginal
        '
        Me.dgvOriginal.AllowUserToAddRows = False
        Me.dgvOriginal.AllowUserToDeleteRows = False
        Me.dgvOriginal.AutoGenerateColumns = False
        Me.dgvOriginal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOriginal.DataSource = Me.dsSIEData
        Me.dgvOriginal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvOriginal.Location = New System.Drawing.Point(3, 16)
        Me.dgvOriginal.Name = "dgvOriginal"
        Me.dgvOriginal.ReadOnly = True
        Me.dgvOriginal.Size = New System.Drawing.Size(764, 196)
        Me.dgvOriginal.TabIndex = 6
        '
        'grpOriginalData
        '
        Me.grpOriginalData.BackColor = System.Drawing.Color.Transparent
        Me.grpOriginalData.Controls.Add(Me.dgvOriginal)
        Me.grpOriginalData.Location = New System.Drawing.Point(12, 51)
        Me.grpOriginalData.Name = "grpOriginalData"
        Me.grpOriginalData.Size = New System.Drawing.Size(770, 215)
        Me.grpOriginalData.TabIndex = 7
        Me.grpOriginalData.TabStop = False
        Me.grpOriginalData.Text = "Original data"
        '
        'btnAcceptFiles
        '
        Me.btnAcceptFiles.BackColor = System.Drawing.Color.Transparent
        Me.btnAcceptFiles.DockingControl = Nothing
        Me.btnAcceptFiles.Location = New System.Drawing.Point(625, 528)
        Me.btnAcceptFiles.Name = "btnAcceptFiles"
        Me.btnAcceptFiles.Size = New System.Drawing.Size(75, 32)
        Me.btnAcceptFiles.TabIndex = 8
        Me.btnAcceptFiles.Text = "OK"
        Me.btnAcceptFiles.UseVisualStyleBackColor = False
        '
        'frmSplitSIEView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 572)
        Me.Controls.Add(Me.btnAcceptFiles)
        Me.Controls.Add(Me.grpOriginalData)
        Me.Controls.Add(Me.btnGenerate)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblLoadingBar)
        Me.Controls.Add(Me.progressBarLoading)
        Me.Controls.Add(Me.lblInformation)
        Me.Controls.Add(Me.SplitContainerSIE)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmSplitSIEView"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Split SIE files"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerSIE.Panel1.ResumeLayout(False)
        Me.SplitContainerSIE.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerSIE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerSIE.ResumeLayout(False)
        Me.grpFinancialYear1.ResumeLayout(False)
        Me.grpFinancialYear1.PerformLayout()
        CType(Me.dgvYear1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dsYear1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFinancialYear2.ResumeLayout(False)
        Me.grpFinancialYear2.PerformLayout()
        CType(Me.dgvYear2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dsYear2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dsSIEData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvOriginal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOriginalData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainerSIE As System.Windows.Forms.SplitContainer
    Friend WithEvents lblInformation As System.Windows.Forms.Label
    Friend WithEvents grpFinancialYear1 As System.Windows.Forms.GroupBox
    Friend WithEvents grpFinancialYear2 As System.Windows.Forms.GroupBox
    Friend WithEvents progressBarLoading As System.Windows.Forms.ProgressBar
    Friend WithEvents lblLoadingBar As System.Windows.Forms.Label
    Friend WithEvents btnClose As OPUS.UI.General.OpusButton
    Friend WithEvents btnGenerate As OPUS.UI.General.OpusButton
    Friend WithEvents dsSIEData As System.Data.DataSet
    Friend WithEvents dsYear1 As System.Data.DataSet
    Friend WithEvents dsYear2 As System.Data.DataSet
    Friend WithEvents dgvYear1 As System.Windows.Forms.DataGridView
    Friend WithEvents dgvYear2 As System.Windows.Forms.DataGridView
    Friend WithEvents dgvOriginal As System.Windows.Forms.DataGridView
    Friend WithEvents grpOriginalData As System.Windows.Forms.GroupBox
    Friend WithEvents btnAcceptFiles As OPUS.UI.General.OpusButton
    Friend WithEvents OpusLabel1 As OPUS.UI.General.OpusLabel
    Friend WithEvents dtpYear1End As OPUS.UI.General.OpusDateTimePicker
    Friend WithEvents dtpYear1Start As OPUS.UI.General.OpusDateTimePicker
    Friend WithEvents OpusLabel2 As OPUS.UI.General.OpusLabel
    Friend WithEvents dtpYear2End As OPUS.UI.General.OpusDateTimePicker
    Friend WithEvents dtpYear2Start As OPUS.UI.General.OpusDateTimePicker
End Class
