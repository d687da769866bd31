' Holds one periodontal examination record. It keeps scalar fields for patient, employee, date and
' free-text findings, a keyed collection of BTooth objects, and three fixed-width character
' strings: Inv values (38 positions) and PLI and GI values (8 positions each).
' SplitFromDB_Inv_PLI_GI loads those strings and normalises their lengths. The indexed Inv,
' AdvInv1, AdvInv2, PLI and GI properties read and overwrite single characters in them, and
' JoinToDB_Inv_PLI_GI hands them back. Most setters raise IsDirty, and the tooth collection is
' created in the constructor and filled through Add.
Option Strict Off
Option Explicit On
''' <summary>
''' Summary description for BPerio.
''' </summary>
<System.Runtime.InteropServices.ProgIdAttribute("Perio_NET.Perio")> Public Class BPerio
    Implements System.Collections.IEnumerable

    'local variable(s) to hold property value(s)
    Private WithEvents objTooth As BTooth ' Local copy

    'local variables
    Private strInvs As String
    ''' <summary>
    ''' strPLIs and strGIs hold one character for each position 1 to 8; strInvs, declared just
    ''' above, holds 38 characters addressed through GetInvPos.
    ''' </summary>
    Private strPLIs As String
    Private strGIs As String
    Private mCol As Collection
    Private mbIsDirty As Boolean
    Private mstrInv As String
    Private mstrAdvInv1 As String
    Private mstrAdvInv2 As String
    Private mstrPLI As String
    Private mstrGI As String
    Private mlngPeriodontalExID As Integer
    Private mlngCustomer_ID As Integer
    Private mlngEmployee_ID As Integer
    Private mintPType As Short
    Private mdtmPDate As Date
    Private mstrExtOral As String
    Private mstrIntOral As String
    Private mstrXray As String
    Private mstrDiagnose As String
    Private mstrTreatPlan As String
    Private mstrSurgery As String
    Private mstrMedTreat As String
    Private mstrPrognose As String
    Private mstrComments As String
    Private mopEnumStatusType As EnumStatusType

    Enum EnumStatusType
        opStatusNormal = 0
        opStatusCancel = 1
        opStatusRollback = 2
    End Enum

    ''' <summary>
    ''' Start positions in strInvs for each tooth that has Inv values, the same numbers GetInvPos
    ''' returns; AdvInv1 and AdvInv2 read neighbouring positions around them, so for tooth 16
    ''' (position 6) they are positions 5 and 7.
    ''' </summary>
    Enum EnumToothFurc
        op14 = 1
        op15 = 3
        op16 = 6
        op17 = 9
        op18 = 12
        op24 = 14
        op25 = 16
        op26 = 19
        op27 = 22
        op28 = 25
        op36 = 28
        op37 = 30
        op38 = 32
        op46 = 34
        op47 = 36
        op48 = 38
    End Enum

    ''' <summary>
    ''' Changing the status marks the record dirty, like the text properties below.
    ''' </summary>
    Public Property StatusType() As EnumStatusType
        Get
            StatusType = mopEnumStatusType
        End Get
        Set(ByVal Value As EnumStatusType)
            mopEnumStatusType = Value
            IsDirty = True
        End Set
    End Property

    ''' <summary>
    ''' Plain flag: the setters of StatusType, the text fields and the PLI, GI, Inv, AdvInv1 and
    ''' AdvInv2 properties set it to True, while PType, PDate and the three ID properties leave it
    ''' untouched.
    ''' </summary>
    Public Property IsDirty() As Boolean
        Get
            IsDirty = mbIsDirty
        End Get
        Set(ByVal vNewValue As Boolean)
            mbIsDirty = vNewValue
        End Set
    End Property

    Public Property PType() As Short
        Get
            PType = mintPType
        End Get
        Set(ByVal vNewValue As Short)
            mintPType = vNewValue
        End Set
    End Property


    Public Property Comments() As String
        Get
            Comments = mstrComments
        End Get
        Set(ByVal vNewValue As String)
            mstrComments = vNewValue
            IsDirty = True
        End Set
    End Property

    Public Property Prognose() As String
        Get
            Prognose = mstrPrognose
        End Get
        Set(ByVal vNewValue As String)
            mstrPrognose = vNewValue
            IsDirty = True
        End Set
    End Property

    Public Property MedTreat() As String
        Get
            MedTreat = mstrMedTreat
        End Get
        Set(ByVal vNewValue As String)
            mstrMedTreat = vNewValue
            IsDirty = True
        End Set
    End Property

    Public Property Surgery() As String
        Get
            Surgery = mstrSurgery
        End Get
        Set(ByVal vNewValue As String)
            mstrSurgery = vNewValue
            IsDirty = True
        End Set
    End Property

    Public Property TreatPlan() As String
        Get
            TreatPlan = mstrTreatPlan
        End Get
        Set(ByVal vNewValue As String)
            mstrTreatPlan = vNewValue
            IsDirty = True
        End Set
    End Property

    Public Property Diagnose() As String
        Get
            Diagnose = mstrDiagnose
        End Get
        Set(ByVal vNewValue As String)
            mstrDiagnose = vNewValue
            IsDirty = True
        End Set
    End Property

    Public Property Xray() As String
        Get
            Xray = mstrXray
        End Get
        Set(ByVal vNewValue As String)
            mstrXray = vNewValue
            IsDirty = True
        End Set
    End Property

    Public Property IntOral() As String
        Get
            IntOral = mstrIntOral
        End Get
        Set(ByVal vNewValue As String)
            mstrIntOral = vNewValue
            IsDirty = True
        End Set
    End Property

    Public Property ExtOral() As String
        Get
            ExtOral = mstrExtOral
        End Get
        Set(ByVal vNewValue As String)
            mstrExtOral = vNewValue
            IsDirty = True
        End Set
    End Property

    Public Property PDate() As Date
        Get
            PDate = mdtmPDate
        End Get
        Set(ByVal vNewValue As Date)
            mdtmPDate = vNewValue
        End Set

    End Property

    Public Property Employee_ID() As Integer
        Get
            Employee_ID = mlngEmployee_ID
        End Get
        Set(ByVal vNewValue As Integer)
            mlngEmployee_ID = vNewValue
        End Set
    End Property

    Public Property Customer_ID() As Integer
        Get
            Customer_ID = mlngCustomer_ID
        End Get
        Set(ByVal vNewValue As Integer)
            mlngCustomer_ID = vNewValue
        End Set
    End Property

    Public Property PeriodontalExID() As Integer
        Get
            PeriodontalExID = mlngPeriodontalExID
        End Get
        Set(ByVal vNewValue As Integer)
            mlngPeriodontalExID = vNewValue
        End Set
    End Property

    ''' <summary>
    ''' Looks a tooth up in the Collection by its string key (the tooth number given to Add) or by
    ''' 1-based position; an unknown key or an out-of-range index makes Collection.Item raise an
    ''' error.
    ''' </summary>
    Default Public ReadOnly Property Tooth(ByVal vntIndexKey As Object) As BTooth
        Get
            Tooth = mCol.Item(vntIndexKey)
        End Get
    End Property

    ' The default property Tooth under the names its callers use (BPerios.CopyLatestRegistration reads a tooth as Item,
    ' BPerios.SaveData as Perios).
    Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BTooth
        Get
            Item = Tooth(vntIndexKey)
        End Get
    End Property

    Public ReadOnly Property Perios(ByVal vntIndexKey As Object) As BTooth
        Get
            Perios = Tooth(vntIndexKey)
        End Get
    End Property

    ''' <summary>
    ''' Returns the inner Collection object itself, so adding or removing through it changes this
    ''' record's teeth directly.
    ''' </summary>
    Public ReadOnly Property Tooths() As Collection
        Get
            Tooths = mCol
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count()
        End Get
    End Property

    ''' <summary>
    ''' Lets For Each walk the BTooth objects in the order they were added.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator
    End Function

    Public ReadOnly Property PLIString() As String
        Get
            PLIString = strPLIs
        End Get
    End Property

    Public Property PLI(ByVal intPos As Short) As String
        Get
            ' Reads the character at the 1-based intPos; a position past the end of the string
            ' yields an empty string.
            mstrPLI = Mid(strPLIs, intPos, 1)
            PLI = mstrPLI
        End Get
        Set(ByVal Value As String)
            Dim intCount As Short
            Dim strPLIs2 As String

            ' Rebuilds all eight positions, substituting Value at intPos: with strPLIs "12345678",
            ' intPos 3 and Value "x" the result is "12x45678". An intPos outside 1 to 8 leaves the
            ' string as it was, and the string keeps eight characters only while Value is a single
            ' character.
            For intCount = 1 To 8
                If intCount = intPos Then
                    strPLIs2 = strPLIs2 & Value
                Else
                    strPLIs2 = strPLIs2 & Mid(strPLIs, intCount, 1)
                End If
            Next intCount
            strPLIs = strPLIs2
            mstrPLI = Value
            IsDirty = True
        End Set
    End Property

    Public ReadOnly Property GIString() As String
        Get
            GIString = strGIs
        End Get
    End Property

    ''' <summary>
    ''' Same one-character-per-position scheme as PLI, applied to strGIs.
    ''' </summary>
    Public Property GI(ByVal intPos As Short) As String
        Get
            mstrGI = Mid(strGIs, intPos, 1)
            GI = mstrGI
        End Get
        Set(ByVal Value As String)
            Dim intCount As Short
            Dim strGIs2 As String

            For intCount = 1 To 8
                If intCount = intPos Then
                    strGIs2 = strGIs2 & Value
                Else
                    strGIs2 = strGIs2 & Mid(strGIs, intCount, 1)
                End If
            Next intCount
            strGIs = strGIs2
            mstrGI = Value
            IsDirty = True
        End Set
    End Property

    Public Property Inv(ByVal intToothNr As Short) As String
        Get
            Dim intInvPos As EnumToothFurc

            On Error GoTo ErrLabel

            ' GetInvPos returns 0 for a tooth number without a position, in which case the getter
            ' returns Nothing and the setter changes nothing.
            intInvPos = GetInvPos(intToothNr)
            If intInvPos = 0 Then
                Exit Property
            End If
            mstrInv = Mid(strInvs, intInvPos, 1)
            Inv = mstrInv
            Exit Property

