' Holds the chart control's settings as public properties, most backed by a private field and each
' paired with its own change event. Every setter stores the new value first and then raises its
' event, with no check for an unchanged value, so a handler that reads the property back sees the
' new value. The TypeOfRegistration setter also calls InitializeArrayFromTypeOfRegistration before
' its event fires. UserControl_Initialize places Label1 over picParod, and
' UserControl_InitProperties sets the defaults through these same setters, so setting the defaults
' raises the same events and side effects as a later change would.
Option Strict Off
Option Explicit On
Imports ADODB
Imports VB = Microsoft.VisualBasic

Partial Public Class ParodGraph
	Inherits System.Windows.Forms.UserControl

	''' <summary>
	''' The InvolmAdvanced setter raises this after it has stored the new flag, so handlers can read
	''' the property and get the value just set.
	''' </summary>
	Public Event InvolmAdvancedChange As InvolmAdvancedChangeEventHandler
	''' <summary>
	''' The RowSubCalculus setter raises this after storing the flag; assigning the same value again
	''' still raises it.
	''' </summary>
	Public Event RowSubCalculusChange As RowSubCalculusChangeEventHandler
	Public Event ActiveXControlError As ActiveXControlErrorEventHandler


	''' <summary>
	''' WithEvents lets methods of this class handle clsGraphicTeeth events through Handles clauses,
	''' but only once an instance has been assigned to this field.
	''' </summary>
	Private WithEvents objGraphicTeeth As clsGraphicTeeth


    Public Event DblClick As DblClickEventHandler
	


	''' <summary>
	''' A caption property: any string, including an empty one, is stored unchanged with no
	''' validation, and BleedingChange fires even when the value is the same as before.
	''' </summary>
	Public Property Bleeding() As String
		Get
			Return mstrBleeding
		End Get
		Set(ByVal Value As String)
			mstrBleeding = Value
			RaiseEvent BleedingChange()
		End Set
	End Property


    ''' <summary>
    ''' GI and PLI follow the same store-then-raise pattern as the other caption properties, and
    ''' each has its own event, so a host can react to one caption without hearing about the others.
    ''' </summary>
    Public Property GI() As String
        Get
            Return mstrGI
        End Get
        Set(ByVal Value As String)
            mstrGI = Value
            RaiseEvent GIChange()
        End Set
    End Property
	
    Public Property PLI() As String
        Get
            Return mstrPLI
        End Get
        Set(ByVal Value As String)
            mstrPLI = Value
            RaiseEvent PLIChange()
        End Set
    End Property
	
	
    Public Property Inv() As String
        Get
            Return mstrInv
        End Get
        Set(ByVal Value As String)
            mstrInv = Value
            RaiseEvent InvChange()
        End Set
    End Property
	
	
    Public Property Mob() As String
        Get
            Return mstrMob
        End Get
        Set(ByVal Value As String)
            mstrMob = Value
            RaiseEvent MobChange()
        End Set
    End Property
	
	
	
	
    Public Property Suppuration() As String
        Get
            Return mstrSuppuration
        End Get
        Set(ByVal Value As String)
            mstrSuppuration = Value
            RaiseEvent SuppurationChange()
        End Set
    End Property
	
	
    Public Property SubCalculus() As String
        Get
            Return mstrSubCalculus
        End Get
        Set(ByVal Value As String)
            mstrSubCalculus = Value
            RaiseEvent SubCalculusChange()
        End Set
    End Property
	
	
	
    Public Property SupraCalculus() As String
        Get
            Return mstrSupraCalculus
        End Get
        Set(ByVal Value As String)
            mstrSupraCalculus = Value
            RaiseEvent SupraCalculusChange()
        End Set
    End Property
	
	
    Public Property Plaque() As String
        Get
            Return mstrPlaque
        End Get
        Set(ByVal Value As String)
            mstrPlaque = Value
            RaiseEvent PlaqueChange()
        End Set
    End Property
	
	
    ''' <summary>
    ''' Assigning to the property name inside the getter returns the field, just as Return does in
    ''' the getters above.
    ''' </summary>
    Public Property Ret() As String
        Get
            Ret = mstrRet
        End Get
        Set(ByVal Value As String)
            mstrRet = Value
            RaiseEvent RetChange()
        End Set
    End Property
	
    Public Property TypeOfBarChartDesgin() As EnumTypeOfBarChartDesgin
        Get
            TypeOfBarChartDesgin = mopEnumTypeOfBarChartDesgin
        End Get
        Set(ByVal Value As EnumTypeOfBarChartDesgin)
            mopEnumTypeOfBarChartDesgin = Value
            RaiseEvent TypeOfBarChartDesginChange()
        End Set
    End Property
	
    ''' <summary>
    ''' Changing the registration type is the one setter here that does more than store and notify.
    ''' </summary>
    Public Property TypeOfRegistration() As EnumTypeOfPerioRegistration
        Get
            TypeOfRegistration = mopEnumTypeOfRegistration
        End Get
        Set(ByVal Value As EnumTypeOfPerioRegistration)
            mopEnumTypeOfRegistration = Value
            ' This call comes before the event, so any handler of TypeOfRegistrationChange sees
            ' whatever state InitializeArrayFromTypeOfRegistration sets up. Putting the event
            ' first would let handlers run before that state is rebuilt.
            Call InitializeArrayFromTypeOfRegistration()
            RaiseEvent TypeOfRegistrationChange()
        End Set
    End Property
	
	''' <summary>
	''' The surface abbreviations are kept as eleven separate strings, with buccal, lingual and
	''' palatinal sets plus distal and mesial. Each has its own field and event, so renaming one
	''' label notifies only that label's listeners.
	''' </summary>
	Public Property SurfaceDistoBuccal() As String
		Get 
			SurfaceDistoBuccal = mstrSurfaceDistoBuccal
		End Get
        Set(ByVal Value As String)
            mstrSurfaceDistoBuccal = Value
            RaiseEvent SurfaceDistoBuccalChange()
        End Set
    End Property
	
	
    Public Property SurfaceBuccal() As String
        Get
            SurfaceBuccal = mstrSurfaceBuccal
        End Get
        Set(ByVal Value As String)
            mstrSurfaceBuccal = Value
            RaiseEvent SurfaceBuccalChange()
        End Set
    End Property
	
	
    Public Property SurfaceMesioBuccal() As String
        Get
            SurfaceMesioBuccal = mstrSurfaceMesioBuccal
        End Get
        Set(ByVal Value As String)
            mstrSurfaceMesioBuccal = Value
            RaiseEvent SurfaceMesioBuccalChange()
        End Set
    End Property
	
	
	
    Public Property SurfaceDistoLingual() As String
        Get
            SurfaceDistoLingual = mstrSurfaceDistoLingual
        End Get
        Set(ByVal Value As String)
            mstrSurfaceDistoLingual = Value
            RaiseEvent SurfaceDistoLingualChange()
        End Set
    End Property
	
	
    Public Property SurfaceLingual() As String
        Get
            SurfaceLingual = mstrSurfaceLingual
        End Get
        Set(ByVal Value As String)
            mstrSurfaceLingual = Value
            RaiseEvent SurfaceLingualChange()
        End Set
    End Property
	
	
    Public Property SurfaceMesioLingual() As String
        Get
            SurfaceMesioLingual = mstrSurfaceMesioLingual
        End Get
        Set(ByVal Value As String)
            mstrSurfaceMesioLingual = Value
            RaiseEvent SurfaceMesioLingualChange()
        End Set
    End Property
	
	
    Public Property SurfaceDistal() As String
        Get
            SurfaceDistal = mstrSurfaceDistal
        End Get
        Set(ByVal Value As String)
            mstrSurfaceDistal = Value
            RaiseEvent SurfaceDistalChange()
        End Set
    End Property
	
	
    Public Property SurfaceMesial() As String
        Get
            SurfaceMesial = mstrSurfaceMesial
        End Get
        Set(ByVal Value As String)
            mstrSurfaceMesial = Value
            RaiseEvent SurfaceMesialChange()
        End Set
    End Property
	
	
    Public Property SurfaceDistoPalatinal() As String
        Get
            SurfaceDistoPalatinal = mstrSurfaceDistoPalatinal
        End Get
        Set(ByVal Value As String)
            mstrSurfaceDistoPalatinal = Value
            RaiseEvent SurfaceDistoPalatinalChange()
        End Set
    End Property
	
	
    Public Property SurfacePalatinal() As String
        Get
            SurfacePalatinal = mstrSurfacePalatinal
        End Get
        Set(ByVal Value As String)
            mstrSurfacePalatinal = Value
            RaiseEvent SurfacePalatinalChange()
        End Set
    End Property
	
	
    Public Property SurfaceMesioPalatinal() As String
        Get
            SurfaceMesioPalatinal = mstrSurfaceMesioPalatinal
        End Get
        Set(ByVal Value As String)
            mstrSurfaceMesioPalatinal = Value
            RaiseEvent SurfaceMesioPalatinalChange()
        End Set
    End Property
	
	
    ''' <summary>
    ''' This property has no setter. It returns whatever image picParod holds when read, and in
    ''' Windows Forms that is Nothing while the picture box has no image.
    ''' </summary>
    Public ReadOnly Property Picture() As System.Drawing.Image
        Get
            Picture = picParod.Image
        End Get
    End Property
	
    ''' <summary>
    ''' Enum-typed settings are stored without a range check, so any value of the enum type is
    ''' accepted and raises RegisterMethodChange.
    ''' </summary>
    Public Property RegisterMethod() As EnumRegisterMethod
        Get
            RegisterMethod = mopEnumRegisterMethod
        End Get
        Set(ByVal Value As EnumRegisterMethod)
            mopEnumRegisterMethod = Value
            RaiseEvent RegisterMethodChange()
        End Set
    End Property
	
    Public Property ShowPocketAs() As EnumShowPocketAsType
        Get
            ShowPocketAs = mopEnumShowPocketAs
        End Get
        Set(ByVal Value As EnumShowPocketAsType)
            mopEnumShowPocketAs = Value
            RaiseEvent ShowPocketAsChange()
        End Set
    End Property

    ''' <summary>
    ''' The Boolean display flags below follow the same pattern: store, then raise the matching
    ''' event, with no comparison against the old value.
    ''' </summary>
    Public Property HalfSize() As Boolean
		Get
			HalfSize = mbHalfSize
		End Get
        Set(ByVal Value As Boolean)
            mbHalfSize = Value
            RaiseEvent HalfSizeChange()
        End Set
    End Property
	
	
    Public Property ShowValue() As Boolean
        Get
            ShowValue = mbShowValue
        End Get
        Set(ByVal Value As Boolean)
            mbShowValue = Value
            RaiseEvent ShowValueChange()
        End Set
    End Property
	
    Public Property ShowFurc1525() As Boolean
        Get
            ShowFurc1525 = mbShowFurc1525
        End Get
        Set(ByVal Value As Boolean)
            mbShowFurc1525 = Value
            RaiseEvent ShowFurc1525Change()
        End Set
    End Property
	
    Public Property UpperJaw() As Boolean
        Get
            UpperJaw = mbUpperJaw
        End Get
        Set(ByVal Value As Boolean)
            mbUpperJaw = Value
            RaiseEvent UpperJawChange()
        End Set
    End Property
	
	
    Public Property BPLIGI() As Boolean
        Get
            BPLIGI = mvarBPLIGI
        End Get
        Set(ByVal Value As Boolean)
            mvarBPLIGI = Value
            RaiseEvent BPLIGIChange()
        End Set
    End Property
	
    Public Property ScaleStart() As Short
        Get
            ScaleStart = 0
        End Get
        Set(ByVal Value As Short)
            mvarScaleStart = Value
            RaiseEvent ScaleStartChange()
        End Set
    End Property
	
    Public Property InvolmAdvanced() As Boolean
        Get
            InvolmAdvanced = mvarInvolmAdvanced
        End Get
        Set(ByVal Value As Boolean)
            mvarInvolmAdvanced = Value
            RaiseEvent InvolmAdvancedChange()
        End Set
    End Property
	
	
    ''' <summary>
    ''' The event raised here is named RowBleedingVisualChange, not BleedingVisualChange, so
    ''' handlers have to subscribe under that name.
    ''' </summary>
    Public Property BleedingVisual() As Boolean
        Get
            BleedingVisual = mvarBleedingVisual
        End Get
        Set(ByVal Value As Boolean)
            mvarBleedingVisual = Value
            RaiseEvent RowBleedingVisualChange()
        End Set
    End Property
	
	
    ''' <summary>
    ''' The Row flags store one visibility choice per statistics row. Each has its own event, so a
    ''' host can redraw a single row when it is toggled.
    ''' </summary>
    Public Property RowSuppuration() As Boolean
        Get
            RowSuppuration = mvarRowSuppuration
        End Get
        Set(ByVal Value As Boolean)
            mvarRowSuppuration = Value
            RaiseEvent RowSuppurationChange()
        End Set
    End Property
	
	
    Public Property RowSupraCalculus() As Boolean
        Get
            RowSupraCalculus = mvarRowSupraCalculus
        End Get
        Set(ByVal Value As Boolean)
            mvarRowSupraCalculus = Value
            RaiseEvent RowSupraCalculusChange()
        End Set
    End Property
	
	
    Public Property RowSubCalculus() As Boolean
        Get
            RowSubCalculus = mvarRowSubCalculus
        End Get
        Set(ByVal Value As Boolean)
            mvarRowSubCalculus = Value
            RaiseEvent RowSubCalculusChange()
        End Set
    End Property
	
	
    Public Property RowPlaque() As Boolean
        Get
            RowPlaque = mvarRowPlaque
        End Get
        Set(ByVal Value As Boolean)
            mvarRowPlaque = Value
            RaiseEvent RowPlaqueChange()
        End Set
    End Property
	
	
    Public Property RowBleeding() As Boolean
        Get
            RowBleeding = mvarRowBleeding
        End Get
        Set(ByVal Value As Boolean)
            mvarRowBleeding = Value
            RaiseEvent RowBleedingChange()
        End Set
    End Property
	
	
    Public Property RowRet() As Boolean
        Get
            RowRet = mvarRowRet
        End Get
        Set(ByVal Value As Boolean)
            mvarRowRet = Value
            RaiseEvent RowRetChange()
        End Set
    End Property
	
	
    Public Property RowMob() As Boolean
        Get
            RowMob = mvarRowMob
        End Get
        Set(ByVal Value As Boolean)
            mvarRowMob = Value
            RaiseEvent RowMobChange()
        End Set
    End Property
	
	
    Public Property RowInv() As Boolean
        Get
            RowInv = mvarRowInv
        End Get
        Set(ByVal Value As Boolean)
            mvarRowInv = Value
            RaiseEvent RowInvChange()
        End Set
    End Property
	
	
    ''' <summary>
    ''' Colours are held as plain strings and passed on as given, and the setter does no parsing or
    ''' validation. The two Pile colours are kept apart from the per-chart colour groups below.
    ''' </summary>
    Public Property PileImprovementColour() As String
        Get
            PileImprovementColour = mvarPileImprovementColour
        End Get
        Set(ByVal Value As String)
            mvarPileImprovementColour = Value
            RaiseEvent PileImprovementColourChange()
        End Set
    End Property
	
    Public Property PileGettingWorseColour() As String
        Get
            PileGettingWorseColour = mvarPileGettingWorseColour
        End Get
        Set(ByVal Value As String)
            mvarPileGettingWorseColour = Value
            RaiseEvent PileGettingWorseColourChange()
        End Set
    End Property
	
    Public Property ToothHistoryTextColour() As String
        Get
            ToothHistoryTextColour = mvarToothHistoryTextColour
        End Get
        Set(ByVal Value As String)
            mvarToothHistoryTextColour = Value
            RaiseEvent ToothHistoryTextColourChange()
        End Set
    End Property
	
    Public Property ToothHistoryBackColour() As String
        Get
            ToothHistoryBackColour = mvarToothHistoryBackColour
        End Get
        Set(ByVal Value As String)
            mvarToothHistoryBackColour = Value
            RaiseEvent ToothHistoryBackColourChange()
        End Set
    End Property
	
    ''' <summary>
    ''' Each chart group (tooth history, numbers, bar chart) has three strings: text colour, back
    ''' colour and a separate back colour for cells.
    ''' </summary>
    Public Property ToothHistoryBackColourCells() As String
        Get
            ToothHistoryBackColourCells = mvarToothHistoryBackColourCells
        End Get
        Set(ByVal Value As String)
            mvarToothHistoryBackColourCells = Value
            RaiseEvent ToothHistoryBackColourCellsChange()
        End Set
    End Property
	
    Public Property NumbersChartTextColour() As String
        Get
            NumbersChartTextColour = mvarNumbersChartTextColour
        End Get
        Set(ByVal Value As String)
            mvarNumbersChartTextColour = Value
            RaiseEvent NumbersChartTextColourChange()
        End Set
    End Property
	
    Public Property NumbersChartBackColour() As String
        Get
            NumbersChartBackColour = mvarNumbersChartBackColour
        End Get
        Set(ByVal Value As String)
            mvarNumbersChartBackColour = Value
            RaiseEvent NumbersChartBackColourChange()
        End Set
    End Property
	
    Public Property NumbersChartBackColourCells() As String
        Get
            NumbersChartBackColourCells = mvarNumbersChartBackColourCells
        End Get
        Set(ByVal Value As String)
            mvarNumbersChartBackColourCells = Value
            RaiseEvent NumbersChartBackColourCellsChange()
        End Set
    End Property
	
    Public Property BarChartTextColour() As String
        Get
            BarChartTextColour = mvarBarChartTextColour
        End Get
        Set(ByVal Value As String)
            mvarBarChartTextColour = Value
            RaiseEvent BarChartTextColourChange()
        End Set
    End Property
	
    Public Property BarChartBackColour() As String
        Get
            BarChartBackColour = mvarBarChartBackColour
        End Get
        Set(ByVal Value As String)
            mvarBarChartBackColour = Value
            RaiseEvent BarChartBackColourChange()
        End Set
    End Property
	
    Public Property BarChartBackColourCells() As String
        Get
            BarChartBackColourCells = mvarBarChartBackColourCells
        End Get
        Set(ByVal Value As String)
            mvarBarChartBackColourCells = Value
            RaiseEvent BarChartBackColourCellsChange()
        End Set
    End Property
	
	''' <summary>
	''' Stores a reference to this control in ParentCtrl, then moves Label1 into picParod so the
	''' label is positioned relative to the picture box and drawn on top of its contents.
	''' </summary>
	Private Sub UserControl_Initialize()
		'Sett objektvariabler
		
		ParentCtrl = Me
		
		'Sett etikettsvariabler
		
		Label1.Parent = picParod
		' With a transparent back colour, the parent picture box shows through and only the blue
		' border of width 2 stands out.
		Label1.BackColor = System.Drawing.Color.Transparent
		Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label1.BorderColor = System.Drawing.Color.Blue
		Label1.BorderWidth = 2
		' The label starts with no text. With TabStop and Enabled off, it cannot take keyboard
		' focus or respond to input on its own.
		Label1.Text = ""
		Label1.TabStop = False
		Label1.Enabled = False
	End Sub
	
	
    ''' <summary>
    ''' Every writable property in this class is assigned here through its setter, so a call raises
    ''' each change event once, and it raises TypeOfRegistrationChange only after
    ''' InitializeArrayFromTypeOfRegistration has run. Because the method is public, it can be
    ''' called again later to restore the defaults.
    ''' </summary>
    Public Sub UserControl_InitProperties()


        ' bStopMoving is cleared before any setter runs, so every handler triggered by the
        ' assignments below already sees it as False.
        bStopMoving = False

        'Tekst p grafen
        Suppuration = "S"
        SubCalculus = "SubC"
        SupraCalculus = "SupC"
        Plaque = "Plaque"
        ' The Bleeding caption defaults to the text Flow, not to the word Bleeding.
        Bleeding = "Flow"
        Ret = "Ret"
        Mob = "Mob"
        Inv = "Furc"

        'Tekst i statistikkgrafer og tenner
        PLI = "PLI"
        GI = "GI"

        'Variabler med standardverdier
        TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point
        TypeOfBarChartDesgin = EnumTypeOfBarChartDesgin.opRegularDesign

        ' Buccal, lingual and palatinal labels all get defaults whatever UpperJaw is set to, and
        ' UpperJaw itself is assigned only further down.
        SurfaceDistoBuccal = "DB"
        SurfaceBuccal = "B"
        SurfaceMesioBuccal = "MB"
        SurfaceDistoLingual = "DL"
        SurfaceLingual = "L"
        SurfaceMesioLingual = "ML"
        SurfaceDistal = "D"
        SurfaceMesial = "M"
        SurfaceDistoPalatinal = "DP"
        SurfacePalatinal = "P"
        SurfaceMesioPalatinal = "MP"

        'Standardverdier for fargene
        PileImprovementColour = constStrPileImpColour
        PileGettingWorseColour = constStrPileWorseColour

        'Standardverdier for grafene
        ToothHistoryBackColour = constStrBackColour
        ToothHistoryBackColourCells = constStrCellBackColour
        ToothHistoryTextColour = constStrForeColour
        NumbersChartBackColour = constStrBackColour
        NumbersChartBackColourCells = constStrCellBackColour
        NumbersChartTextColour = constStrForeColour
        BarChartBackColour = constStrBackColour
        BarChartBackColourCells = constStrCellBackColour
        BarChartTextColour = constStrForeColour

        'Skjul statistikk
        RowPlaque = True
        RowBleeding = True
        RowRet = True
        RowMob = True
        RowInv = True
        RowSuppuration = False
        RowSubCalculus = False
        RowSupraCalculus = False

        ' InvolmAdvanced and BleedingVisual both start True, and BleedingVisual's assignment
        ' raises RowBleedingVisualChange.
        InvolmAdvanced = True

        BleedingVisual = True
        ScaleStart = 0 'Tannstatplinjene skal startes p cervix
        BPLIGI = False 'Tannstatplinjene skal ikke startes p bunnen av lommen


        ' A fresh control starts with UpperJaw on, HalfSize off, and both ShowValue and
        ' ShowFurc1525 on.
        UpperJaw = True
        HalfSize = False
        ShowValue = True
        ShowFurc1525 = True

        ' These two enum defaults are the last assignments, so their change events are the last
        ' ones raised while the defaults are set.
        RegisterMethod = EnumRegisterMethod.opStandard
        ShowPocketAs = EnumShowPocketAsType.opRegular

    End Sub
End Class
