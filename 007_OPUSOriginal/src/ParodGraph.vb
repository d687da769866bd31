' Builds a user control from a 550 by 343 white picture box with a 3D border, a bordered label
' placed over it, an image list read from the resource file, and a tooltip, all owned by one
' component container. It declares the public events the control can raise and the fields that
' hold display settings, colours, current-selection indexes and layout measurements. Construction
' runs InitializeComponent and then UserControl_Initialize. Disposal runs UserControl_Terminate,
' then the container's components, then the base control.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Imports System.Drawing


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.Runtime.InteropServices.ProgId("ParodGraph_NET.ParodGraph")> _
Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' The image list holds four images with blank keys, so code can reach them only by index (0 to
    ''' 3).
    ''' </summary>
    Friend WithEvents ImgListBlood As System.Windows.Forms.ImageList
    Friend WithEvents picParod As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As OPUS.UI.General.OpusLabel

    ''' <summary>
    ''' These events are only declared here, so whatever raises them lives elsewhere in the partial
    ''' class.
    ''' </summary>
    Public Event InvChange As InvChangeEventHandler
    Public Event PlaqueChange As PlaqueChangeEventHandler
    Public Event TypeOfBarChartDesginChange As TypeOfBarChartDesginChangeEventHandler
    Public Event RowBleedingChange As RowBleedingChangeEventHandler
    Public Event SubCalculusChange As SubCalculusChangeEventHandler
    Public Event SurfaceDistoLingualChange As SurfaceDistoLingualChangeEventHandler
    Public Event RegisterMethodChange As RegisterMethodChangeEventHandler
    Dim bStopMoving As Boolean
    ''' <summary>
    ''' These text defaults are set at construction and can be changed later, unlike the two Const
    ''' markers below.
    ''' </summary>
    Dim strFontFamily As String = "MS Sans Serif"
    Dim textHeight As Single = 195
    Dim textWidth As Single = 300
    ''' <summary>
    ''' The single-character markers "X" and "-" are compile-time constants and shared by every
    ''' instance.
    ''' </summary>
    Const constStrExtraction As String = "X"
    Const constStrMissing As String = "-"

    Private mstrSuppuration As String
    Private mstrSubCalculus As String
    Private mstrSupraCalculus As String
    Private mstrPlaque As String
    Private mstrBleeding As String
    Private mstrRet As String
    Private mstrMob As String
    Private mstrInv As String
    Private mstrPLI As String
    Private mstrGI As String
    Private mopEnumTypeOfBarChartDesgin As EnumTypeOfBarChartDesgin
    ''' <summary>
    ''' The registration type starts as op6Point, while the other enum fields start at their enum's
    ''' zero value.
    ''' </summary>
    Private mopEnumTypeOfRegistration As EnumTypeOfPerioRegistration = EnumTypeOfPerioRegistration.op6Point
    Private mstrSurfaceDistoBuccal As String
    Private mstrSurfaceBuccal As String
    Private mstrSurfaceMesioBuccal As String
    Private mstrSurfaceDistoLingual As String
    Private mstrSurfaceLingual As String
    Private mstrSurfaceMesioLingual As String
    Private mstrSurfaceDistal As String
    Private mstrSurfaceMesial As String
    Private mstrSurfaceDistoPalatinal As String
    Private mstrSurfacePalatinal As String
    Private mstrSurfaceMesioPalatinal As String
    Private mvarPileImprovementColour As String
    Private mvarPileGettingWorseColour As String
    Private mvarToothHistoryBackColour As String
    Private mvarToothHistoryBackColourCells As String
    Private mvarToothHistoryTextColour As String
    Private mvarNumbersChartBackColour As String
    Private mvarNumbersChartBackColourCells As String
    Private mvarNumbersChartTextColour As String
    Private mvarBarChartBackColour As String
    Private mvarBarChartBackColourCells As String
    Private mvarBarChartTextColour As String
    Private mvarRowPlaque As Boolean
    Private mvarRowBleeding As Boolean
    Private mvarRowRet As Boolean
    Private mvarRowMob As Boolean
    Private mvarRowInv As Boolean
    Private mvarRowSuppuration As Boolean
    Private mvarRowSubCalculus As Boolean
    Private mvarRowSupraCalculus As Boolean
    Private mvarInvolmAdvanced As Boolean
    Private mvarBleedingVisual As Boolean
    Private mvarScaleStart As Short
    Private mvarBPLIGI As Boolean
    Private mbUpperJaw As Boolean
    Private mbHalfSize As Boolean
    Private mopEnumRegisterMethod As EnumRegisterMethod
    Private mbShowValue As Boolean
    Private mbShowFurc1525 As Boolean
    Private mopEnumShowPocketAs As EnumShowPocketAsType
    ''' <summary>
    ''' Each colour is stored as the decimal text of its OLE value. ToOle orders the bytes as blue,
    ''' green, red, so Red becomes "255", Lime "65280" and Blue "16711680". ScrollBar is a system
    ''' colour, so it becomes a system-colour code instead of a plain RGB value.
    ''' </summary>
    Dim constStrForeColour As String = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black).ToString() 'Black
    Dim constStrActiveColour As String = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Blue).ToString() 'Blue
    Dim constStrCellBackColour As String = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White).ToString() 'White
    Dim constStrPileImpColour As String = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Lime).ToString() 'Green
    Dim constStrPileWorseColour As String = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Red).ToString() 'Red
    Dim constStrBackColour As String = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.ScrollBar).ToString() 'GrayBackground
    Dim constStrPileBiggerThan As String = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Red).ToString() 'Red
    Dim constStrEvenColour As String = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White).ToString()
    Dim constStrImplant As String = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Gainsboro).ToString() 'Gainsboro
    ''' <summary>
    ''' The trim of 15 is a Short constant, so arithmetic that mixes it with Single fields widens it
    ''' to Single.
    ''' </summary>
    Const constIntPileMargTrim As Short = 15
    Dim objCurrentTooth As CurrentTooth
    Dim objLastTooth As CurrentTooth
    Dim objGraphicToothRow As clsGraphicToothRow
    Dim objGraphicTooth As clsGraphicTooth
    Dim objCoordinates As clsCoordinates
    Dim intGraphicSimultanRows As Short
    Dim sngToothWidth As Single
    Dim sngRowspace As Single
    ''' <summary>
    ''' A VB array bound of 1 gives two elements, at indexes 0 and 1.
    ''' </summary>
    Dim sngToothNrY(1) As Single
    Dim intLastobjCurrentToothNr As Short
    Dim bAll As Boolean
    Dim sngCurrentX As Single
    Dim sngCurrentY As Single
    Public intExamineType As EnumExamine
    Public intCurrentToothNumber As Short
    Public intCurrentToothRow As Short
    Public intCurrentToothCell As Short
    Public intCurrentPLIGIPos As Short
    Public intCurrentStatus As Short
    Dim bResize As Boolean
    Public strToothNumber As String
    Dim intCallAgain As Short
    Dim intCallAgain2 As Short
    Private _upperJawImageLocation As RectangleF
    Private _lowerJawImageLocation As RectangleF
    Private _jawImageXMax As Single
    Private _jawImageXMin As Single
    ''' <summary>
    ''' Both jaw graphs are built once per control by field initializers, before the constructor
    ''' body runs. True goes to the upper-jaw instance and False to the lower.
    ''' </summary>
    Private _toothGraphUpperJaw As New ToothGraph(True)
    Private _toothGraphLowerJaw As New ToothGraph(False)
    ''' <summary>
    ''' These pointer-state fields start at zero, so before any update they read as position (0, 0)
    ''' with no button or shift recorded.
    ''' </summary>
    Dim ParodCurrentX As Single = 0.0!
    Dim ParodCurrentY As Single = 0.0!
    Dim ParodButton As Short = 0
    Dim ParodShift As Short = 0

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' InitializeComponent must come before UserControl_Initialize. The picture box, label and
        ' image list then already exist when the initialization routine runs.
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        UserControl_Initialize()
    End Sub

	'UserControl overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		' The control's own teardown and the component disposal happen only on an explicit
		' Dispose(True), not when called with False. The base class is still always disposed.
		If Disposing Then
            UserControl_Terminate()
            ' The container is created in InitializeComponent, so this check covers a failure
            ' before it was assigned.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs last, after the child components have been released.
        MyBase.Dispose(Disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParodGraph))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.picParod = New System.Windows.Forms.PictureBox
        Me.ImgListBlood = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New OPUS.UI.General.OpusLabel
        CType(Me.picParod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picParod
        '
        Me.picParod.BackColor = System.Drawing.Color.White
        Me.picParod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picParod.Cursor = System.Windows.Forms.Cursors.Default
        Me.picParod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picParod.Location = New System.Drawing.Point(0, 0)
        Me.picParod.Name = "picParod"
        Me.picParod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picParod.Size = New System.Drawing.Size(550, 343)
        Me.picParod.TabIndex = 0
        Me.picParod.TabStop = False
        '
        'ImgListBlood
        '
        Me.ImgListBlood.ImageStream = CType(resources.GetObject("ImgListBlood.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgListBlood.TransparentColor = System.Drawing.Color.White
        Me.ImgListBlood.Images.SetKeyName(0, "")
        Me.ImgListBlood.Images.SetKeyName(1, "")
        Me.ImgListBlood.Images.SetKeyName(2, "")
        Me.ImgListBlood.Images.SetKeyName(3, "")
        '
        'Label1
        '
        Me.Label1.BorderColor = System.Drawing.Color.Black
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.BorderWidth = 1
        Me.Label1.Location = New System.Drawing.Point(68, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(203, 43)
        Me.Label1.TabIndex = 1
        '
        'ParodGraph
        '
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.picParod)
        Me.Name = "ParodGraph"
        Me.Size = New System.Drawing.Size(550, 343)
        CType(Me.picParod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
