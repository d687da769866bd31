Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports OPUS.Main
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmDigitalNorrador
	Inherits UI.General.frmBase
	''' <summary>
	''' Holds an Integer that is 0 until code assigns it, so 0 is its value for any read made before
	''' then.
	''' </summary>
	Dim m_lDefaultSystem As Integer
	''' <summary>
	''' Starts as False when the form is created; anything that reads it before code sets it sees
	''' False.
	''' </summary>
	Dim m_bLoaded As Boolean
	''' <summary>
	''' This string and the three below are Nothing until assigned; a file dialog given Nothing as
	''' Filter or Title falls back to its default behaviour.
	''' </summary>
	Dim m_sExeDialogTitle As String
	Dim m_sDBDialogTitle As String
	Dim m_sExeFilter As String
	Dim m_sDBFilter As String


#Region "Windows Form Designer generated code "
	''' <summary>
	''' Declared without WithEvents, so Handles clauses cannot bind to its events; any event use
	''' needs AddHandler, and calls such as ShowDialog work directly.
	''' </summary>
	Friend CommonDialog1Open As System.Windows.Forms.OpenFileDialog
	Friend WithEvents chkCentury As OPUS.UI.General.OpusCheckBox
	Friend WithEvents TabPage24 As System.Windows.Forms.TabPage
	Friend WithEvents _chkSystem_24 As OPUS.UI.General.OpusCheckBox
	Friend WithEvents TabPage23 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage25 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage26 As System.Windows.Forms.TabPage
	Friend WithEvents _chkSystem_25 As OPUS.UI.General.OpusCheckBox
	Friend WithEvents _chkSystem_26 As OPUS.UI.General.OpusCheckBox
	Friend WithEvents chkLogin As OPUS.UI.General.OpusCheckBox
	Friend WithEvents cmdCopyTo As OPUS.UI.General.OpusButton
	Friend WithEvents cmdCopyFrom As OPUS.UI.General.OpusButton
	Friend WithEvents chkManualStart As OPUS.UI.General.OpusCheckBox
	Friend WithEvents _chkSystem_27 As OPUS.UI.General.OpusCheckBox
	Friend WithEvents TabPage27 As System.Windows.Forms.TabPage
	Friend WithEvents _chkSystem_28 As OPUS.UI.General.OpusCheckBox
	Friend WithEvents TabPage28 As System.Windows.Forms.TabPage
	Friend WithEvents chkHyphen As OPUS.UI.General.OpusCheckBox
	Friend WithEvents _chkSystem_31 As OPUS.UI.General.OpusCheckBox
	Friend WithEvents TabPage31 As System.Windows.Forms.TabPage
	Friend WithEvents lblDefaultFilePathNewPC As OPUS.UI.General.OpusLabel
	Friend WithEvents txtDefaultFilePathNewPC As OPUS.UI.General.OpusTextBox
	Friend WithEvents cmdDefaultFilePathNewPC As OPUS.UI.General.OpusButton
	Friend WithEvents tCustomLinkName As UI.General.OpusTextBox
	''' <summary>
	''' Declared WithEvents, so its events can be handled with Handles clauses, unlike
	''' CommonDialog1Open.
	''' </summary>
	Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
	Friend WithEvents TabStrip As UI.General.OpusTabControl
	Friend WithEvents fraSettings As UI.General.OpusGroupBox
	Friend WithEvents cmdIpAddress As UI.General.OpusButton
	Friend WithEvents tIpAddress As UI.General.OpusTextBox
	Friend WithEvents frmPasID As UI.General.OpusGroupBox
	Friend WithEvents _optPasID_1 As UI.General.OpusRadioButton
	Friend WithEvents tStation As UI.General.OpusTextBox
	Friend WithEvents cboFormat As UI.General.OpusComboBox
	Friend WithEvents cmdDbPath As UI.General.OpusButton
	Friend WithEvents cmdAppPath As UI.General.OpusButton
	Friend WithEvents tCmd As UI.General.OpusTextBox
	Friend WithEvents tDB As UI.General.OpusTextBox
	Friend WithEvents fraMode As UI.General.OpusGroupBox
	Friend WithEvents chkPreview As UI.General.OpusCheckBox
	Friend WithEvents linePreview2 As UI.General.OpusLabel
	Friend WithEvents linePreview1 As UI.General.OpusLabel
	Friend WithEvents lIpAddress As UI.General.OpusLabel
	Friend WithEvents lStation As UI.General.OpusLabel
	Friend WithEvents lFormat As UI.General.OpusLabel
	Friend WithEvents lbl As UI.General.OpusLabel
	Friend WithEvents lCmd As UI.General.OpusLabel
	Friend WithEvents lDB As UI.General.OpusLabel
	Friend WithEvents fraSelect As UI.General.OpusGroupBox
	Friend WithEvents AvbrytPB As UI.General.OpusButton
	Friend WithEvents OKPB As UI.General.OpusButton
	Friend WithEvents cboDefault As UI.General.OpusComboBox
	Friend WithEvents fraDefault As UI.General.OpusGroupBox
	''' <summary>
	''' A VB6-compatibility CheckBoxArray raises each event once for the whole group, and a handler
	''' finds which checkbox fired with the array's GetIndex on the sender; the underscore-numbered
	''' checkboxes above follow that index naming.
	''' </summary>
	Friend WithEvents chkSystem As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
	''' <summary>
	''' A RadioButtonArray groups the mode radio buttons so one handler serves every button, with
	''' GetIndex giving the index of the sender.
	''' </summary>
	Friend WithEvents optMode As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	''' <summary>
	''' Same grouping for the optPasID buttons, of which _optPasID_1 is the one declared here.
	''' </summary>
	Friend WithEvents optPasID As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
#End Region
End Class
