' Designer-generated half of a form derived from frmBase; it declares a tooltip, a group box with
' a combo box, public fields for callers and private working values.
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmIsTrygdSoknad
    Inherits OPUS.UI.General.frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets event handlers attach to this control through Handles clauses.
    ''' </summary>
    Friend WithEvents Frame18 As OPUS.UI.General.OpusGroupBox
    Friend WithEvents cboSkjemaType As OPUS.UI.General.OpusComboBox

    ''' <summary>
    ''' These are public fields, so any code that can reach this Friend class can set them directly.
    ''' </summary>
    Public RegnID As Integer
    Public SoknID As Integer
    Public Planlagt As Boolean
    Public DirekteOppgjor As Boolean
    Public Alle As Boolean

    Dim m_DeknType As Integer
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
    ''' <summary>
    ''' This stays Nothing until assigned, because the declaration does not create a Collection.
    ''' </summary>
    Dim m_IkkeTaMed As Collection
    Dim arrGrid As OPUS.Rome.Service.OPUSXarrayDB
    ''' <summary>
    ''' This starts as False, the default value for a Boolean field.
    ''' </summary>
    Dim bLoaded As Boolean

End Class