ErrLabel:
            ' Any runtime error in the accessor is handed to ClassError together with the class
            ' and member name.
            ClassError("BPerio2.Perio", "Get Inv", Err)
        End Get
        Set(ByVal Value As String)
            Dim intInvPos As EnumToothFurc
            Dim strInvs2 As String

            On Error GoTo ErrLabel

            intInvPos = GetInvPos(intToothNr)
            If intInvPos = 0 Then
                Exit Property
            End If
            ' Splices Value in while keeping 38 characters: for tooth 16 (position 6) the result
            ' is the first five characters, then Value, then the last 32 characters.
            strInvs2 = Left(strInvs, intInvPos - 1)
            strInvs2 = strInvs2 & Value
            strInvs2 = strInvs2 & Right(strInvs, 38 - intInvPos)
            strInvs = strInvs2
            mstrInv = Value
            IsDirty = True
            Exit Property

ErrLabel:
            ClassError("BPerio2.Perio", "Let Inv", Err)
        End Set
    End Property

    Public Property AdvInv1(ByVal intToothNr As Short) As String
        Get
            Dim intInvPos As EnumToothFurc

            On Error GoTo ErrLabel

            intInvPos = GetInvPos(intToothNr)
            If intInvPos = 0 Then
                Exit Property
            End If
            ' The AdvInv1 slot sits after the Inv slot for teeth 14 and 15, on it for 24 and 25,
            ' and before it for every other tooth; tooth 14 reads position 2, tooth 24 position 14
            ' and tooth 16 position 5.
            Select Case intToothNr
                Case 14, 15 : mstrAdvInv1 = Mid(strInvs, intInvPos + 1, 1)
                Case 24, 25 : mstrAdvInv1 = Mid(strInvs, intInvPos, 1)
                Case Else : mstrAdvInv1 = Mid(strInvs, intInvPos - 1, 1)
            End Select
            AdvInv1 = mstrAdvInv1
            Exit Property

