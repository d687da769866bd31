Option Strict Off
Option Explicit On
Imports log4net
Namespace OPUS.Kassa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmAvstämning
	Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		' The base form's constructor finishes before InitializeComponent builds these controls,
		' so frmBase cannot reach them from its own constructor.
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Managed components are released only on an explicit Dispose; during finalization they
		' may already be collected.
		If Disposing Then
			' components can be Nothing, so it must be checked before disposing.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' Base disposal runs whether or not Disposing is True, so the form's controls are released
		' in both cases.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtCostCenter As System.Windows.Forms.TextBox
	Public WithEvents txtName As System.Windows.Forms.TextBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
#End Region 

	Dim mnResultat As Short

	'Check which type of payment we want to deal with

    ' To check if user has done something
	Private bDirty As Boolean 'True or False
	Private bLukk As Boolean 'If true closing is ok
	
    '***OBS MÅSTE BEHÖVAS!!
    Private OngoingTransaction As Boolean

End Class
End Namespace
