' Declares the form's designer-managed setup and teardown and the fields its other code shares;
' the constructor builds the controls through InitializeComponent, and Dispose frees the component
' container before the base form cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmNOTrygdSoknad
	Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Components are released only on an explicit dispose, not from a finalizer, and the null
		' check allows for a form whose container was never created.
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
	Public WithEvents chkPasientSamtykke As OPUS.UI.General.OpusCheckBox
#End Region

	Public RegnID As Integer
	Public SoknID As Integer
	Public Planlagt As Boolean
	Public DirekteOppgjor As Boolean
	Public Alle As Boolean

	''' <summary>
	''' Dim at class level makes these fields private, unlike the Public fields above that callers
	''' can set.
	''' </summary>
	Dim m_SoknType As Integer
	Dim m_SkjemaType As Integer

	Dim m_Dato As Date
	Dim m_Tekniker As Double
	Dim m_Tid As Integer
	Dim m_Ref As Double
	Dim m_Egen As Double
	Dim m_Hon As Double
	Dim m_Dekning As Double
	Dim m_FrikortDato As Date

	Dim m_Tillegg As Integer
	Dim m_IkkeTaMed As Collection

	Dim arrGrid As OPUS.Rome.Service.OPUSXarrayDB

	Dim bLoaded As Boolean

End Class
