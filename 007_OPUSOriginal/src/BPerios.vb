' Holds periodontal examination objects (BPerio) in a VB Collection and connects them to a DBPerio
' data object for saving and listing. SaveData takes the first examination held, flattens its
' per-tooth readings into one string per measurement, and inserts or updates it through objDB,
' raising PerioInserted or PerioUpdated. Get_ID_Date_EmployeeID and GetIDDateEmployeeID read a
' customer's examinations from objDB into a two-dimensional array, optionally led by an empty line
' dated today. Helper functions convert the values 10-12 to and from the letters A-C and format
' tooth numbers, and settings are fetched lazily and cached. SaveData needs at least one
' examination added first.
Option Strict Off
Option Explicit On
Imports OPUS.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

<System.Runtime.InteropServices.ProgId("Perios_NET.Perios")>
Partial Public Class BPerios
    Implements System.Collections.IEnumerable

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'BPerios
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Event PerioDeleted As PerioDeletedEventHandler
    ''' <summary>
    ''' PerioInserted is raised by SaveData only after a nonzero insert result, and PerioUpdated
    ''' after an update call that returns without error.
    ''' </summary>
    Public Event PerioInserted As PerioInsertedEventHandler
    Public Event PerioUpdated As PerioUpdatedEventHandler

    'local variable to hold collection
    Private mCol As Collection

    ''' <summary>
    ''' Data-access object created in the constructor. The database reads and writes in this class
    ''' (SaveData and both list methods) all go through it.
    ''' </summary>
    Private WithEvents objDB As DBPerio

    Private Const constIntSurfaces As Short = 8

    Const constStrAppName As String = "Opus"
    Const constStrSection As String = "Parod"

    ''' <summary>
    ''' Both settings fields start as Nothing and are filled on first use by the Setting and
    ''' MyParodSettings properties.
    ''' </summary>
    Private _setting As Global.OPUS.Global.OpusSetting
    Private _parodSettings As Global.OPUS.General.GroupSetting

    ''' <summary>
    ''' Creates the collection and the data object. A failure is reported through ClassError instead
    ''' of escaping the constructor, so a field may then still be Nothing.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        On Error GoTo ErrHandler
        mCol = New Collection

        objDB = New DBPerio
        Exit Sub
ErrHandler:
        ClassError("BPerio2.Perios", "Class_Initialize", Err)
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        On Error Resume Next
        mCol = Nothing
        objDB = Nothing
    End Sub

    ''' <summary>
    ''' Passes the connection string to objDB, which holds the connection used by SaveData and both
    ''' list methods.
    ''' </summary>
    Public Sub IniConnection2(ByVal strCon As String)
        objDB.IniConnection2(strCon)
    End Sub

    Public Sub EraseConnection()
        objDB.EraseConnection()
    End Sub

    ''' <summary>
    ''' Returns the same object it was given. An examination with a real ID is stored under that ID
    ''' as key, so it can be fetched by ID later. One with ID "0" is added without a key and can
    ''' only be reached by position. A duplicate key makes the Collection raise an error, which is
    ''' not caught here and reaches the caller.
    ''' </summary>
    Public Function Add(ByVal objPerio As BPerio) As BPerio
        Dim strIndex As String

        strIndex = objPerio.PeriodontalExID
        If strIndex <> "0" Then
            'set the properties passed into the method
            mCol.Add(objPerio, strIndex)
        Else
            'set the properties passed into the method
            mCol.Add(objPerio)
        End If

        Add = objPerio
    End Function

    ''' <summary>
    ''' Accepts either a 1-based position or a string key. An unknown index or key raises the
    ''' Collection's error to the caller, because this property has no handler.
    ''' </summary>
    Default Public ReadOnly Property Perio(ByVal vntIndexKey As Object) As BPerio
        Get
            'used when referencing an element in the collection
            'vntIndexKey contains either the Index or Key to the collection,
            'this is why it is declared as a Variant
            'Syntax: Set foo = x.Item(xyz) or Set foo = x.Item(5)
            Perio = mCol(vntIndexKey)
        End Get
    End Property

    ' The default property Perio under the name its callers use (BPerios.RecordSets, .Helpers, .EnumsAndStatus read an
    ' examination as Item).
    Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BPerio
        Get
            Item = Perio(vntIndexKey)
        End Get
    End Property


    Public ReadOnly Property Count() As Integer
        Get
            'used when retrieving the number of elements in the
            'collection. Syntax: Debug.Print x.Count
            Count = mCol.Count()
        End Get
    End Property


    ''' <summary>
    ''' Hands out the Collection's own enumerator, so For Each over this object yields the BPerio
    ''' items in the order they were added.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator
    End Function

    Public Sub Remove(ByVal vntIndexKey As Object)
        'used when removing an element from the collection
        'vntIndexKey contains either the Index or Key, which is why
        'it is declared as a Variant
        'Syntax: x.Remove(xyz)
        On Error GoTo ErrHandler
        ' A bad index or key is reported through ClassError and is not thrown to the caller.
        mCol.Remove(vntIndexKey)
        Exit Sub
