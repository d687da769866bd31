Option Strict Off
Option Explicit On
Imports ADODB

Imports OPUS.UI.General

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frm_NAV0807
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	''' <summary>
	''' The Windows Forms designer maintains the declarations in this region, so hand edits here can
	''' be overwritten when the form is next changed in the designer. ToolTip1 is Public while the
	''' other controls are Friend, so only ToolTip1 can be reached through a form instance from
	''' outside this assembly.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' Label77, Label76, Label63, Label81, Label78 and Label79 are plain System.Windows.Forms.Label
	''' controls, not OpusLabel. Anything OpusLabel adds does not reach them, and changes made to
	''' OpusLabel will not show on these six.
	''' </summary>
	Friend WithEvents Label77 As System.Windows.Forms.Label
	Friend WithEvents Label76 As System.Windows.Forms.Label
	Friend WithEvents Label63 As System.Windows.Forms.Label
	Friend WithEvents Label81 As System.Windows.Forms.Label
	Friend WithEvents Label78 As System.Windows.Forms.Label
	Friend WithEvents Label79 As System.Windows.Forms.Label
#End Region
	Public ID As Integer
	Private rs As Recordset
End Class