ErrLabel:
            ClassError("BPerio2.Perio", "Get AdvInv1", Err)
        End Get
        Set(ByVal Value As String)
            Dim intInvPos As EnumToothFurc
            Dim strInvs2 As String

            On Error GoTo ErrLabel

            ' Same slot choice as the getter; every tooth number without a position falls into
            ' Case Else and yields 0 - 1 = -1, which the check below turns into an early exit.
            Select Case intToothNr
                Case 14, 15 : intInvPos = GetInvPos(intToothNr) + 1
                Case 24, 25 : intInvPos = GetInvPos(intToothNr)
                Case Else : intInvPos = GetInvPos(intToothNr) - 1
            End Select
            If intInvPos = -1 Then
                Exit Property
            End If

            ' The guards skip the Left part for position 1 and the Right part for position 38, the
            ' two ends of the string.
            If intInvPos > 1 Then
                strInvs2 = Left(strInvs, intInvPos - 1)
            End If
            strInvs2 = strInvs2 & Value
            If intInvPos < 38 Then
                strInvs2 = strInvs2 & Right(strInvs, 38 - intInvPos)
            End If
            strInvs = strInvs2
            mstrAdvInv1 = Value
            IsDirty = True
            Exit Property

ErrLabel:
            ClassError("BPerio2.Perio", "Let AdvInv1", Err)
        End Set
    End Property

    Public Property AdvInv2(ByVal intToothNr As Short) As String
        Get
            Dim intInvPos As EnumToothFurc

            On Error GoTo ErrLabel

            intInvPos = GetInvPos(intToothNr)
            If intInvPos = 0 Then
                Exit Property
            End If
            ' AdvInv2 shares the Inv slot for teeth 14 and 15 and uses the following position for
            ' all others, so tooth 16 reads position 7.
            Select Case intToothNr
                Case 14, 15 : mstrAdvInv2 = Mid(strInvs, intInvPos, 1)
                Case Else : mstrAdvInv2 = Mid(strInvs, intInvPos + 1, 1)
            End Select
            AdvInv2 = mstrAdvInv2
            Exit Property