ErrHandler:
        ClassError("BPerio2.Perios", "Remove", Err)
    End Sub

    Public Function SaveData(ByVal bNew As Boolean) As Integer
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        ' Syntx      : SaveData (New = True, Update = False)
        ' Description: Saves Data of the first perio in the
        '              collection
        ' Parameters :
        '                Argument | Description
        '              ------------------------------------
        '                New      | Insert New record?
        '                Update   | Update existing record?
        '
        ' Returns    : Inserted record count on insert
        '              0 on update or error
        ' Attributes :
        ' -
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        On Error GoTo ErrHandler
        Dim objPerio As BPerio
        Dim strBlood, strDepth As String
        Dim strpocket As String
        Dim strInvBlood As String
        Dim strInvPoc As String
        Dim strStatus As String, strPLI As String
        Dim intRet As Integer
        Dim shtTooth As Short
        Dim strSuppuration As String
        Dim strMob As String
        Dim strSubscalc As String, strSupracalc As String

        ' Only the first examination in the collection is saved. With an empty collection this
        ' lookup fails and control jumps to ErrHandler, so the function returns 0 and raises no
        ' event.
        objPerio = Perio(1)


        ' Walks the permanent teeth quadrant by quadrant: 11-18, 21-28, 31-38 and 41-48, 32 teeth
        ' in all. Each measurement string is the per-tooth pieces joined in exactly this order,
        ' and that joined string is what the database receives.
        For shtTooth = 11 To 48
            Dim strTempBP, strTempBA, strTempPI, strTempPO As String
            Dim strTempSupp As String
            objPerio.Perios(shtTooth.ToString).JoinToDB_Pocket_Bleeding_Plaque_Ret(strTempBP, strTempBA, strTempPI, strTempPO)
            ' The accumulators start as Nothing, and VB concatenation treats Nothing as empty, so
            ' the first tooth's piece simply begins each string.
            strpocket = strpocket + strTempBP
            strBlood = strBlood + strTempBA
            strStatus = strStatus + strTempPI
            strDepth = strDepth + strTempPO

            objPerio.Perios(shtTooth.ToString).JoinToDB_Suppuration(strTempSupp)
            strSuppuration = strSuppuration + strTempSupp
            strMob = strMob + objPerio.Perios(shtTooth.ToString).Mob
            ' Calculus flags take one character per tooth, "1" when set and "0" when not. If only
            ' tooth 11 has SubCalculus set, the result is "1" followed by 31 zeros.
            If objPerio.Perios(shtTooth.ToString).SubCalculus Then
                strSubscalc = strSubscalc + "1"
            Else
                strSubscalc = strSubscalc + "0"
            End If
            If objPerio.Perios(shtTooth.ToString).SupraCalculus Then
                strSupracalc = strSupracalc + "1"
            Else
                strSupracalc = strSupracalc + "0"
            End If

            ' Adding 2 at a quadrant's last tooth, before Next adds 1, jumps straight to the next
            ' quadrant: 18 + 2 = 20, then Next makes it 21. This skips 19-20, 29-30 and 39-40, and
            ' 48 is left alone so the loop ends normally.
            Select Case shtTooth
                Case 18, 28, 38
                    shtTooth = shtTooth + 2
            End Select

        Next shtTooth


        ' Examination-wide values, which are not per tooth, are filled into the three out
        ' parameters after the loop by the examination's own join method.
        objPerio.JoinToDB_Inv_PLI_GI(strInvPoc, strInvBlood, strPLI)

        SaveData = 0
        '
        ' Update or Insert?
        '
        If bNew Then
            '  Set prarameters for insert and insert user
            intRet = objDB.AddNew(objPerio.Customer_ID, objPerio.Employee_ID, objPerio.PType, Today, objPerio.ExtOral, objPerio.IntOral, objPerio.Xray, objPerio.Diagnose, objPerio.TreatPlan, objPerio.Surgery, objPerio.MedTreat, objPerio.Prognose, objPerio.Comments, strInvBlood, strPLI, strInvPoc, strMob, strpocket, strStatus, strDepth, strBlood, objPerio.StatusType, strSuppuration, strSubscalc, strSupracalc)

            'Return inserted user count if no errror
            SaveData = intRet
            ' The value returned by AddNew is both the function result and the argument of
            ' PerioInserted, and the event fires only when that value is nonzero. The insert uses
            ' today's date and also sends the customer and type, which the update call does not
            ' pass.
            If intRet <> 0 Then
                RaiseEvent PerioInserted(intRet)
            End If
        Else
            '  Set prarameters for updating user
            objDB.Update(objPerio.PeriodontalExID, objPerio.Employee_ID, objPerio.ExtOral, objPerio.IntOral, objPerio.Xray, objPerio.Diagnose, objPerio.TreatPlan, objPerio.Surgery, objPerio.MedTreat, objPerio.Prognose, objPerio.Comments, strInvBlood, strPLI, strInvPoc, strMob, strpocket, strStatus, strDepth, strBlood, objPerio.StatusType, strSuppuration, strSubscalc, strSupracalc)

            ' Update identifies the record by PeriodontalExID. On this path the function result
            ' stays 0, and the event is raised whenever Update returns without error.
            RaiseEvent PerioUpdated(objPerio.PeriodontalExID)
        End If

        ' Releases only this local reference; the examination stays in the collection.
        objPerio = Nothing

        Exit Function
