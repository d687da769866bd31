' Holds the settings a periodontal chart window needs and opens that window, either as a modal
' dialog for viewing or hidden for printing. Callers either set the public properties or call one
' of the Display or Print entry points. Each entry point copies its arguments, or the active
' employee and customer, into the private fields, points objUOPeriodontal at this instance,
' creates frmPeriodontal, and clears objUOPeriodontal once the form is gone. ADOCon is built by
' IniConnection2 and torn down by EraseConnection, which the error handler of each entry point
' calls. Host code learns of user actions through the events, which ActionHandle and the
' NewPerioID setter raise.
Option Strict Off
Option Explicit On


<System.Runtime.InteropServices.ProgId("clsUOPeriodontal_NET.clsUOPeriodontal")> Partial Public Class clsUOPeriodontal

	''' <summary>
	''' Values start at 1. Display and DisplayDeleted fill mopEnumToothSystem from
	''' ActiveEmployee.ToothSystem, and the print entry points fill it from their opEnumToothSystem
	''' argument.
	''' </summary>
	Public Enum EnumToothSystem
        opTSInternational = 1
		opTSAmerican = 2
	End Enum

	''' <summary>
	''' Returns the report-related fields to their defaults: cleared flags, empty strings, bar chart
	''' print type and an erased missing-teeth array. IDs and the connection are left as they are.
	''' On Error Resume Next lets each later reset run even if an earlier one fails.
	''' </summary>
	Private Sub Class_Terminate_Renamed()
		
		'UPGRADE_WARNING: On Error Resume Next change scope Rather Than a local scope, which may produce different behavior in some situations. Mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFEE2E-D10A-404E-B867-3DFBF1FD976A"'
		On Error Resume Next
		
		mbLogOut = False
		mbCloseWindows = False
		mstrGLBDateFormat = ""
		mstrRptType = ""
		mopEnumParodPrintType = EnumParodPrintType.opBarChart
		Erase varMissingTeeth
	End Sub
	
	
	''' <summary>
	''' NewPerioAdded is raised only by the NewPerioID setter; the other five are raised by
	''' ActionHandle, one per action code.
	''' </summary>
	Public Event NewPerioAdded(ByVal lngPerioID As Integer)
	Public Event PerioViewed()
	Public Event PerioPrinted(ByVal bEpicrise As Boolean, ByVal lngPerioID As Integer)
	Public Event PerioDeleted(ByVal lngPerioID As Integer)
	Public Event PerioInserted(ByVal lngPerioID As Integer)
	Public Event PerioUpdated(ByVal lngPerioID As Integer)

    ''' <summary>
    ''' Created unopened by IniConnection2 and closed and released by EraseConnection. Because it is
    ''' public, callers can also assign or open it directly.
    ''' </summary>
    Public ADOCon As ADODB.Connection
	Private mbLogOut As Boolean
	Private mbCloseWindows As Boolean
	''' <summary>
	''' Every entry point overwrites this with its lngPerioID argument, which defaults to -1, except
	''' PrintEpikrise, which passes its ID straight to the form.
	''' </summary>
	Private mlngPerioID As Integer
	Private mlngNewPerioID As Integer
	Private mlngEmployeeID As Integer
	Private mlngCustomerID As Integer
	Private mstrGLBDateFormat As String
	Private mstrRptType As String
	Private mlngComputerID As Integer

	Private mopEnumToothSystem As EnumToothSystem
	Private mbOnlyShow As Boolean
	''' <summary>
	''' ActionHandle treats any value above 0 as an epicrisis print. The print methods default it to
	''' -1, which reports a plain print.
	''' </summary>
	Private mlngEpikrisPerioSpecialist As Integer
    Private mopEnumParodPrintType As EnumParodPrintType
	Private mbShowDeleted As Boolean
	Private mbShowFurc1525 As Boolean
    Private mbDontShowUnloadMessage As Boolean
    Private mbViseu As Boolean
	
    Private mstrConProvider As String
    Private mstrConUserID As String
    Private mstrConPwd As String
    Private mstrConDataSource As String
    Private mstrConInitCatalog As String
    Private mstrCon As String
	
	''' <summary>
	''' Numbering starts at 1, while the look-alike members of EnumParodPrintType start at 0.
	''' opBarChart is 1 here but 0 there, so the two must not be cast into each other by value.
	''' </summary>
	Public Enum EnumView
		opBarChart = 1
		opLineChart = 2
		opNrChart = 3
		opToothHistory = 4
        opVisualTeeth = 5
	End Enum
	
	
	''' <summary>
	''' Every entry point resets this to opBarChart, except PrintEpicriseVisualTeeth, which uses
	''' opVisualTeeth.
	''' </summary>
	Private mopEnumView As EnumView
	
    Public Enum EnumParodPrintType
        opBarChart = 0
        opLineChart = 1
        opNumberChart = 2
        opToothHistory = 3
        opVisualTeeth = 4
        opEpicriseBarChart = 5
        opEpicriseVisualTeeth = 6
    End Enum

	
	Public Enum EnumShowDialog
		opTrue = 0
		opPreview = 1
		opFalse = 2
	End Enum

    ''' <summary>
    ''' Plain storage; IniConnection2 also writes mstrCon, so after that call Con returns the string
    ''' it was given. The separate Con* parts below are stored independently and are not combined
    ''' into mstrCon here.
    ''' </summary>
    Public Property Con() As String
        Get
            Con = mstrCon
        End Get
        Set(ByVal Value As String)
            mstrCon = Value
        End Set
    End Property

    Public Property ConInitCatalog() As String
        Get
            ConInitCatalog = mstrConInitCatalog
        End Get
        Set(ByVal Value As String)
            mstrConInitCatalog = Value
        End Set
    End Property

    Public Property ConDataSource() As String
        Get
            ConDataSource = mstrConDataSource
        End Get
        Set(ByVal Value As String)
            mstrConDataSource = Value
        End Set
    End Property

    Public Property ConPwd() As String
        Get
            ConPwd = mstrConPwd
        End Get
        Set(ByVal Value As String)
            mstrConPwd = Value
        End Set
    End Property

    Public Property ConUserID() As String
        Get
            ConUserID = mstrConUserID
        End Get
        Set(ByVal Value As String)
            mstrConUserID = Value
        End Set
    End Property

    Public Property ConProvider() As String
        Get
            ConProvider = mstrConProvider
        End Get
        Set(ByVal Value As String)
            mstrConProvider = Value
        End Set
    End Property

    ''' <summary>
    ''' Each entry point overwrites mbViseu from its Viseu argument (default False), so a value set
    ''' here before calling Display does not survive that call.
    ''' </summary>
    Public Property Viseu() As Boolean
        Get
            Viseu = mbViseu
        End Get
        Set(ByVal Value As Boolean)
            mbViseu = Value
        End Set
    End Property
	
	''' <summary>
	''' Only the Display and DisplayDeleted error handlers consult this; the print methods report
	''' errors regardless of it.
	''' </summary>
	Public Property DontShowUnloadMessage() As Boolean
		Get
			
			DontShowUnloadMessage = mbDontShowUnloadMessage
			
		End Get
		Set(ByVal Value As Boolean)
			
			mbDontShowUnloadMessage = Value
			
		End Set
	End Property
	
	
    ''' <summary>
    ''' DisplayDeleted forces this to True; the other entry points leave whatever value it already
    ''' holds.
    ''' </summary>
    Public Property ShowDeleted() As Boolean
        Get

            ShowDeleted = mbShowDeleted

        End Get
        Set(ByVal Value As Boolean)

            mbShowDeleted = Value

        End Set
    End Property

	
    ''' <summary>
    ''' Like Viseu, each entry point overwrites this from its argument, whose default is True.
    ''' </summary>
    Public Property ShowFurc1525() As Boolean
        Get

            ShowFurc1525 = mbShowFurc1525

        End Get
        Set(ByVal Value As Boolean)

            mbShowFurc1525 = Value


        End Set
    End Property


    ''' <summary>
    ''' The print entry points overwrite this: PrintParod with opBarChart, PrintEpikrise with
    ''' opEpicriseBarChart, PrintEpicriseVisualTeeth with opEpicriseVisualTeeth. Display and
    ''' DisplayDeleted do not touch it.
    ''' </summary>
    Public Property ParodPrintType() As EnumParodPrintType
        Get

            ParodPrintType = mopEnumParodPrintType

        End Get
        Set(ByVal Value As EnumParodPrintType)

            mopEnumParodPrintType = Value

        End Set
    End Property


    Public Property LogOut() As Boolean
        Get

            LogOut = mbLogOut

        End Get
        Set(ByVal Value As Boolean)

            mbLogOut = Value

        End Set
    End Property

    Public Property CloseWindows() As Boolean
        Get

            CloseWindows = mbCloseWindows

        End Get
        Set(ByVal Value As Boolean)

            mbCloseWindows = Value

        End Set
    End Property


    ''' <summary>
    ''' Overwritten by PrintEpikrise and PrintEpicriseVisualTeeth, and read by ActionHandle to
    ''' choose the bEpicrise flag of PerioPrinted.
    ''' </summary>
    Public Property EpikrisPerioSpecialist() As Integer
        Get

            EpikrisPerioSpecialist = mlngEpikrisPerioSpecialist

        End Get
        Set(ByVal lngNewName As Integer)

            mlngEpikrisPerioSpecialist = lngNewName

        End Set
    End Property


    Public Property OnlyShow() As Boolean
        Get

            OnlyShow = mbOnlyShow

        End Get
        Set(ByVal Value As Boolean)

            mbOnlyShow = Value

        End Set
    End Property

    Public Property ToothSystem() As EnumToothSystem
        Get

            ToothSystem = mopEnumToothSystem

        End Get
        Set(ByVal Value As EnumToothSystem)

            mopEnumToothSystem = Value
        End Set
    End Property

    Public Property ParodView() As EnumView
        Get

            ParodView = mopEnumView

        End Get
        Set(ByVal lngNewName As EnumView)

            mopEnumView = lngNewName

        End Set
    End Property
	
	Public Property RptType() As String
		Get
			
			RptType = mstrRptType
			
		End Get
		Set(ByVal Value As String)
			
			mstrRptType = Value
			
		End Set
	End Property
	
	Public Property CustomerID() As Integer
		Get
			
			CustomerID = mlngCustomerID
			
		End Get
		Set(ByVal Value As Integer)
			
			mlngCustomerID = Value
			
		End Set
	End Property
	
	Public Property GLBDateFormat() As String
		Get
			
			GLBDateFormat = mstrGLBDateFormat
			
		End Get
		Set(ByVal Value As String)
			
			mstrGLBDateFormat = Value
			
		End Set
	End Property
	
	Public Property EmployeeID() As Integer
		Get
			
			EmployeeID = mlngEmployeeID
			
		End Get
		Set(ByVal Value As Integer)
			
			mlngEmployeeID = Value
			
		End Set
	End Property
	
    Public Property ComputerID() As Integer
        Get

            ComputerID = mlngComputerID

        End Get
        Set(ByVal Value As Integer)

            mlngComputerID = Value

        End Set
    End Property


    Public Property PerioID() As Integer
        Get

            PerioID = mlngPerioID

        End Get
        Set(ByVal Value As Integer)

            mlngPerioID = Value

        End Set
    End Property


	
    ''' <summary>
    ''' The setter does not compare old and new values, so assigning the same ID twice raises
    ''' NewPerioAdded twice.
    ''' </summary>
    Public Property NewPerioID() As Integer
        Get

            NewPerioID = mlngNewPerioID

        End Get
        Set(ByVal Value As Integer)

            mlngNewPerioID = Value

            ' Raised after the field is stored, so handlers that read NewPerioID see the new
            ' value.
            RaiseEvent NewPerioAdded(Value)

        End Set
    End Property

    ''' <summary>
    ''' Closes and releases ADOCon. On Error Resume Next suppresses any failure, for example when
    ''' ADOCon is already Nothing, so every error handler can call it without raising a second
    ''' error.
    ''' </summary>
    Public Sub EraseConnection()

        'UPGRADE_WARNING: On Error Resume Next change scope Rather Than a local scope, which may produce different behavior in some situations. Mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFEE2E-D10A-404E-B867-3DFBF1FD976A"'
        On Error Resume Next

        ' ADODB raises an error when Close is called on a connection that is already closed, hence
        ' the state check.
        If ADOCon.State <> ADODB.ObjectStateEnum.adStateClosed Then
            ADOCon.Close()
        End If

        ' Releases the reference even if Close failed, so a later IniConnection2 starts with a new
        ' object.
        ADOCon = Nothing

    End Sub
	
    ''' <summary>
    ''' Only prepares the connection: the string is assigned but Open is not called, so the
    ''' connection stays closed until someone opens it.
    ''' </summary>
    Public Sub IniConnection2(ByVal conString As String)

        'UPGRADE_WARNING: On Error GoTo change done Mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="252EED00-CAE5-405F-B3C3-ED1C08B4A561"'

        On Error GoTo ErrorHandler

        ADOCon = New ADODB.ConnectionClass
        ADOCon.ConnectionString = conString
        ' Kept in mstrCon so the Con property reports the string last used.
        mstrCon = conString
        
        Exit Sub
