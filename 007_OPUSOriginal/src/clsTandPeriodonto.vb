' Stores one tooth's periodontal examination record and exposes it surface by surface to COM
' callers. Pocket, bleeding, plaque, ret and suppuration readings each live in an eight-character
' string, where character n holds the value for the surface whose EnumSurface value is n. The
' indexed properties read one character with Mid, and they write by rebuilding the whole string
' through LetExamine or LetExamineBoolean. The SplitFromDB methods load the strings and pad or cut
' them to eight characters, and the JoinToDB methods hand them back, so a load should come before
' reads and edits for the positions to line up. A second class, clsCoordinates, only carries six
' Single coordinates and an examination type.
Option Strict Off
Option Explicit On

Imports log4net

''' <summary>
''' The ProgId attribute gives the class the COM registration name Tooth_NET.Tooth.
''' </summary>
<System.Runtime.InteropServices.ProgId("Tooth_NET.Tooth")> Public Class BTooth

    ' Number of surfaces for each tooth.
    Private Const constIntSurfaces As Short = 8

    ''' <summary>
    ''' Each value is also the 1-based character position of that surface in the per-tooth strings,
    ''' e.g. opMB = 3 reads and writes the third character.
    ''' </summary>
    Public Enum EnumSurface
        opDB = 1 'Distobuccal
        opB = 2 'Buccal
        opMB = 3 'Mesiobuccal
        opDL = 4 'Distolingual
        opL = 5 'Lingual
        opML = 6 'Mesiolingual
        opD = 7 'Distal
        opM = 8 'Mesial
    End Enum

    Enum EnumToothStatus
        opNormal = 0
        opExtraction = 1
        opMissing = 2
        opRetained = 3
        opImplant = 4
        opImplantWithCrown = 5
        opMissingOrExtractedToday = 6
    End Enum

    ''' <summary>
    ''' Eight-character strings with one character per surface, filled by the SplitFromDB methods;
    ''' the suppuration string holds '1' or '0', or a padding space.
    ''' </summary>
    Private strBleedings As String ' A string of tooth properties
    Private strPockets As String ' A string of tooth properties
    Private strPlaques As String ' A string of tooth properties
    Private strRets As String ' A string of tooth properties
    Private strSuppurations As String

    Private mintToothNr As Short ' The national tooth number
    Private mstrToothName As String ' Tooth oral or english name
    Private mopEnumStatus As EnumToothStatus
    Private mbIsDirty As Boolean ' Flags if any property have been changed
    ''' <summary>
    ''' Each field holds the single-surface value last read or written through its indexed property;
    ''' it is shared by all eight surfaces and is overwritten on every access.
    ''' </summary>
    Private mstrBleeding As String
    Private mstrPerioPocket As String
    Private mstrPlaque As String
    Private mstrRet As String
    Private mbSuppuration As Boolean

    Private mstrMob As String
    Private mbSubCalculus As Boolean
    Private mbSupraCalculus As Boolean

    Public ReadOnly Property BleedingString() As String
        Get
            BleedingString = strBleedings
        End Get
    End Property
    Public ReadOnly Property PlaqueString() As String
        Get
            PlaqueString = strPlaques
        End Get
    End Property
    Public ReadOnly Property RetString() As String
        Get
            RetString = strRets
        End Get
    End Property
    Public ReadOnly Property SuppurationString() As String
        Get
            SuppurationString = strSuppurations
        End Get
    End Property

    ''' <summary>
    ''' Unlike the measurement setters, the ToothName, ToothNr and Status setters leave IsDirty
    ''' unchanged.
    ''' </summary>
    Public Property ToothName() As String
        Get
            ToothName = mstrToothName
        End Get
        Set(ByVal Value As String)
            mstrToothName = Value
        End Set
    End Property

    Public Property ToothNr() As Short
        Get
            ToothNr = mintToothNr
        End Get
        Set(ByVal Value As Short)
            mintToothNr = Value
        End Set
    End Property

    Public Property Status() As EnumToothStatus
        Get
            Status = mopEnumStatus
        End Get
        Set(ByVal Value As EnumToothStatus)
            mopEnumStatus = Value
        End Set
    End Property

    ''' <summary>
    ''' The Mob, calculus and per-surface setters set this to True; nothing in the class resets it,
    ''' so the owner clears it through this setter.
    ''' </summary>
    Public Property IsDirty() As Boolean
        Get
            IsDirty = mbIsDirty
        End Get
        Set(ByVal Value As Boolean)
            mbIsDirty = Value
        End Set
    End Property


    Public Property Mob() As String
        Get
            Mob = mstrMob
        End Get
        Set(ByVal Value As String)
            mstrMob = Value
            IsDirty = True
        End Set
    End Property

    Public Property SubCalculus() As Boolean
        Get
            SubCalculus = mbSubCalculus
        End Get
        Set(ByVal Value As Boolean)
            mbSubCalculus = Value
            IsDirty = True
        End Set
    End Property

    Public Property SupraCalculus() As Boolean
        Get
            SupraCalculus = mbSupraCalculus
        End Get
        Set(ByVal Value As Boolean)
            mbSupraCalculus = Value
            IsDirty = True
        End Set
    End Property

    '#####################################################
    '#####################################################
    Default Public Property PerioPocket(ByVal opEnumSurface As EnumSurface) As String
        '#####################################################
        Get
            ' Being the default property, tooth(surface) without a member name reads or writes
            ' pocket depth. Any runtime error jumps to PROC_ERR and is reported through
            ' ClassError.
            On Error GoTo PROC_ERR

            ' Takes the character at the surface's enum position, e.g. opL = 5 on "45634523"
            ' yields "4".
            mstrPerioPocket = Mid(strPockets, opEnumSurface, 1)
            PerioPocket = mstrPerioPocket
            Exit Property

PROC_ERR:
            ClassError("BPerio2.Tooth", "Get PerioPocket", Err)
        End Get
        '#####################################################
        Set(ByVal Value As String)
            ' Replaces only this surface's character, and also leaves the new value in
            ' mstrPerioPocket.
            LetExamine("PerioPocket", mstrPerioPocket, strPockets, opEnumSurface, Value)
            IsDirty = True
        End Set
        '#####################################################
    End Property

    ' The default property PerioPocket under the name its caller uses (BPerios.PickOutDeepestValue reads a surface's
    ' pocket depth as Surface).
    Public ReadOnly Property Surface(ByVal opEnumSurface As EnumSurface) As String
        Get
            Surface = PerioPocket(opEnumSurface)
        End Get
    End Property
    '#####################################################

    '#####################################################
    '#####################################################
    Public Property Plaque(ByVal opEnumSurface As EnumSurface) As String
        '#####################################################
        Get
            On Error GoTo PROC_ERR

            ' Uses the same positional lookup as PerioPocket, but on the plaque string.
            mstrPlaque = Mid(strPlaques, opEnumSurface, 1)
            Plaque = mstrPlaque
            Exit Property

PROC_ERR:
            ClassError("BPerio2.Tooth", "Get Plaque", Err)
        End Get
        '#####################################################
        Set(ByVal Value As String)
            LetExamine("Plaque", mstrPlaque, strPlaques, opEnumSurface, Value)
            IsDirty = True
        End Set
        '#####################################################
    End Property
    '#####################################################

    '#####################################################
    '#####################################################
    Public Property Ret(ByVal opEnumSurface As EnumSurface) As String
        '#####################################################
        Get
            On Error GoTo PROC_ERR

            ' Uses the same positional lookup, on the ret string.
            mstrRet = Mid(strRets, opEnumSurface, 1)
            Ret = mstrRet
            Exit Property

PROC_ERR:
            ClassError("BPerio2.Tooth", "Get Ret", Err)
        End Get
        '#####################################################
        Set(ByVal Value As String)
            LetExamine("Ret", mstrRet, strRets, opEnumSurface, Value)
            IsDirty = True
        End Set
    End Property
    '#####################################################


    '#####################################################
    '#####################################################
    Public Property Suppuration(ByVal opEnumSurface As EnumSurface) As Boolean
        '#####################################################
        Get
            On Error GoTo PROC_ERR

            ' Only the character '1' counts as suppuration; '0', a padding space or any other
            ' character reads as False, e.g. "00100000" is True only for opMB.
            If Mid(strSuppurations, opEnumSurface, 1) = "1" Then
                mbSuppuration = True
            Else
                mbSuppuration = False
            End If
            Suppuration = mbSuppuration
            Exit Property

PROC_ERR:
            ClassError("BPerio2.Tooth", "Get Suppuration", Err)
        End Get
        '#####################################################
        Set(ByVal Value As Boolean)
            ' Stored as '1' or '0' so that the string keeps exactly one character per surface.
            LetExamineBoolean("Suppuration", mbSuppuration, strSuppurations, opEnumSurface, Value)
            IsDirty = True
        End Set
    End Property
    '#####################################################


    '#####################################################
    '#####################################################
    Public Property Bleeding(ByVal opEnumSurface As EnumSurface) As String
        '#####################################################
        Get
            On Error GoTo PROC_ERR

            ' Uses the same positional lookup, on the bleeding string.
            mstrBleeding = Mid(strBleedings, opEnumSurface, 1)
            Bleeding = mstrBleeding
            Exit Property

PROC_ERR:
            ClassError("BPerio2.Tooth", "Get Bleeding", Err)
        End Get
        '#####################################################
        Set(ByVal Value As String)
            LetExamine("Bleeding", mstrBleeding, strBleedings, opEnumSurface, Value)
            IsDirty = True
        End Set
    End Property
    '#####################################################

    Private Sub LetExamine(ByVal strProperty As String, ByRef strPropertyVariable As String, ByRef strToothProperty As String,
                           ByVal opEnumSurface As EnumSurface, ByVal strNewChar As String)

        'Local variable(s) to hold property value(s)

        Dim i As Short
        ' Starts as Nothing, which VB string concatenation treats as empty, so the first append
        ' yields just that one character.
        Dim strNewProperty As String

        On Error GoTo PROC_ERR

        ' Rebuilds the string position by position: the chosen surface takes strNewChar and every
        ' other position copies the old character, e.g. surface 2 with "X" on "abcdefgh" gives
        ' "aXcdefgh". The stored string should already be eight characters long, as SplitFromDB
        ' leaves it, because Mid adds nothing for positions past its end.
        For i = 1 To 8
            If i = CShort(opEnumSurface) Then
                strNewProperty = strNewProperty & strNewChar
            Else
                strNewProperty = strNewProperty & Mid(strToothProperty, i, 1)
            End If
        Next i

        ' Both ByRef targets are written only after the loop completes, so an error inside the
        ' loop leaves the caller's string and cached value as they were.
        strToothProperty = strNewProperty
        strPropertyVariable = strNewChar

        Exit Sub

PROC_ERR:
        ClassError("BPerio2.Tooth", "Let Examine: " & strProperty, Err)

    End Sub

    Private Sub LetExamineBoolean(ByVal strProperty As String, ByRef bPropertyVariable As Boolean, ByRef strToothProperty As String,
                                  ByVal opEnumSurface As EnumSurface, ByVal bNewBoolean As Boolean)

        'Local variable(s) to hold property value(s)

        Dim i As Short
        Dim strNewProperty As String
        Dim strNewChar As String

        On Error GoTo PROC_ERR

        ' Maps the Boolean to the '1' or '0' character that the Suppuration getter tests.
        If bNewBoolean Then
            strNewChar = CStr(1)
        Else
            strNewChar = CStr(0)
        End If
        ' Uses the same positional rebuild as LetExamine, with the mapped character at the chosen
        ' surface.
        For i = 1 To 8
            If i = CShort(opEnumSurface) Then
                strNewProperty = strNewProperty & strNewChar
            Else
                strNewProperty = strNewProperty & Mid(strToothProperty, i, 1)
            End If
        Next i

        ' As in LetExamine, the string and the cached Boolean change only once the rebuild
        ' succeeds.
        strToothProperty = strNewProperty
        bPropertyVariable = bNewBoolean

        Exit Sub

PROC_ERR:
        ClassError("BPerio2.Tooth", "Let Examine: " & strProperty, Err)

    End Sub

    ''' <summary>
    ''' Clears every string and Boolean measurement field, but leaves ToothNr, Status and IsDirty
    ''' unchanged.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()

        mstrToothName = ""
        mstrPerioPocket = ""
        mstrPlaque = ""
        mstrRet = ""
        mstrBleeding = ""
        mstrMob = ""
        mbSuppuration = False
        mbSubCalculus = False
        mbSupraCalculus = False

        strBleedings = ""
        strPockets = ""
        strPlaques = ""
        strRets = ""
        strSuppurations = ""

    End Sub

    ''' <summary>
    ''' Normalizes each database string to exactly eight characters by padding with spaces on the
    ''' right or cutting from the right. For example, "3 4" becomes "3 4" plus five spaces,
    ''' "123456789" becomes "12345678", and a Nothing string becomes eight spaces. Because the
    ''' parameters are ByRef, the caller's variables are changed as well. IsDirty is not touched.
    ''' </summary>
    Public Sub SplitFromDB_Pocket_Bleeding_Plaque_Ret(ByRef strPocket8 As String, ByRef strBleeding8 As String,
                                                         ByRef strPlaque8 As String, ByRef strRet8 As String)

        If Len(strPocket8) < 8 Then
            strPocket8 = strPocket8 & New String(" ", 8 - Len(strPocket8))
        ElseIf Len(strPocket8) > 8 Then
            strPocket8 = Left(strPocket8, 8)
        End If
        If Len(strBleeding8) < 8 Then
            strBleeding8 = strBleeding8 & New String(" ", 8 - Len(strBleeding8))
        ElseIf Len(strBleeding8) > 8 Then
            strBleeding8 = Left(strBleeding8, 8)
        End If
        If Len(strPlaque8) < 8 Then
            strPlaque8 = strPlaque8 & New String(" ", 8 - Len(strPlaque8))
        ElseIf Len(strPlaque8) > 8 Then
            strPlaque8 = Left(strPlaque8, 8)
        End If
        If Len(strRet8) < 8 Then
            strRet8 = strRet8 & New String(" ", 8 - Len(strRet8))
        ElseIf Len(strRet8) > 8 Then
            strRet8 = Left(strRet8, 8)
        End If

        ' The fields are assigned only after all four inputs are normalized, so the indexed
        ' properties start from eight positions each.
        strPockets = strPocket8
        strBleedings = strBleeding8
        strPlaques = strPlaque8
        strRets = strRet8

    End Sub

    ''' <summary>
    ''' Applies the same eight-character normalization to the suppuration string, which is loaded
    ''' separately from the other four; any padding spaces read as False.
    ''' </summary>
    Public Sub SplitFromDB_Suppuration(ByRef strSuppuration8 As String)

        If Len(strSuppuration8) < 8 Then
            strSuppuration8 = strSuppuration8 & New String(" ", 8 - Len(strSuppuration8))
        ElseIf Len(strSuppuration8) > 8 Then
            strSuppuration8 = Left(strSuppuration8, 8)
        End If

        strSuppurations = strSuppuration8

    End Sub

    ''' <summary>
    ''' Copies the current strings, including per-surface edits, into the caller's ByRef variables;
    ''' a field that neither SplitFromDB nor a setter has filled is handed back as Nothing.
    ''' </summary>
    Public Sub JoinToDB_Pocket_Bleeding_Plaque_Ret(ByRef strPocket8 As String, ByRef strBleeding8 As String,
                                                       ByRef strPlaque8 As String, ByRef strRet8 As String)

        strPocket8 = strPockets
        strBleeding8 = strBleedings
        strPlaque8 = strPlaques
        strRet8 = strRets

    End Sub

    ''' <summary>
    ''' Returns the suppuration string, with its '1'/'0' characters, the same way.
    ''' </summary>
    Public Sub JoinToDB_Suppuration(ByRef strSuppuration8 As String)

        strSuppuration8 = strSuppurations

    End Sub
End Class

<System.Runtime.InteropServices.ProgId("clsCoordinates_NET.clsCoordinates")> Partial Public Class clsCoordinates

    ''' <summary>
    ''' Plain storage for four x values and two y values; the class does no calculation with them.
    ''' </summary>
    Private mvarx1 As Single
    Private mvarx2 As Single
    Private mvarx3 As Single
    Private mvarx4 As Single
    Private mvary1 As Single
    Private mvary2 As Single



    Public Property y2() As Single
        Get
            y2 = mvary2
        End Get
        Set(ByVal Value As Single)
            mvary2 = Value
        End Set
    End Property

    Public Property y1() As Single
        Get
            y1 = mvary1
        End Get
        Set(ByVal Value As Single)
            mvary1 = Value
        End Set
    End Property

    Public Property x4() As Single
        Get
            x4 = mvarx4
        End Get
        Set(ByVal Value As Single)
            mvarx4 = Value
        End Set
    End Property

    Public Property x3() As Single
        Get
            x3 = mvarx3
        End Get
        Set(ByVal Value As Single)
            mvarx3 = Value
        End Set
    End Property

    Public Property x2() As Single
        Get
            x2 = mvarx2
        End Get
        Set(ByVal Value As Single)
            mvarx2 = Value
        End Set
    End Property

    Public Property x1() As Single
        Get
            x1 = mvarx1
        End Get
        Set(ByVal Value As Single)
            mvarx1 = Value
        End Set
    End Property


    ''' <summary>
    ''' The examination type is stored with the coordinates; its backing field is declared after the
    ''' property, which VB permits.
    ''' </summary>
    Public Property ExamineType() As ParodGraph.EnumExamine
        Get
            ExamineType = mvarExamineType
        End Get
        Set(ByVal Value As ParodGraph.EnumExamine)
            mvarExamineType = Value
        End Set
    End Property

    Private mvarExamineType As ParodGraph.EnumExamine
End Class