ErrHandler:
        ' Any error above ends here. The result keeps its value from before the failure, which is
        ' 0 unless the insert had already set it.
        ClassError("BPerio2.Perios", "SaveData", Err)
    End Function


    ''' <summary>
    ''' The OpusSetting is created with argument False on first read, and that one instance is
    ''' reused on every later read.
    ''' </summary>
    Public ReadOnly Property Setting() As OPUS.Global.OpusSetting
        Get
            If _setting Is Nothing Then
                _setting = New Global.OPUS.Global.OpusSetting(False)
            End If
            Return _setting
        End Get
    End Property

    ''' <summary>
    ''' Fetched from Setting on first read and cached. Later reads return the cached group without
    ''' asking Setting again.
    ''' </summary>
    Public ReadOnly Property MyParodSettings() As Global.OPUS.General.GroupSetting
        Get
            If _parodSettings Is Nothing Then
                _parodSettings = Setting.GetSettingGroup(12000)
            End If
            Return _parodSettings
        End Get
    End Property

    Public Function AdjustValueToDB(ByVal varData As Object) As String
        ' **********************************************************************************
        ' Description: Default to zero if no data
        '              specified or convert 10 to "A", 11 to "B", 12 to "C"
        ' Syntax :     AdjustValueToDB(ADO_recordset.Fields(name).value)
        ' Parameters: - varData - a ADO Field
        ' Returns :    Adjusted Value
        ' Modified : 980817
        '            3.5.99 Removed Default:1 from Select
        '            22.03.00 "" to 0
        ' **********************************************************************************

        ' If no data, default to zero
        If IsDBNull(varData) OrElse Len(varData) < 1 OrElse varData.ToString = "" OrElse varData.ToString = " " Then
            ' Assigning the number 0 to this String result gives "0", so DBNull, empty and
            ' single-space input all produce "0".
            AdjustValueToDB = 0
        Else
            ' Only the exact strings "10", "11" and "12" become a letter, keeping the value one
            ' character wide. For example, 11 gives "B", while "9" or "13" pass through unchanged
            ' as text.
            Select Case varData.ToString
                Case "10"
                    AdjustValueToDB = "A"
                Case "11"
                    AdjustValueToDB = "B"
                Case "12"
                    AdjustValueToDB = "C"
                Case Else
                    AdjustValueToDB = varData
            End Select
        End If

    End Function

    Public Function ConvertValueFromDB(ByVal varData As Object) As Short
        ' **********************************************************************************
        ' Description: Default to zero if no data
        '              specified or convert "A" to 10, "B" to 11, "C" to 12
        ' Syntax :     ConvertValueFromDB(ADO_recordset.Fields(name).value)
        ' Parameters: - varData - a ADO Field
        ' Returns :    Adjusted Value
        '        ' **********************************************************************************
        '         28.10.2000
        'Select CrystalReport.s Case needs short -> converted to short. 
        ' **********************************************************************************

        ' If no data, default to zero
        If IsDBNull(varData) OrElse Len(varData) < 1 OrElse varData = "" OrElse varData = " " Then
            ' DBNull, empty and single-space input give the number 0, because the result is a
            ' Short.
            ConvertValueFromDB = 0
        Else
            ' Letters in either case map back to 10-12, so "b" gives 11. Any other value is
            ' converted implicitly to Short under Option Strict Off, so "7" gives 7.
            Select Case varData
                Case "A", "a" : ConvertValueFromDB = 10
                Case "B", "b" : ConvertValueFromDB = 11
                Case "C", "c" : ConvertValueFromDB = 12
                Case Else
                    ConvertValueFromDB = varData
            End Select

        End If

    End Function

    Public Function ConvValFromDB(ByVal varData As Object) As String
        ' **********************************************************************************
        ' Description: Default to empty if no data
        '              specified or convert "A" to 10, "B" to 11, "C" to 12
        ' Syntax :     ConvValFromDB(ADO_recordset.Fields(name).value)
        ' Parameters: - varData - a ADO Field
        ' Returns :    Adjusted Value
        ' Modified : 19.02.2005
        ' Used by frmPERIOMap, it needs a string
        ' **********************************************************************************

        ' If no data, default to empty
        If IsDBNull(varData) OrElse Len(varData) < 1 OrElse varData = "" OrElse varData = " " Then
            ' Unlike ConvertValueFromDB, missing input gives an empty string instead of 0, so a
            ' blank reading stays blank.
            ConvValFromDB = ""
        Else
            ' Uses the same letter mapping, but the result stays text: "C" gives "12", and "5"
            ' comes back as "5".
            Select Case varData
                Case "A", "a" : ConvValFromDB = "10"
                Case "B", "b" : ConvValFromDB = "11"
                Case "C", "c" : ConvValFromDB = "12"
                Case Else
                    ConvValFromDB = varData
            End Select

        End If
    End Function


    Public Function GetToothName(ByVal intToothNr As Short, Optional ByVal opEnumToothsystem As EnumToothSystem = EnumToothSystem.opTSInternational) As String
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        ' Syntax      : GetToothName(intToothNumber as Integer, _
        '                            Optional opEnumToothsystem As EnumToothSystem = 1)
        '
        ' Parameters  : - intTooth  -
        '               - opEnumToothsystem Format string, Default = 1
        'i.e.: numbers = tooth-numbering in int-standard,
        '                tooth-numbering in usa-standard
        '
        ' Description : Vis eindeutiger Tooth-Name
        '
        ' Requires    :
        '
        ' Returns     : Tooth-Name
        '
        ' Attributes  :
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        On Error GoTo ErrHandler

        If IsDBNull(intToothNr) Then Exit Function


        If IsNumeric(intToothNr) Then
            ' Only the American option reformats the number. Any other system takes Case Else and
            ' returns the number as text, so 26 gives "26".
            Select Case opEnumToothsystem
                'tooth-numbering in usa-standard
                Case BPerios.EnumToothSystem.opTSAmerican 'has to be done twice'
                    'due to pocket readein
                    Select Case intToothNr
                        ' Quadrant 11-18 becomes the digit followed by "+", so 13 gives "3+". The
                        ' other quadrants place the sign the same way: 23 gives "+3", 33 gives
                        ' "-3" and 43 gives "3-".
                        Case 11 To 18 : Select Case intToothNr
                                Case 11 : GetToothName = "1" & "+"
                                Case 12 : GetToothName = "2" & "+"
                                Case 13 : GetToothName = "3" & "+"
                                Case 14 : GetToothName = "4" & "+"
                                Case 15 : GetToothName = "5" & "+"
                                Case 16 : GetToothName = "6" & "+"
                                Case 17 : GetToothName = "7" & "+"
                                Case 18 : GetToothName = "8" & "+"
                            End Select
                        Case 21 To 28 : Select Case intToothNr
                                Case 21 : GetToothName = "+" & "1"
                                Case 22 : GetToothName = "+" & "2"
                                Case 23 : GetToothName = "+" & "3"
                                Case 24 : GetToothName = "+" & "4"
                                Case 25 : GetToothName = "+" & "5"
                                Case 26 : GetToothName = "+" & "6"
                                Case 27 : GetToothName = "+" & "7"
                                Case 28 : GetToothName = "+" & "8"
                            End Select
                        Case 31 To 38 : Select Case intToothNr
                                Case 31 : GetToothName = "-" & "1"
                                Case 32 : GetToothName = "-" & "2"
                                Case 33 : GetToothName = "-" & "3"
                                Case 34 : GetToothName = "-" & "4"
                                Case 35 : GetToothName = "-" & "5"
                                Case 36 : GetToothName = "-" & "6"
                                Case 37 : GetToothName = "-" & "7"
                                Case 38 : GetToothName = "-" & "8"
                            End Select
                        Case 41 To 48 : Select Case intToothNr
                                Case 41 : GetToothName = "1" & "-"
                                Case 42 : GetToothName = "2" & "-"
                                Case 43 : GetToothName = "3" & "-"
                                Case 44 : GetToothName = "4" & "-"
                                Case 45 : GetToothName = "5" & "-"
                                Case 46 : GetToothName = "6" & "-"
                                Case 47 : GetToothName = "7" & "-"
                                Case 48 : GetToothName = "8" & "-"
                            End Select
                        Case Else
                            ' Teeth 51-55, 61-65, 71-75 and 81-85 get a two-digit "0n" with the
                            ' same sign placement, so 52 gives "02+" and 74 gives "-04". Any
                            ' number not listed, such as 19 or 56, matches no Case, and the
                            ' function returns Nothing.
                            Select Case intToothNr
                                Case 51 : GetToothName = "01" & "+"
                                Case 52 : GetToothName = "02" & "+"
                                Case 53 : GetToothName = "03" & "+"
                                Case 54 : GetToothName = "04" & "+"
                                Case 55 : GetToothName = "05" & "+"
                                Case 61 : GetToothName = "+" & "01"
                                Case 62 : GetToothName = "+" & "02"
                                Case 63 : GetToothName = "+" & "03"
                                Case 64 : GetToothName = "+" & "04"
                                Case 65 : GetToothName = "+" & "05"
                                Case 71 : GetToothName = "-" & "01"
                                Case 72 : GetToothName = "-" & "02"
                                Case 73 : GetToothName = "-" & "03"
                                Case 74 : GetToothName = "-" & "04"
                                Case 75 : GetToothName = "-" & "05"
                                Case 81 : GetToothName = "01" & "-"
                                Case 82 : GetToothName = "02" & "-"
                                Case 83 : GetToothName = "03" & "-"
                                Case 84 : GetToothName = "04" & "-"
                                Case 85 : GetToothName = "05" & "-"
                            End Select
                    End Select

                Case Else 'tooth-numbering in int-standard
                    GetToothName = intToothNr
            End Select
        Else
            Exit Function
        End If

        Exit Function