ErrorHandler:
        ' Errors are passed to ClassError with the class and method name, and the method then
        ' returns without rethrowing.
        ClassError("clsUOPeriodontal", "IniConnection2", Err)
        Exit Sub

    End Sub
	
    ''' <summary>
    ''' Maps an action code to an event: 1 view, 2 print, 3 delete, 4 insert, 5 update. Any other
    ''' code raises nothing. lngPerioID defaults to -1 and is forwarded unchanged; PerioViewed
    ''' carries no ID.
    ''' </summary>
    Public Sub ActionHandle(ByVal intAction As Short, Optional ByVal lngPerioID As Integer = -1)
        Select Case intAction
            Case 1 'view
                RaiseEvent PerioViewed()

            Case 2 'print
                ' Example: after PrintEpikrise with the default lngEpikrisPerioSpecialist of -1,
                ' code 2 raises PerioPrinted(False, id); with a specialist ID of 7 it raises
                ' PerioPrinted(True, id).
                If mlngEpikrisPerioSpecialist > 0 Then
                    RaiseEvent PerioPrinted(True, lngPerioID)
                Else
                    RaiseEvent PerioPrinted(False, lngPerioID)
                End If

            Case 3 'delete
                RaiseEvent PerioDeleted(lngPerioID)

            Case 4 'insert
                RaiseEvent PerioInserted(lngPerioID)

            Case 5 'update
                RaiseEvent PerioUpdated(lngPerioID)
        End Select

    End Sub
	

	

	
	
	''' <summary>
	''' Builds the window-title text from the global active customer and employee. The pattern is
	''' "&lt;customer number&gt; &lt;customer name&gt;", ten spaces, then "[&lt;employee no&gt;
	''' &lt;employee name&gt;]".
	''' </summary>
	Private Function GetCustomerInfo() As String

        Dim strCustomerInfo As String

        strCustomerInfo = OPUS.Global.OpusGlobal.Instance().ActiveCustomer.CustomerNumber & " " & OPUS.Global.OpusGlobal.Instance().ActiveCustomer.DisplayedName
        strCustomerInfo += New String(" "c, 10)
        strCustomerInfo = strCustomerInfo & "[" & OPUS.Global.OpusGlobal.Instance().ActiveEmployee.DisplayedEmployeeNo & " " & OPUS.Global.OpusGlobal.Instance().ActiveEmployee.DisplayedFirstNameLastName & "]"

        GetCustomerInfo = strCustomerInfo

    End Function


	
    ''' <summary>
    ''' Same flow as Display, but forces mbShowDeleted on. Unlike Display, it does not first reset
    ''' varMissingTeeth, so a call without missing teeth keeps whatever array is already held.
    ''' </summary>
    Public Sub DisplayDeleted(ByVal lngComputerID As Integer, ByVal strGLBDateFormat As String, ByVal strRptType As String, Optional ByVal bOnlyShow As Boolean = False, Optional ByVal lngPerioID As Integer = -1, Optional ByVal ShowFurc1525 As Boolean = True, Optional ByVal Viseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = 0)

        'UPGRADE_WARNING: On Error GoTo change done Mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="252EED00-CAE5-405F-B3C3-ED1C08B4A561"'

        On Error GoTo ErrorHandler

        ' Refuses to open when no active employee is set (ActorID below 1). It shows the resource
        ' message and returns before any field has been changed.
        If OPUS.Global.OpusGlobal.Instance().ActiveEmployee.ActorID < 1 Then
            MsgBox(LoadResString("parod_326"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' The wait cursor covers field setup and form construction. It is restored before
        ' ShowDialog and in the error handler, so the modal window never opens under it.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        mbViseu = Viseu

        mbShowFurc1525 = ShowFurc1525

        ' The default argument 0 means "none given", so that case leaves varMissingTeeth alone.
        ' OrElse matters: IsArray is tested first, because comparing an array to 0 under late
        ' binding would fail.
        If (Not IsNothing(varIntMissingTeeth) AndAlso (IsArray(varIntMissingTeeth) OrElse varIntMissingTeeth <> 0)) Then
            varMissingTeeth = varIntMissingTeeth
        End If

        mbShowDeleted = True

        ' Employee, customer and tooth system come from the global active session here, whereas
        ' the print methods take them as arguments.
        mlngEmployeeID = OPUS.Global.OpusGlobal.Instance().ActiveEmployee.ELID
        mlngCustomerID = OPUS.Global.OpusGlobal.Instance().ActiveCustomer.ActorID
        mstrGLBDateFormat = strGLBDateFormat
        mstrRptType = strRptType
        mlngComputerID = lngComputerID
        mopEnumToothSystem = OPUS.Global.OpusGlobal.Instance().ActiveEmployee.ToothSystem

        mopEnumView = EnumView.opBarChart
        mbOnlyShow = bOnlyShow
        mlngPerioID = lngPerioID
        ' objUOPeriodontal points at this instance for exactly as long as the form exists, and
        ' both the normal and error paths reset it to Nothing.
        objUOPeriodontal = Me

        Dim frmPerio As New frmPeriodontal
        ' Title is the resource caption followed by the GetCustomerInfo text in angle brackets.
        frmPerio.Text = LoadResString("parod_201") & " < " & GetCustomerInfo & " > "

        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' PerioViewed fires before the dialog opens, not when it closes.
        Me.ActionHandle(1) 'viewed
        ' ShowDialog blocks until the user closes the window; only then are the form disposed and
        ' the shared reference cleared.
        frmPerio.ShowDialog()
        frmPerio.Dispose()
        objUOPeriodontal = Nothing
        Exit Sub
ErrorHandler:
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' The error message can be silenced through DontShowUnloadMessage, but the connection is
        ' torn down and objUOPeriodontal cleared either way.
        If Not mbDontShowUnloadMessage Then ClassError("clsUOPeriodontal", "DisplayDeleted", Err)
        EraseConnection()
        objUOPeriodontal = Nothing
        Exit Sub

    End Sub

    ''' <summary>
    ''' Opens the chart as a modal dialog for the active customer. The order is: check the employee,
    ''' copy settings into fields, publish this instance, build and title the form, raise
    ''' PerioViewed, show, dispose, clear.
    ''' </summary>
    Public Sub Display(ByVal lngComputerID As Integer, ByVal strGLBDateFormat As String, ByVal strRptType As String, Optional ByVal bOnlyShow As Boolean = False, Optional ByVal lngPerioID As Integer = -1, Optional ByVal ShowFurc1525 As Boolean = True, Optional ByVal Viseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = 0)

        'UPGRADE_WARNING: On Error GoTo change done Mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="252EED00-CAE5-405F-B3C3-ED1C08B4A561"'

        On Error GoTo ErrorHandler

        If OPUS.Global.OpusGlobal.Instance().ActiveEmployee.ActorID < 1 Then
            MsgBox(LoadResString("parod_326"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        mbViseu = Viseu

        mbShowFurc1525 = ShowFurc1525

        mlngEmployeeID = OPUS.Global.OpusGlobal.Instance().ActiveEmployee.ELID
        mlngCustomerID = OPUS.Global.OpusGlobal.Instance().ActiveCustomer.ActorID
        mstrGLBDateFormat = strGLBDateFormat
        mstrRptType = strRptType
        mlngComputerID = lngComputerID
        mopEnumToothSystem = OPUS.Global.OpusGlobal.Instance().ActiveEmployee.ToothSystem

        mopEnumView = EnumView.opBarChart
        mbOnlyShow = bOnlyShow
        mlngPerioID = lngPerioID
        ' Resets varMissingTeeth to a one-element array first, so when no missing teeth are
        ' passed, a previous call's array does not carry over.
        ReDim varMissingTeeth(0)
        If (Not IsNothing(varIntMissingTeeth) AndAlso (IsArray(varIntMissingTeeth) OrElse varIntMissingTeeth <> 0)) Then
            varMissingTeeth = varIntMissingTeeth
        End If
        objUOPeriodontal = Me

        Dim frmPerio As New frmPeriodontal
        frmPerio.Text = LoadResString("parod_201") & " < " & GetCustomerInfo & " > "
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Me.ActionHandle(1) 'viewed

        frmPerio.ShowDialog()
        frmPerio.Dispose()
        objUOPeriodontal = Nothing
        Exit Sub
ErrorHandler:
        System.Windows.Forms.Cursor.Current = Cursors.Default
        If Not mbDontShowUnloadMessage Then ClassError("clsUOPeriodontal", "Display", Err)
        EraseConnection()
        objUOPeriodontal = Nothing
        Exit Sub

    End Sub





    ''' <summary>
    ''' Prints without showing a window. Employee, customer and tooth system come from the arguments
    ''' rather than the active session, and the print type is fixed to opBarChart.
    ''' </summary>
    Public Sub PrintParod(ByVal lngComputerID As Integer, ByVal bSuperBin As Boolean, ByVal lngEmployeeID As Integer, ByVal lngCustomerID As Integer, ByVal strCustomerInfo As String, ByVal strGLBDateFormat As String, ByRef strRptType As String, ByVal lngLanguageID As Integer, ByVal opEnumToothSystem As EnumToothSystem, ByVal strArrayEmployeeNo_ID As Object, Optional ByVal bOnlyShow As Boolean = False, Optional ByVal lngPerioID As Integer = -1, Optional ByVal ShowFurc1525 As Boolean = True, Optional ByVal Viseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = 0)

        'UPGRADE_WARNING: On Error GoTo change done Mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="252EED00-CAE5-405F-B3C3-ED1C08B4A561"'

        On Error GoTo ErrorHandler

        ' Here the guard checks the supplied customer ID, not the active employee; a value below 1
        ' shows the message and returns.
        If lngCustomerID < 1 Then
            MsgBox(LoadResString("parod_326"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        mbViseu = Viseu

        mbShowFurc1525 = ShowFurc1525

        If (Not IsNothing(varIntMissingTeeth) AndAlso (IsArray(varIntMissingTeeth) OrElse varIntMissingTeeth <> 0)) Then
            varMissingTeeth = varIntMissingTeeth
        End If

        mopEnumParodPrintType = EnumParodPrintType.opBarChart
        mlngEmployeeID = lngEmployeeID
        mlngCustomerID = lngCustomerID
        mstrGLBDateFormat = strGLBDateFormat
        mstrRptType = strRptType
        mlngComputerID = lngComputerID
        mopEnumToothSystem = opEnumToothSystem

        mopEnumView = EnumView.opBarChart
        mbOnlyShow = bOnlyShow
        mlngPerioID = lngPerioID

        objUOPeriodontal = Me

		Dim frmPerio As New frmPeriodontal
        ' The form is shown so it is fully created, then hidden at once, so printing runs on a
        ' loaded form that the user does not see.
        frmPerio.Show()
		frmPerio.Visible = False
        ' Passes -1 to the form's PrintParod, while mlngPerioID still holds the caller's
        ' lngPerioID.
        frmPerio.PrintParod(-1)

        ' Close is used here instead of Dispose; the error path disposes explicitly.
        frmPerio.Close()

        objUOPeriodontal = Nothing

        Exit Sub
ErrorHandler:
        ' One error number is excluded from reporting, but cleanup below runs for every error.
        If Err.Number <> 364 Then ClassError("clsUOPeriodontal", "PrintParod", Err)
        ' frmPerio is Nothing if the error happened before the form was created, so the check
        ' prevents a second error in the handler.
        If Not frmPerio Is Nothing Then frmPerio.Dispose()
        EraseConnection()
        objUOPeriodontal = Nothing
        Exit Sub

    End Sub

    ''' <summary>
    ''' Hidden print of the epicrisis bar chart. The specialist ID stored here later decides,
    ''' through ActionHandle, whether a print is reported as an epicrisis.
    ''' </summary>
    Public Sub PrintEpikrise(ByVal lngComputerID As Integer, ByVal bSuperBin As Boolean, ByVal lngEmployeeID As Integer, ByVal lngCustomerID As Integer, ByVal strCustomerInfo As String, ByVal strGLBDateFormat As String, ByVal strRptType As String, ByVal lngLanguageID As Integer, ByVal opEnumToothSystem As EnumToothSystem, ByVal strArrayEmployeeNo_ID As Object, Optional ByVal bOnlyShow As Boolean = False, Optional ByVal lngPerioID As Integer = -1, Optional ByVal lngEpikrisPerioSpecialist As Integer = -1, Optional ByVal ShowFurc1525 As Boolean = True, Optional ByVal Viseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = 0)

        'UPGRADE_WARNING: On Error GoTo change done Mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="252EED00-CAE5-405F-B3C3-ED1C08B4A561"'

        On Error GoTo ErrorHandler

        If lngCustomerID < 1 Then
            MsgBox(LoadResString("parod_326"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        mbViseu = Viseu

        mbShowFurc1525 = ShowFurc1525

        If (Not IsNothing(varIntMissingTeeth) AndAlso (IsArray(varIntMissingTeeth) OrElse varIntMissingTeeth <> 0)) Then
            varMissingTeeth = varIntMissingTeeth
        End If

        ' The print type and specialist ID are set before the form exists, so the form sees them
        ' when it is created.
        mopEnumParodPrintType = EnumParodPrintType.opEpicriseBarChart
        mlngEpikrisPerioSpecialist = lngEpikrisPerioSpecialist
        mlngEmployeeID = lngEmployeeID
        mlngCustomerID = lngCustomerID
        mstrGLBDateFormat = strGLBDateFormat
        mstrRptType = strRptType
        mlngComputerID = lngComputerID
        mopEnumToothSystem = opEnumToothSystem

        mopEnumView = EnumView.opBarChart
        mbOnlyShow = bOnlyShow
        objUOPeriodontal = Me

		Dim frmPerio As New frmPeriodontal
        frmPerio.Show()
		frmPerio.Visible = False
        ' The caller's lngPerioID goes straight to the form; this method does not copy it into
        ' mlngPerioID.
        frmPerio.PrintParod(lngPerioID)
        frmPerio.Close()

        objUOPeriodontal = Nothing

        Exit Sub
ErrorHandler:
        ClassError("clsUOPeriodontal", "PrintEpikrise", Err)
        If Not frmPerio Is Nothing Then frmPerio.Dispose()
        EraseConnection()
        objUOPeriodontal = Nothing
        Exit Sub

    End Sub

    ''' <summary>
    ''' Same hidden-print flow as PrintEpikrise, but for the visual-teeth epicrisis. It also stores
    ''' lngPerioID in mlngPerioID.
    ''' </summary>
    Public Sub PrintEpicriseVisualTeeth(ByVal lngComputerID As Integer, ByVal bSuperBin As Boolean, ByVal lngEmployeeID As Integer, ByVal lngCustomerID As Integer, ByVal strCustomerInfo As String, ByVal strGLBDateFormat As String, ByVal strRptType As String, ByVal lngLanguageID As Integer, ByVal opEnumToothSystem As EnumToothSystem, ByVal strArrayEmployeeNo_ID As Object, Optional ByVal bOnlyShow As Boolean = False, Optional ByVal lngPerioID As Integer = -1, Optional ByVal lngEpikrisPerioSpecialist As Integer = -1, Optional ByVal ShowFurc1525 As Boolean = True, Optional ByVal Viseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = 0)

        'UPGRADE_WARNING: On Error GoTo change done Mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="252EED00-CAE5-405F-B3C3-ED1C08B4A561"'

        On Error GoTo ErrorHandler

        If lngCustomerID < 1 Then
            MsgBox(LoadResString("parod_326"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        mbViseu = Viseu

        mbShowFurc1525 = ShowFurc1525

        If (Not IsNothing(varIntMissingTeeth) AndAlso (IsArray(varIntMissingTeeth) OrElse varIntMissingTeeth <> 0)) Then
            varMissingTeeth = varIntMissingTeeth
        End If

        mopEnumParodPrintType = EnumParodPrintType.opEpicriseVisualTeeth
        mlngEpikrisPerioSpecialist = lngEpikrisPerioSpecialist
        mlngEmployeeID = lngEmployeeID
        mlngCustomerID = lngCustomerID
        mstrGLBDateFormat = strGLBDateFormat
        mstrRptType = strRptType
        mlngComputerID = lngComputerID
        mopEnumToothSystem = opEnumToothSystem

        ' The only entry point that starts in the visual-teeth view instead of the bar chart,
        ' matching its print type.
        mopEnumView = EnumView.opVisualTeeth
        mbOnlyShow = bOnlyShow
        mlngPerioID = lngPerioID

        objUOPeriodontal = Me

        Dim frmPerio As New frmPeriodontal
        frmPerio.Show()
        frmPerio.Visible = False
        ' Unlike PrintParod, the caller's lngPerioID is passed to the form rather than -1.
        frmPerio.PrintParod(lngPerioID)
        frmPerio.Close()

        objUOPeriodontal = Nothing

        Exit Sub
ErrorHandler:
        ' Reported unconditionally; then the form is disposed if it exists, the connection
        ' released and the shared reference cleared.
        ClassError("clsUOPeriodontal", "PrintEpicriseVisualTeeth", Err)
        If Not frmPerio Is Nothing Then frmPerio.Dispose()
        EraseConnection()
        objUOPeriodontal = Nothing
        Exit Sub

    End Sub
End Class
