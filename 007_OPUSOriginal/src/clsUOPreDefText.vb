Imports ADODB
Imports OPUS.UI.General
''' <summary>
''' Exposed to COM under this ProgId. Callers set the connection data, employee and category, then
''' call one of the Display methods to open the text dialog modally.
''' </summary>
<System.Runtime.InteropServices.ProgId("clsUOPreDefText_NET.clsUOPreDefText")> Partial Public Class clsUOPreDefText

    Public Enum EnumParentArea
        opParod = 1
    End Enum
    Public Enum EnumOwner
        opCommon = 0
        opMix = 1
        opPrivate = 2
    End Enum
    ''' <summary>
    ''' COM callers pass these values as plain integers, so renumbering a member changes what
    ''' existing callers select.
    ''' </summary>
    Public Enum EnumPreDefCategory
        opParodXray = 1
        opParodDiagnose = 2
        opParodTreatPlan = 3
        opParodSurgery = 4
        opParodMedTreat = 5
        opParodPrognose = 6 'Bug_10573 20170412
        opParodComments = 7 'Bug_10573 20170412
    End Enum
    Public Enum EnumDBType
        opAccess = 1
        opSQL = 2
    End Enum

    'locals
    Private mParentArea As EnumParentArea
    Private mPreDefCategory As EnumPreDefCategory
    Private mEmployeeID As Integer
    Private mSelectedText As String
    Private mDBType As EnumDBType

    'public
    Public ADOCon As Connection

    'Events
    Public Event TextChosen(ByRef strText As String) 'Call ToothUserControl when User has chosen Text

    'variables for the Connection
    Private mstrConProvider As String
    Private mstrConUserID As String
    Private mstrConPwd As String
    Private mstrConDataSource As String
    Private mstrConInitCatalog As String
    Private mstrCon As String



    Public Property Con() As String
        Get
            Con = mstrCon
        End Get
        'UPGRADE_ISSUE: PropertySet-Objekt Con wurde nicht aktualisiert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="114E95F4-1463-47BE-85FB-CF1FC5CA83AF"'
        Set(ByVal Value As String)
            mstrCon = Value

        End Set
    End Property
    Public Property ConInitCatalog() As String
        Get
            ConInitCatalog = mstrConInitCatalog
        End Get
        'UPGRADE_ISSUE: PropertySet-Objekt ConInitCatalog wurde nicht aktualisiert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="114E95F4-1463-47BE-85FB-CF1FC5CA83AF"'
        Set(ByVal Value As String)
            mstrConInitCatalog = Value
        End Set
    End Property
    Public Property ConDataSource() As String
        Get
            ConDataSource = mstrConDataSource
        End Get
        'UPGRADE_ISSUE: PropertySet-Objekt ConDataSource wurde nicht aktualisiert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="114E95F4-1463-47BE-85FB-CF1FC5CA83AF"'
        Set(ByVal Value As String)
            mstrConDataSource = Value
        End Set
    End Property

    Public Property ConPwd() As String
        Get
            ConPwd = mstrConPwd
        End Get
        'UPGRADE_ISSUE: PropertySet-Objekt ConPwd wurde nicht aktualisiert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="114E95F4-1463-47BE-85FB-CF1FC5CA83AF"'
        Set(ByVal Value As String)
            mstrConPwd = Value
        End Set
    End Property

    Public Property ConUserID() As String
        Get
            ConUserID = mstrConUserID
        End Get
        'UPGRADE_ISSUE: PropertySet-Objekt ConUserID wurde nicht aktualisiert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="114E95F4-1463-47BE-85FB-CF1FC5CA83AF"'
        Set(ByVal Value As String)
            mstrConUserID = Value
        End Set
    End Property

    Public Property ConProvider() As String
        Get
            ConProvider = mstrConProvider
        End Get
        'UPGRADE_ISSUE: PropertySet-Objekt ConProvider wurde nicht aktualisiert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="114E95F4-1463-47BE-85FB-CF1FC5CA83AF"'
        Set(ByVal Value As String)
            mstrConProvider = Value
        End Set
    End Property

    Public Property DBType() As EnumDBType
        Get
            DBType = mDBType
        End Get
        'UPGRADE_ISSUE: PropertySet-Objekt DBType wurde nicht aktualisiert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="114E95F4-1463-47BE-85FB-CF1FC5CA83AF"'
        Set(ByVal Value As EnumDBType)
            mDBType = Value
        End Set
    End Property

    Public Property ParentArea() As EnumParentArea
        Get
            ParentArea = mParentArea
        End Get
        'UPGRADE_ISSUE: PropertySet-Objekt ParentArea wurde nicht aktualisiert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="114E95F4-1463-47BE-85FB-CF1FC5CA83AF"'
        Set(ByVal Value As EnumParentArea)
            mParentArea = Value
        End Set
    End Property

    Public Property PreDefCategory() As EnumPreDefCategory
        Get
            PreDefCategory = mPreDefCategory
        End Get
        'UPGRADE_ISSUE: PropertySet-Objekt PreDefCategory wurde nicht aktualisiert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="114E95F4-1463-47BE-85FB-CF1FC5CA83AF"'
        Set(ByVal Value As EnumPreDefCategory)
            mPreDefCategory = Value
        End Set
    End Property

    Public Property EmployeeID() As Integer
        Get
            EmployeeID = mEmployeeID
        End Get
        'UPGRADE_ISSUE: PropertySet-Objekt EmployeeID wurde nicht aktualisiert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="114E95F4-1463-47BE-85FB-CF1FC5CA83AF"'
        Set(ByVal Value As Integer)
            mEmployeeID = Value
        End Set
    End Property

    Public Property SelectedText() As String
        Get
            SelectedText = mSelectedText
        End Get
        Set(ByVal Value As String)
            ' The field is stored before the event fires, so a handler that changes its ByRef
            ' argument only changes Value, not SelectedText. The event fires on every assignment,
            ' including an empty or repeated text.
            mSelectedText = Value
            RaiseEvent TextChosen(Value)
        End Set
    End Property

    Private Sub Class_Initialize_Renamed()
        ' A failure is passed to ClassError instead of being raised. ADOCon can then stay Nothing,
        ' and later calls that use it fail in their own handlers.
        On Error GoTo ErrMsg

        ADOCon = New ADODB.Connection
        Exit Sub