ErrHandler:
        ' After ClassError reports the error, the function returns Nothing.
        ClassError("BPerio2.Perios", "GetToothName", Err)
        Exit Function

    End Function


    Public Function Get_ID_Date_EmployeeID(ByRef varPerioIDDateArray(,) As Object, ByVal lngCustomerID As Integer, ByVal lngEmployeeID As Integer, ByVal bOnlyShow As Boolean) As Boolean

        On Error GoTo ErrHandler
        Dim shtDBRecords As Short

        Dim objADORecClone As ADODB.Recordset


        ' The recordset holds one customer's examinations. The ByRef array is replaced by ReDim,
        ' and each row holds the ID, the date and the employee ID in columns 0 to 2.
        objADORecClone = objDB.Get_ID_Date_EmployeeID(lngCustomerID)

        ' *********************************************************************
        ' * First record from database today? does not matter if bOnlyShow = True
        ' *********************************************************************
        If Not bOnlyShow Then ' do only if bOnlyShow is false
            If Not objADORecClone.EOF Then
                ' Only the first record's date is compared with today. If it differs, the array
                ' gets RecordCount + 1 rows and row 0 is an empty line with ID "-1", today's short
                ' date and the given employee. For example, 3 earlier records give rows 0-3, and
                ' the records fill rows 1-3. If the first record is dated today, records fill rows
                ' 0 to RecordCount - 1.
                If ifDateNull(objADORecClone.Fields("PDate").Value) <> Today Then

                    ' Different date - create an array with one empty line
                    ReDim varPerioIDDateArray(objADORecClone.RecordCount, 2)
                    varPerioIDDateArray(0, 0) = "-1"
                    varPerioIDDateArray(0, 1) = VB6.Format(Today, "Short date")
                    varPerioIDDateArray(0, 2) = CStr(lngEmployeeID)
                    shtDBRecords = 1

                Else
                    ' Same date - no empty line
                    ReDim varPerioIDDateArray(objADORecClone.RecordCount - 1, 2)
                    shtDBRecords = 0

                End If
                Get_ID_Date_EmployeeID = True

                ' The write position starts at 1 or 0 depending on the empty line, and each record
                ' takes the next row. This relies on RecordCount equalling the number of records
                ' read.
                Do While Not objADORecClone.EOF
                    varPerioIDDateArray(shtDBRecords, 0) = objADORecClone.Fields("PeriodontalExID").Value
                    varPerioIDDateArray(shtDBRecords, 1) = ifDateNull(objADORecClone.Fields("PDate").Value)
                    varPerioIDDateArray(shtDBRecords, 2) = objADORecClone.Fields("Employee_ID").Value
                    shtDBRecords = shtDBRecords + 1

                    objADORecClone.MoveNext()
                Loop
            Else
                ' With no stored examinations the array holds only the empty line, so callers
                ' outside show-only mode get at least one row.
                ReDim varPerioIDDateArray(0, 2)
                Get_ID_Date_EmployeeID = True
                varPerioIDDateArray(0, 0) = "-1"
                varPerioIDDateArray(0, 1) = VB6.Format(Today, "Short date")
                varPerioIDDateArray(0, 2) = CStr(lngEmployeeID)

            End If
        Else ' bOnlyShow = true, no empty line at beginning
            ' In show-only mode no empty line is added. With no records, the array is left as
            ' passed in and the function returns False, its default.
            If Not objADORecClone.EOF Then

                ReDim varPerioIDDateArray(objADORecClone.RecordCount - 1, 2)
                shtDBRecords = 0
                Get_ID_Date_EmployeeID = True

                Do While Not objADORecClone.EOF
                    varPerioIDDateArray(shtDBRecords, 0) = objADORecClone.Fields("PeriodontalExID").Value
                    varPerioIDDateArray(shtDBRecords, 1) = ifDateNull(objADORecClone.Fields("PDate").Value)
                    varPerioIDDateArray(shtDBRecords, 2) = objADORecClone.Fields("Employee_ID").Value
                    shtDBRecords = shtDBRecords + 1

                    objADORecClone.MoveNext()
                Loop
            End If
        End If

        ' On the normal path the recordset is closed here. The handler below closes it only when
        ' it was assigned and is still open (State not 0).
        objADORecClone.Close()
        objADORecClone = Nothing
        Exit Function