ErrLabel:
            ClassError("BPerio2.Perio", "Get AdvInv2", Err)
        End Get
        Set(ByVal Value As String)
            Dim intInvPos As EnumToothFurc
            Dim strInvs2 As String

            On Error GoTo ErrLabel

            Select Case intToothNr
                Case 14, 15 : intInvPos = GetInvPos(intToothNr)
                Case Else : intInvPos = GetInvPos(intToothNr) + 1
            End Select
            ' The test calls GetInvPos again because intInvPos has already been shifted by one for
            ' most teeth and would not be 0 for an unknown tooth.
            If GetInvPos(intToothNr) = 0 Then
                Exit Property
            End If

            strInvs2 = Left(strInvs, intInvPos - 1)
            strInvs2 = strInvs2 & Value
            strInvs2 = strInvs2 & Right(strInvs, 38 - intInvPos)
            strInvs = strInvs2
            mstrAdvInv2 = Value
            IsDirty = True
            Exit Property

ErrLabel:
            ClassError("BPerio2.Perio", "Let AdvInv2", Err)
        End Set
    End Property

    Private Sub Class_Initialize_Renamed()
        ' Called from New, so the collection exists before Add, Tooth or Count are used.
        On Error GoTo ErrLabel
        'creates the collection when this class is created
        mCol = New Collection
        Exit Sub

