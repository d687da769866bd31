Imports Microsoft.VisualBasic.Compatibility
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.Runtime.InteropServices.ProgId("VisualTeeth_NET.VisualTeeth")> _
Partial Public Class VisualTeeth
	Inherits System.Windows.Forms.UserControl

	'Required by the Windows Form Designer
	''' <summary>
	''' Public, unlike the other controls, which are Friend, so code in other assemblies can reach
	''' it.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' RaiseEvent with no handler attached does nothing, so these events can be raised before any
    ''' host subscribes.
    ''' </summary>
    Public Event InvChange As InvChangeEventHandler
    Public Event BuccLingChange As BuccLingChangeEventHandler
    Public Event GIChange As GIChangeEventHandler
    Public Event MobChange As MobChangeEventHandler
    Public Event ApproxChange As ApproxChangeEventHandler
    Public Event ActiveXControlError As ActiveXControlErrorEventHandler

    ''' <summary>
    ''' A class-level Dim is Private; both fields stay Nothing until assigned.
    ''' </summary>
    Dim objGraphicToothRow As clsGraphicToothRow
    Dim objGraphicTooth As clsGraphicTooth

    ''' <summary>
    ''' Starts as False.
    ''' </summary>
    Dim bPrinting As Boolean

    ''' <summary>
    ''' These start as Nothing, not as an empty string. VB's = and Len treat the two alike, but
    ''' calling .Length or any other member on Nothing throws.
    ''' </summary>
    Dim mstrMob As String
    Dim mstrInv As String
    Dim mstrPLI As String
    Dim mstrGI As String
    Dim mstrApprox As String
    Dim mstrBuccLing As String

End Class