ErrMsg:
        ClassError("clsUOPreDefText", "Class_Initialize", Err)

    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        ' Errors are ignored so that closing a connection that is already broken does not stop the
        ' cleanup.
        On Error Resume Next

        mSelectedText = ""
        ' Only a connection that is not closed gets Close, because ADO raises an error when
        ' closing a closed connection.
        If ADOCon.State <> ADODB.ObjectStateEnum.adStateClosed Then
            ADOCon.Close()
        End If
        'UPGRADE_NOTE: Object ADOCon wurde auf Nothing festgelegt. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        ADOCon = Nothing
        Exit Sub

    End Sub





    Public Sub IniConnection2(ByVal strCon As String)
        On Error GoTo ErrMsg

        ' This overload always marks the database as SQL, whatever was set before.
        mDBType = EnumDBType.opSQL
        mstrCon = strCon
        Exit Sub

ErrMsg:
        ClassError("clsUOPreDefText", "InitiateConnection", Err)

    End Sub


    ''' <summary>
    ''' This only stores the values. It neither builds a connection string nor opens ADOCon.
    ''' </summary>
    Public Sub InitiateConnection(ByVal opEnumDBType As EnumDBType, ByVal strProvider As String, ByVal strUserID As String, ByVal strPwd As String, ByVal strDataSource As String, Optional ByVal strInitCatalog As String = "")
        On Error GoTo ErrMsg

        mDBType = opEnumDBType
        mstrConProvider = strProvider

        ' For Access the catalog is not stored, so any earlier catalog value stays in place.
        If mDBType = EnumDBType.opSQL Then
            mstrConInitCatalog = strInitCatalog
        End If
        mstrConUserID = strUserID
        mstrConDataSource = strDataSource
        mstrConPwd = strPwd

        Exit Sub

ErrMsg:
        ClassError("clsUOPreDefText", "InitiateConnection", Err)

    End Sub
    ''' <summary>
    ''' This builds the connection from the stored string instead of taking one from the caller.
    ''' </summary>
    Public Sub Display3(ByRef opEnumParentArea As EnumParentArea, ByRef opEnumCategory As EnumPreDefCategory, Optional ByRef lngEmployeeID As Integer = 0)
        On Error GoTo ErrMsg

        ' ADO rejects a new ConnectionString while the connection is open. That error jumps to
        ' ErrMsg, and the dialog is not shown.
        ADOCon.ConnectionString = (New ADODB.Connection).ConnectionString

        ' This is the string stored by IniConnection2 or the Con property. If neither ran, it is
        ' empty.
        ADOCon.ConnectionString = mstrCon

        mParentArea = opEnumParentArea
        mPreDefCategory = opEnumCategory
        '  referensbuggen 20120402
        'UPGRADE_WARNING: Konflikt bei Couplings-Eigenschaft mEmployeeID möglich. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
        If lngEmployeeID <> 0 Then mEmployeeID = lngEmployeeID


        Dim f As New frmPreDefText
        'UPGRADE_WARNING: Kopie von Objekt "Me" als Verweis und nicht als Wertparameter. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="DFCDE711-9694-47D7-9C50-45A99CD8E91E"'
        f.objUOPreDef = Me
        f.ShowDialog()

        Exit Sub