ErrLabel:
        ClassError("BPerio2.Perio", "Class_Initialize", Err)
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        ' Resume Next lets every reset below run even if one assignment fails.
        On Error Resume Next 'catch all errors
        'destroys collection when this class is terminated
        mstrInv = ""
        mstrAdvInv1 = ""
        mstrAdvInv2 = ""
        mstrPLI = ""
        mstrGI = ""
        mstrExtOral = ""
        mstrIntOral = ""
        mstrXray = ""
        mstrDiagnose = ""
        mstrTreatPlan = ""
        mstrSurgery = ""
        mstrMedTreat = ""
        mstrPrognose = ""
        mstrComments = ""
        strInvs = ""
        strPLIs = ""
        strGIs = ""
        mCol = Nothing
        objTooth = Nothing
    End Sub

    ''' <summary>
    ''' Stores the tooth under strToothNr as its key, which Tooth, Item and Perios use later; a key
    ''' that is already present makes Collection.Add raise an error. The parameter objTooth hides
    ''' the field of the same name, so the field is not set here.
    ''' </summary>
    Public Function Add(ByRef objTooth As BTooth, ByRef strToothNr As String) As BTooth
        'add the item to the collection
        mCol.Add(objTooth, strToothNr)
        Add = objTooth
    End Function

    ''' <summary>
    ''' Accepts the same string key or 1-based index as Tooth.
    ''' </summary>
    Public Sub Remove(ByRef vntIndexKey As Object)
        'remove an item from the collection
        mCol.Remove(vntIndexKey)
    End Sub

    ''' <summary>
    ''' Maps a tooth number to its Inv position in strInvs, using the same values as EnumToothFurc;
    ''' any other number leaves the return value at its default 0, which the callers treat as having
    ''' no slot.
    ''' </summary>
    Private Function GetInvPos(ByVal intToothNr As Short) As EnumToothFurc

        Select Case intToothNr
            Case 14
                GetInvPos = 1
            Case 15
                GetInvPos = 3
            Case 16
                GetInvPos = 6
            Case 17
                GetInvPos = 9
            Case 18
                GetInvPos = 12
            Case 24
                GetInvPos = 14
            Case 25
                GetInvPos = 16
            Case 26
                GetInvPos = 19
            Case 27
                GetInvPos = 22
            Case 28
                GetInvPos = 25
            Case 36
                GetInvPos = 28
            Case 37
                GetInvPos = 30
            Case 38
                GetInvPos = 32
            Case 46
                GetInvPos = 34
            Case 47
                GetInvPos = 36
            Case 48
                GetInvPos = 38
        End Select
    End Function

    ''' <summary>
    ''' Normalises the three database strings to the fixed widths the positional properties rely on,
    ''' padding with spaces or cutting the tail: a PLI value "123" becomes "123" followed by five
    ''' spaces. A Nothing argument has length 0 and becomes all spaces. The parameters are ByRef, so
    ''' the caller's variables receive the normalised strings too.
    ''' </summary>
    Public Sub SplitFromDB_Inv_PLI_GI(ByRef strInv30 As String, ByRef strPLI8 As String, ByRef strGI8 As String)

        If Len(strInv30) < 38 Then
            strInv30 = strInv30 & Space(38 - Len(strInv30))
        ElseIf Len(strInv30) > 38 Then
            strInv30 = Left(strInv30, 38)
        End If
        If Len(strPLI8) < 8 Then
            strPLI8 = strPLI8 & Space(8 - Len(strPLI8))
        ElseIf Len(strPLI8) > 8 Then
            strPLI8 = Left(strPLI8, 8)
        End If
        If Len(strGI8) < 8 Then
            strGI8 = strGI8 & Space(8 - Len(strGI8))
        ElseIf Len(strGI8) > 8 Then
            strGI8 = Left(strGI8, 8)
        End If

        strInvs = strInv30
        strPLIs = strPLI8
        strGIs = strGI8

    End Sub

    ''' <summary>
    ''' Returns the current strings through the ByRef parameters with no length check of its own.
    ''' </summary>
    Public Sub JoinToDB_Inv_PLI_GI(ByRef strInv30 As String, ByRef strPLI8 As String, ByRef strGI8 As String)

        strInv30 = strInvs
        strPLI8 = strPLIs
        strGI8 = strGIs

    End Sub
End Class
