' Designer-side part of a form: the constructor may record a shared default instance before
' building its controls, and Dispose releases the designer's component container before the base
' form. It declares OK and close buttons, three answer combo boxes and numbered panel, label and
' combo groups 4 to 7, plus a recordset, a new-record flag and a public ID.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmKjOrtEval
	Inherits OPUS.UI.General.frmBase

	Public Sub New()
		MyBase.New()
		' The default instance is set at most once: either while m_InitializingDefInstance is set,
		' or when this form's type declares the assembly entry point.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				' Any error while reading the entry point is swallowed, so construction still
				' completes without a default instance.
				Try
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' The component container is released only on an explicit Dispose; the finalizer path goes
		' straight to the base.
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
	Public WithEvents cmdOK As OPUS.UI.General.OpusButton
	Public WithEvents cmdClose As OPUS.UI.General.OpusButton
	Public WithEvents _cboGruppeSvar_2 As OPUS.UI.General.OpusComboBox
	Public WithEvents _cboGruppeSvar_1 As OPUS.UI.General.OpusComboBox
	Public WithEvents _cboGruppeSvar_0 As OPUS.UI.General.OpusComboBox
	Public WithEvents _cboGruppeValg_7 As OPUS.UI.General.OpusComboBox
	Public WithEvents _TekstInnhold_7 As OPUS.UI.General.OpusLabel
	Public WithEvents _TekstRamme_7 As OPUS.UI.General.OpusPanel
	Public WithEvents _cboGruppeValg_6 As OPUS.UI.General.OpusComboBox
	Public WithEvents _TekstInnhold_6 As OPUS.UI.General.OpusLabel
	Public WithEvents _TekstRamme_6 As OPUS.UI.General.OpusPanel
	Public WithEvents _cboGruppeValg_5 As OPUS.UI.General.OpusComboBox
	Public WithEvents _TekstInnhold_5 As OPUS.UI.General.OpusLabel
	Public WithEvents _TekstRamme_5 As OPUS.UI.General.OpusPanel
	Public WithEvents _cboGruppeValg_4 As OPUS.UI.General.OpusComboBox
	Public WithEvents _TekstInnhold_4 As OPUS.UI.General.OpusLabel
	Public WithEvents _TekstRamme_4 As OPUS.UI.General.OpusPanel

	Private Shared m_vb6FormDefInstance As frmKjOrtEval
	Private Shared m_InitializingDefInstance As Boolean
	Dim rs As New ADODB.Recordset
	Dim NyReg As Boolean
	Public ID As Integer
End Class