ErrMsg:
        ClassError("clsUOPreDefText", "Display2", Err)

    End Sub

    ''' <summary>
    ''' Unlike Display, this keeps the current ADOCon and database type, so they must already have
    ''' been set.
    ''' </summary>
    Public Sub Display2(ByRef opEnumParentArea As EnumParentArea, ByRef opEnumCategory As EnumPreDefCategory, ByRef LanguageID As Short, Optional ByRef lngEmployeeID As Integer = 0)
        On Error GoTo ErrMsg

        mParentArea = opEnumParentArea
        mPreDefCategory = opEnumCategory
        '  referensbuggen 20120402
        'UPGRADE_WARNING: Konflikt bei Couplings-Eigenschaft mEmployeeID möglich. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
        If lngEmployeeID <> 0 Then mEmployeeID = lngEmployeeID


        Dim f As New frmPreDefText
        'UPGRADE_WARNING: Kopie von Objekt "Me" als Verweis und nicht als Wertparameter. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="DFCDE711-9694-47D7-9C50-45A99CD8E91E"'
        f.objUOPreDef = Me
        f.ShowDialog()

        Exit Sub

ErrMsg:
        ClassError("clsUOPreDefText", "Display2", Err)

    End Sub

    ''' <summary>
    ''' The caller's connection replaces the one created in New, so both sides share one ADO object.
    ''' The database type comes from the caller here, not from InitiateConnection.
    ''' </summary>
    Public Sub Display(ByRef ADOConnection As Connection, ByRef opEnumDBType As EnumDBType, ByRef opEnumParentArea As EnumParentArea, ByRef opEnumCategory As EnumPreDefCategory, ByRef LanguageID As Short, Optional ByRef lngEmployeeID As Integer = 0)
        On Error GoTo ErrMsg

        mParentArea = opEnumParentArea
        mPreDefCategory = opEnumCategory
        'UPGRADE_WARNING: Konflikt bei Couplings-Eigenschaft mEmployeeID möglich. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
        If lngEmployeeID <> 0 Then mEmployeeID = lngEmployeeID
        'UPGRADE_WARNING: Kopie von Objekt ADOConnection als Verweis und nicht als Wertparameter. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="DFCDE711-9694-47D7-9C50-45A99CD8E91E"'
        ADOCon = ADOConnection
        mDBType = opEnumDBType

        ' All settings are stored before the form is created because the form reads them through
        ' objUOPreDef. ShowDialog blocks until the form closes.
        Dim f As New frmPreDefText
        'UPGRADE_WARNING: Kopie von Objekt "Me" als Verweis und nicht als Wertparameter. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="DFCDE711-9694-47D7-9C50-45A99CD8E91E"'
        f.objUOPreDef = Me
        f.ShowDialog()

        Exit Sub

ErrMsg:
        ClassError("clsUOPreDefText", "Display", Err)

    End Sub

End Class
