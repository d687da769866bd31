' Partial form class, derived from frmBase, declaring identifiers, a date, a save flag and a
' two-dimensional Boolean grid as per-form state.
Partial Friend Class frmDKDiagnostic
    Inherits OPUS.UI.General.frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' Shared, so one value serves every instance.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmDKDiagnostic
    Private Shared m_InitializingDefInstance As Boolean

    Public lngID As Integer
    Public lngJrID As Integer
    Public DontShowSave As Boolean
    Dim lngBID As Integer
    Dim dtmDate As Date

    ''' <summary>
    ''' Declared without bounds, so it stays Nothing until sized.
    ''' </summary>
    Dim arrSurface(,) As Boolean
End Class
