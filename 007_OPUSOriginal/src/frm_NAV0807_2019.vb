' Declares part of a form derived from frmBase, with designer-created labels, a combo box, two
' buttons and a tooltip. It also holds the form's state: an integer ID, an ADODB recordset,
' loading and error flags, and a reference to an OpusGlobal object.
Imports System.Math
Imports System.Runtime.InteropServices.Marshal

Imports OPUS.[Global]
Imports OPUS
Imports Microsoft.VisualBasic.Compatibility

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frm_NAV0807_2019
    Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets methods handle these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents label_7_1 As System.Windows.Forms.Label
    Friend WithEvents label_7_2 As System.Windows.Forms.Label
    Friend WithEvents label_7_3 As System.Windows.Forms.Label
    Friend WithEvents label_11_1 As System.Windows.Forms.Label
    Friend WithEvents label_12_2 As System.Windows.Forms.Label
    Friend WithEvents Field_3_3_1 As OPUS.UI.General.OpusComboBox
    Friend WithEvents btnIcd10_3_2 As OPUS.UI.General.OpusButton
    Friend WithEvents btnIcd10_3_1 As OPUS.UI.General.OpusButton
#End Region

    Public ID As Integer
    Dim _rs As ADODB.Recordset 'Strengt privat
    ''' <summary>
    ''' Boolean fields start as False until assigned.
    ''' </summary>
    Dim _loading As Boolean 'Strengt privat
    Private _opusGlobal As OPUS.[Global].OpusGlobal
    Dim _hasError As Boolean
End Class