ErrHandler:
        If objADORecClone IsNot Nothing AndAlso objADORecClone.State <> 0 Then
            objADORecClone.Close()
        End If
        objADORecClone = Nothing

        ' The result keeps its value from before the error, which is False unless it had already
        ' been set to True.
        ClassError("BPerio2.Perios", "Get_ID_Date_EmployeeID", Err)
        Exit Function

    End Function

    ''' <summary>
    ''' Builds the same array as Get_ID_Date_EmployeeID but returns an Integer. It returns 1 when an
    ''' array was built and 2 in show-only mode when the customer has no examinations. It returns 0
    ''' if an error occurs before either value is set.
    ''' </summary>
    Public Function GetIDDateEmployeeID(ByRef varPerioIDDateArray(,) As Object, ByVal lngCustomerID As Integer, ByVal lngEmployeeID As Integer, ByVal bOnlyShow As Boolean) As Integer

        On Error GoTo ErrHandler
        Dim shtDBRecords As Short

        Dim objADORecClone As ADODB.Recordset

        objADORecClone = objDB.Get_ID_Date_EmployeeID(lngCustomerID)


        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        ' Erster Record aus DB heute - alles ok:
        ' Do Until...
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        If Not bOnlyShow Then
            If Not objADORecClone.EOF Then
                If ifDateNull(objADORecClone.Fields("PDate").Value) <> Today Then
                    ' Different date - create an array with one empty line
                    ReDim varPerioIDDateArray(objADORecClone.RecordCount, 2)
                    varPerioIDDateArray(0, 0) = "-1"
                    varPerioIDDateArray(0, 1) = VB6.Format(Today, "Short date")
                    varPerioIDDateArray(0, 2) = CStr(lngEmployeeID)
                    shtDBRecords = 1
                Else
                    ' Same date - no empty line
                    ReDim varPerioIDDateArray(objADORecClone.RecordCount - 1, 2)
                    shtDBRecords = 0
                End If

                Do While Not objADORecClone.EOF
                    varPerioIDDateArray(shtDBRecords, 0) = objADORecClone.Fields("PeriodontalExID").Value
                    varPerioIDDateArray(shtDBRecords, 1) = ifDateNull(objADORecClone.Fields("PDate").Value)
                    varPerioIDDateArray(shtDBRecords, 2) = objADORecClone.Fields("Employee_ID").Value
                    shtDBRecords = shtDBRecords + 1

                    objADORecClone.MoveNext()
                Loop

                ' Set only after the loop completes, so an error while reading rows leaves the
                ' result at 0.
                GetIDDateEmployeeID = 1

            Else
                ReDim varPerioIDDateArray(0, 2)

                varPerioIDDateArray(0, 0) = "-1"
                varPerioIDDateArray(0, 1) = VB6.Format(Today, "Short date")
                varPerioIDDateArray(0, 2) = CStr(lngEmployeeID)
                GetIDDateEmployeeID = 1
            End If
        Else ' bOnlyShow = true
            If Not objADORecClone.EOF Then
                ReDim varPerioIDDateArray(objADORecClone.RecordCount - 1, 2)
                shtDBRecords = 0
                Do While Not objADORecClone.EOF
                    varPerioIDDateArray(shtDBRecords, 0) = objADORecClone.Fields("PeriodontalExID").Value
                    varPerioIDDateArray(shtDBRecords, 1) = ifDateNull(objADORecClone.Fields("PDate").Value)
                    varPerioIDDateArray(shtDBRecords, 2) = objADORecClone.Fields("Employee_ID").Value
                    shtDBRecords = shtDBRecords + 1

                    objADORecClone.MoveNext()
                Loop
                GetIDDateEmployeeID = 1
            Else
                ' Marks an empty history in show-only mode as different from success. The array
                ' keeps whatever the caller passed in.
                GetIDDateEmployeeID = 2
            End If
        End If

        objADORecClone.Close()


        objADORecClone = Nothing

        Exit Function

ErrHandler:
        If objADORecClone IsNot Nothing AndAlso objADORecClone.State <> 0 Then
            objADORecClone.Close()
        End If
        objADORecClone = Nothing

        ClassError("BPerio2.Perios", "GetIDDateEmployeeID", Err)
        Exit Function

    End Function


End Class
