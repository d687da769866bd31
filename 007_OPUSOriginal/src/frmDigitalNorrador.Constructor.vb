' Defines the designer-managed part of a form derived from frmBase: a tooltip, a set of numbered
' OpusCheckBox fields, the constructor, disposal, and a few private fields and constants. The
' constructor calls the base constructor and then InitializeComponent, so the controls exist
' before other code uses them. Dispose releases the components container only on explicit disposal
' and always hands off to the base.
Imports OPUS.UI.General

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmDigitalNorrador
    Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Declared WithEvents so that handlers with Handles clauses can attach; the numbering is not
    ''' contiguous.
    ''' </summary>
    Friend WithEvents _chkSystem_19 As OPUS.UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_18 As OPUS.UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_17 As OPUS.UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_23 As OPUS.UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_15 As OPUS.UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_16 As OPUS.UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_1 As OPUS.UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_2 As OPUS.UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_3 As OPUS.UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_4 As OPUS.UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_5 As OPUS.UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_6 As OPUS.UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_7 As OPUS.UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_8 As OPUS.UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_9 As OPUS.UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_10 As OPUS.UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_11 As OPUS.UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_12 As OPUS.UI.General.OpusCheckBox

    <System.Diagnostics.DebuggerNonUserCode()> Friend Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' When Disposing is False, managed components are left alone, but the base Dispose still
        ' runs.
        If Disposing Then
            ' The null check covers the case where components was never assigned.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
#End Region

    Private Const SectraCorrection As Integer = 2

	Private m_lSelectedSystem As Integer
    ''' <summary>
    ''' Both flags start False, so any behaviour they gate stays off until they are set.
    ''' </summary>
    Private _settingShowBoxUniqueIDForSidexis As Boolean = False

    Private _isFacad As Boolean = False

    Private Const _opusChryptoKey As String = "OPUSChryptoID"

End Class
