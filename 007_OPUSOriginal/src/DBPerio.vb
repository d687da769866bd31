' Stores periodontal examination records in the PeriodontalEx table through one shared ADO
' connection, and looks up related data in the Journal, Customer, Pasient, Worker and Company
' tables. IniConnection2 must run first, because it creates the connection. Most methods then open
' the connection, run one command or query, and close it again, so they expect it to be closed
' when they are called. Writes bind positional ? parameters whose append order must match the
' placeholders. Reads build SQL text and return disconnected client-side clones, with the Status
' filter from GetSQLCondition splitting rows into current and canceled sets. The methods that copy
' rows from the Perio, FargePerio and FargePerio_Seks tables can instead leave the connection open
' across calls, together with SETIdentity_Insert.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' The ProgId attribute registers the class for COM clients under the name Perio_NET.Perio.
''' </summary>
<System.Runtime.InteropServices.ProgId("Perio_NET.Perio")> Public Class DBPerio

    ''' <summary>
    ''' This is the single connection that every method shares. It is created by IniConnection2 and
    ''' released by EraseConnection. Most methods open and close it around one statement, so it is
    ''' normally closed between calls.
    ''' </summary>
    Private PerioADOCon As ADODB.Connection

    ''' <summary>
    ''' Releases the connection through EraseConnection, so a closed or never-created connection is
    ''' handled the same way.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        Me.EraseConnection()
    End Sub

    ''' <summary>
    ''' Only creates the connection object and stores the connection string; it does not open it.
    ''' Call this before any other method, since each one dereferences PerioADOCon.
    ''' </summary>
    Sub IniConnection2(ByVal strCon As String)

        On Error GoTo L0

        Me.PerioADOCon = New ADODB.Connection
        Me.PerioADOCon.ConnectionString = strCon
        Exit Sub
L0:
        ' A failure is handed to ClassError with the class label and method name. The field may
        ' then still be Nothing.
        ClassError("DBPerio2.Perio", "IniConnection", Err)
    End Sub


    ''' <summary>
    ''' Closes the connection if it is open and drops the reference. Resume Next means a failing
    ''' Close still lets the reference be cleared.
    ''' </summary>
    Sub EraseConnection()

        ' Sletter connection objektet

        On Error Resume Next

        If Not Me.PerioADOCon Is Nothing Then
            ' State is nonzero when the connection is open, so Close runs only on an open
            ' connection. That avoids an ADO error from closing a closed one.
            If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
            Me.PerioADOCon = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Inserts one examination row and returns its new identity value. The result is 0 when no
    ''' identity row comes back, or when an error reaches ClassError and control returns.
    ''' </summary>
    Public Function AddNew(ByRef CustomerID As Integer, _
                            ByRef EmployeeID As Integer, _
                            ByRef PType As Short, _
                            ByVal PDate As Date, _
                            ByRef ExtOral As String, _
                            ByRef IntOral As String, _
                            ByRef Xray As String, _
                            ByRef Diagnose As String, _
                            ByRef TreatPlan As String, _
                            ByRef Surgery As String, _
                            ByRef MedTreat As String, _
                            ByRef Prognose As String, _
                            ByRef Comments As String, _
                            ByRef PLI As String, _
                            ByRef GI As String, _
                            ByRef INV As String, _
                            ByRef Mob As String, _
                            ByRef Pocket As String, _
                            ByRef Plaque As String, _
                            ByRef Ret As String, _
                            ByRef Bleeding As String, _
                            ByRef Status As Short, _
                            ByRef Suppuration As String, _
                            ByRef SubCalculus As String, _
                            ByRef SupraCalculus As String) As Integer

        On Error GoTo L0

        Dim comWH As ADODB.Command
        Dim prmWH As ADODB.Parameter
        Dim rsNEW As ADODB.Recordset

        ' ADO binds ? placeholders by position. The SetADOPrm calls below must therefore append
        ' parameters in exactly the column order of the INSERT list, not in the order of the
        ' method's arguments.
        comWH = New ADODB.Command

        ' String 2000
        Call SetADOPrm(prmWH, comWH, "Customer_ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, CustomerID)
        Call SetADOPrm(prmWH, comWH, "Employee_ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, EmployeeID)
        Call SetADOPrm(prmWH, comWH, "PType", ADODB.DataTypeEnum.adSmallInt, ADODB.ParameterDirectionEnum.adParamInput, PType)
        Call SetADOPrm(prmWH, comWH, "PDate", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, PDate)
        Call SetADOPrm(prmWH, comWH, "ExtOral", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, ExtOral, 2000)
        Call SetADOPrm(prmWH, comWH, "IntOral", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, IntOral, 2000)
        Call SetADOPrm(prmWH, comWH, "Xray", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Xray, 2000)
        Call SetADOPrm(prmWH, comWH, "Diagnose", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Diagnose, 2000)
        Call SetADOPrm(prmWH, comWH, "TreatPlan", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, TreatPlan, 2000)
        Call SetADOPrm(prmWH, comWH, "Surgery", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Surgery, 2000)
        Call SetADOPrm(prmWH, comWH, "MedTreat", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, MedTreat, -1)
        Call SetADOPrm(prmWH, comWH, "Prognose", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Prognose, 2000)
        Call SetADOPrm(prmWH, comWH, "Comments", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Comments, -1)
        Call SetADOPrm(prmWH, comWH, "PLI", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, PLI, 8)
        Call SetADOPrm(prmWH, comWH, "GI", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, GI, 8)
        Call SetADOPrm(prmWH, comWH, "INV", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, INV, 38)
        Call SetADOPrm(prmWH, comWH, "Mob", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, Mob, 32)
        ' SubCalculus and SupraCalculus come before Pocket here because the INSERT column list
        ' places them after Mob. Moving any of these lines would shift values into the wrong
        ' columns.
        Call SetADOPrm(prmWH, comWH, "SubCalculus", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, SubCalculus, 32)
        Call SetADOPrm(prmWH, comWH, "SupraCalculus", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, SupraCalculus, 32)
        Call SetADOPrm(prmWH, comWH, "Pocket", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, Pocket, 256)
        Call SetADOPrm(prmWH, comWH, "Plaque", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, Plaque, 256)
        Call SetADOPrm(prmWH, comWH, "Ret", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, Ret, 256)
        Call SetADOPrm(prmWH, comWH, "Bleeding", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, Bleeding, 256)
        Call SetADOPrm(prmWH, comWH, "Suppuration", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, Suppuration, 256)
        Call SetADOPrm(prmWH, comWH, "Status", ADODB.DataTypeEnum.adSmallInt, ADODB.ParameterDirectionEnum.adParamInput, Status)

        ' There are 25 columns and 25 placeholders, matching the 25 appended parameters one for
        ' one.
        comWH.CommandText = "INSERT INTO [PeriodontalEx] ([Customer_ID], [Employee_ID], [PType], [PDate], [ExtOral], " & _
            "[IntOral], [Xray], [Diagnose], [TreatPlan], [Surgery], [MedTreat], [Prognose], [Comments], [PLI], [GI], [INV], " & _
            "[Mob], [SubCalculus], [SupraCalculus], [Pocket], [Plaque], [Ret], [Bleeding], [Suppuration], [Status]) " & _
            "Values(?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        comWH.CommandType = ADODB.CommandTypeEnum.adCmdText
        ' Open fails if the connection is already open, so this method must not be called between
        ' OpenConnection and CloseConnection.
        Me.PerioADOCon.Open()
        comWH.ActiveConnection = Me.PerioADOCon
        comWH.Execute()
        comWH = Nothing
        rsNEW = New ADODB.Recordset
        ' @@Identity is read on the same open connection right after the insert, because it
        ' reports the last identity value generated in this session. Reading it after Close would
        ' lose that session.
        rsNEW = Me.PerioADOCon.Execute("SELECT @@Identity AS PerioIdentity")
        ' If the recordset is empty, the function result keeps its default of 0.
        If Not rsNEW.EOF Then AddNew = rsNEW.Fields("PerioIdentity").Value
        rsNEW = Nothing
        Me.PerioADOCon.Close()

        Exit Function

L0:
        comWH = Nothing
        rsNEW = Nothing
        ' The connection is closed only if the failure happened after Open, since closing a closed
        ' connection raises its own error.
        If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
        ClassError("DBPerio2.Perio", "AddNew", Err)

    End Function

    ''' <summary>
    ''' Rewrites every editable column of one examination row. Customer_ID, PType and PDate are not
    ''' part of the SET list and stay unchanged.
    ''' </summary>
    Public Sub Update(ByRef PeriodontalExID As Integer, _
                        ByRef EmployeeID As Integer, _
                        ByRef ExtOral As String, _
                        ByRef IntOral As String, _
                        ByRef Xray As String, _
                        ByRef Diagnose As String, _
                        ByRef TreatPlan As String, _
                        ByRef Surgery As String, _
                        ByRef MedTreat As String, _
                        ByRef Prognose As String, _
                        ByRef Comments As String, _
                        ByRef PLI As String, _
                        ByRef GI As String, _
                        ByRef INV As String, _
                        ByRef Mob As String, _
                        ByRef Pocket As String, _
                        ByRef Plaque As String, _
                        ByRef Ret As String, _
                        ByRef Bleeding As String, _
                        ByRef Status As Short, _
                        ByRef Suppuration As String, _
                        ByRef SubCalculus As String, _
                        ByRef SupraCalculus As String)

        On Error GoTo L0

        Dim comWH As ADODB.Command
        Dim prmWH As ADODB.Parameter

        comWH = New ADODB.Command

        ' String 2000
        Call SetADOPrm(prmWH, comWH, "Employee_ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, EmployeeID)
        Call SetADOPrm(prmWH, comWH, "ExtOral", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, ExtOral, 2000)
        Call SetADOPrm(prmWH, comWH, "IntOral", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, IntOral, 2000)
        Call SetADOPrm(prmWH, comWH, "Xray", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Xray, 2000)
        Call SetADOPrm(prmWH, comWH, "Diagnose", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Diagnose, 2000)
        Call SetADOPrm(prmWH, comWH, "TreatPlan", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, TreatPlan, 2000)
        Call SetADOPrm(prmWH, comWH, "Surgery", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Surgery, 2000)
        Call SetADOPrm(prmWH, comWH, "MedTreat", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, MedTreat, 2000)
        Call SetADOPrm(prmWH, comWH, "Prognose", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Prognose, 2000)
        Call SetADOPrm(prmWH, comWH, "Comments", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Comments, 2000)
        Call SetADOPrm(prmWH, comWH, "PLI", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, PLI, 8)
        Call SetADOPrm(prmWH, comWH, "GI", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, GI, 8)
        Call SetADOPrm(prmWH, comWH, "INV", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, INV, 38)
        Call SetADOPrm(prmWH, comWH, "Mob", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, Mob, 32)
        Call SetADOPrm(prmWH, comWH, "SubCalculus", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, SubCalculus, 32)
        Call SetADOPrm(prmWH, comWH, "SupraCalculus", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, SupraCalculus, 32)
        Call SetADOPrm(prmWH, comWH, "Pocket", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, Pocket, 256)
        Call SetADOPrm(prmWH, comWH, "Plaque", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, Plaque, 256)
        Call SetADOPrm(prmWH, comWH, "Ret", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, Ret, 256)
        Call SetADOPrm(prmWH, comWH, "Bleeding", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, Bleeding, 256)
        Call SetADOPrm(prmWH, comWH, "Suppuration", ADODB.DataTypeEnum.adChar, ADODB.ParameterDirectionEnum.adParamInput, Suppuration, 256)
        Call SetADOPrm(prmWH, comWH, "Status", ADODB.DataTypeEnum.adSmallInt, ADODB.ParameterDirectionEnum.adParamInput, Status)
        ' The row ID is appended last because its placeholder is the final one, in the WHERE
        ' clause.
        Call SetADOPrm(prmWH, comWH, "PeriodontalExID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, PeriodontalExID)

        comWH.CommandText = "UPDATE PeriodontalEx SET Employee_ID = ?, ExtOral = ?, IntOral = ?, Xray = ?, Diagnose = ?, " & _
                "TreatPlan = ?, Surgery = ?, MedTreat = ?, Prognose = ?, Comments = ?, PLI = ?, GI = ?, INV = ?, Mob = ?, " & _
                "SubCalculus = ?, SupraCalculus = ?, Pocket = ?, Plaque = ?, Ret = ?, Bleeding = ?, Suppuration = ?, Status = ?  WHERE PeriodontalExID = ?"
        comWH.CommandType = ADODB.CommandTypeEnum.adCmdText
        Me.PerioADOCon.Open()
        comWH.ActiveConnection = Me.PerioADOCon
        comWH.Execute()
        Me.PerioADOCon.Close()
        comWH = Nothing

        Exit Sub

L0:
        comWH = Nothing
        If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
        ClassError("DBPerio2.Perio", "Update", Err)

    End Sub

    ''' <summary>
    ''' Lists ID, date and employee of a customer's current (not canceled) examinations, newest
    ''' first. Each read method below follows the same open, read, detach, close and clone sequence.
    ''' </summary>
    Public Function Get_ID_Date_EmployeeID(ByVal lngCustomerID As Integer) As ADODB.Recordset

        On Error GoTo L0

        Dim rsNEW As New ADODB.Recordset
        Dim strSQL As String

        ' A client-side cursor keeps the rows in memory, so the recordset stays usable after the
        ' connection is closed below.
        rsNEW.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The customer ID is an Integer, so it is concatenated as plain digits. GetSQLCondition()
        ' with no argument keeps only rows whose Status is NULL or 0.
        strSQL = "SELECT PeriodontalExID, PDate, Employee_ID FROM PeriodontalEx WHERE " & GetSQLCondition() & " AND Customer_ID = " & lngCustomerID & " ORDER BY PDate DESC"
        Me.PerioADOCon.Open()
        ' The values 0 and 1 are the ADO forward-only cursor type and read-only lock type.
        rsNEW.Open(strSQL, Me.PerioADOCon, 0, 1)
        ' Setting ActiveConnection to Nothing disconnects the recordset before the connection is
        ' closed. The clone returned next therefore carries no live connection.
        rsNEW.ActiveConnection = Nothing
        Me.PerioADOCon.Close()
        Get_ID_Date_EmployeeID = rsNEW.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        rsNEW.Close()
        rsNEW = Nothing

        Exit Function

L0:
        If rsNEW.State Then rsNEW.Close()
        rsNEW = Nothing
        If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
        ClassError("DBPerio2.Perio", "Get_ID_Date_EmployeeID", Err)

    End Function

    ''' <summary>
    ''' Same as Get_ID_Date_EmployeeID, but the condition keeps only canceled rows, meaning Status
    ''' is non-NULL and nonzero.
    ''' </summary>
    Public Function Get_ID_Date_EmployeeIDCanceled(ByVal lngCustomerID As Integer) As ADODB.Recordset

        On Error GoTo L0

        Dim rsNEW As New ADODB.Recordset
        Dim strSQL As String

        rsNEW.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        strSQL = "SELECT PeriodontalExID, PDate, Employee_ID FROM PeriodontalEx WHERE " & GetSQLCondition(EnumConditionType.opCondCanceled) & " AND Customer_ID = " & lngCustomerID & " ORDER BY PDate DESC"
        Me.PerioADOCon.Open()
        rsNEW.Open(strSQL, Me.PerioADOCon, 0, 1)
        rsNEW.ActiveConnection = Nothing
        Me.PerioADOCon.Close()
        Get_ID_Date_EmployeeIDCanceled = rsNEW.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        rsNEW.Close()
        rsNEW = Nothing

        Exit Function

L0:
        If rsNEW.State Then rsNEW.Close()
        rsNEW = Nothing
        If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
        ClassError("DBPerio2.Perio", "Get_ID_Date_EmployeeIDCanceled", Err)

    End Function

    ''' <summary>
    ''' Returns all columns of one examination, but only while it is not canceled. A canceled ID
    ''' gives an empty recordset.
    ''' </summary>
    Public Function GetDataByPerioID(ByRef lngPerioID As Integer) As ADODB.Recordset

        On Error GoTo L0

        Dim rsNEW As New ADODB.Recordset
        Dim strSQL As String

        rsNEW.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        strSQL = "SELECT * FROM PeriodontalEx WHERE " & GetSQLCondition() & " AND PeriodontalExID = " & lngPerioID
        Me.PerioADOCon.Open()
        rsNEW.Open(strSQL, Me.PerioADOCon, 0, 1)
        rsNEW.ActiveConnection = Nothing
        Me.PerioADOCon.Close()
        GetDataByPerioID = rsNEW.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        rsNEW.Close()
        rsNEW = Nothing

        Exit Function

L0:
        If rsNEW.State Then rsNEW.Close()
        rsNEW = Nothing
        If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
        ClassError("DBPerio2.Perio", "GetDataByPerioID", Err)

    End Function

    ''' <summary>
    ''' Returns all columns of one examination, but only if it is canceled.
    ''' </summary>
    Public Function GetDataByPerioIDCanceled(ByRef lngPerioID As Integer) As ADODB.Recordset

        On Error GoTo L0

        Dim rsNEW As New ADODB.Recordset
        Dim strSQL As String

        rsNEW.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        strSQL = "SELECT * FROM PeriodontalEx WHERE " & GetSQLCondition(EnumConditionType.opCondCanceled) & " AND PeriodontalExID = " & lngPerioID
        Me.PerioADOCon.Open()
        rsNEW.Open(strSQL, Me.PerioADOCon, 0, 1)
        rsNEW.ActiveConnection = Nothing
        Me.PerioADOCon.Close()
        GetDataByPerioIDCanceled = rsNEW.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        rsNEW.Close()
        rsNEW = Nothing

        Exit Function

L0:
        If rsNEW.State Then rsNEW.Close()
        rsNEW = Nothing
        If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
        ClassError("DBPerio2.Perio", "GetDataByPerioIDCanceled", Err)

    End Function

    ''' <summary>
    ''' Returns the customer's current examinations, newest first, optionally limited to the first
    ''' lngTop rows.
    ''' </summary>
    Public Function GetDataByCustomerID(ByVal lngCustomerID As Integer, Optional ByRef lngTop As Integer = -1) As ADODB.Recordset

        On Error GoTo L0

        Dim rsNEW As New ADODB.Recordset
        Dim strSQL As String

        rsNEW.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' For example, lngTop = 3 produces "SELECT TOP 3 * FROM ...". Zero or the default -1
        ' produces "SELECT  * FROM ...", which has no limit.
        If lngTop > 0 Then
            strSQL = "SELECT TOP " & lngTop
        Else
            strSQL = "SELECT "
        End If
        strSQL = strSQL & " * FROM PeriodontalEx WHERE " & GetSQLCondition() & " AND Customer_ID = " & lngCustomerID & " ORDER BY PDate DESC"
        Me.PerioADOCon.Open()
        rsNEW.Open(strSQL, Me.PerioADOCon, 0, 1)
        rsNEW.ActiveConnection = Nothing
        Me.PerioADOCon.Close()
        GetDataByCustomerID = rsNEW.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        rsNEW.Close()
        rsNEW = Nothing

        Exit Function

L0:
        If rsNEW.State Then rsNEW.Close()
        rsNEW = Nothing
        If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
        ClassError("DBPerio2.Perio", "GetDataByCustomerID", Err)

    End Function

    ''' <summary>
    ''' The canceled counterpart of GetDataByCustomerID, with the same lngTop handling.
    ''' </summary>
    Public Function GetDataByCustomerIDCanceled(ByVal lngCustomerID As Integer, Optional ByRef lngTop As Integer = -1) As ADODB.Recordset

        On Error GoTo L0

        Dim rsNEW As New ADODB.Recordset
        Dim strSQL As String

        rsNEW.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        If lngTop > 0 Then
            strSQL = "SELECT TOP " & lngTop
        Else
            strSQL = "SELECT "
        End If
        strSQL = strSQL & " * FROM PeriodontalEx WHERE " & GetSQLCondition(EnumConditionType.opCondCanceled) & " AND Customer_ID = " & lngCustomerID & " ORDER BY PDate DESC"
        Me.PerioADOCon.Open()
        rsNEW.Open(strSQL, Me.PerioADOCon, 0, 1)
        rsNEW.ActiveConnection = Nothing
        Me.PerioADOCon.Close()
        GetDataByCustomerIDCanceled = rsNEW.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        rsNEW.Close()
        rsNEW = Nothing

        Exit Function

L0:
        If rsNEW.State Then rsNEW.Close()
        rsNEW = Nothing
        If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
        ClassError("DBPerio2.Perio", "GetDataByCustomerIDCanceled", Err)

    End Function

    ''' <summary>
    ''' For each tooth, returns the most recent Journal code from a fixed list, recorded up to the
    ''' end of dtmDate and skipping rows whose Status is 'P'.
    ''' </summary>
    Public Function GetToothStatus(ByRef lngCustomerID As Integer, ByRef dtmDate As DateTime) As ADODB.Recordset

        On Error GoTo L0

        Dim rsNEW As New ADODB.Recordset, strSQL As String

        rsNEW.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        strSQL = "SELECT Tann, Kode FROM ("
        ' Row_number restarts at 1 for each Tann, with the latest Dato first. Filtering on rk = 1
        ' outside the subquery keeps exactly one row per tooth. For example, two rows for the same
        ' tooth on different days yield only the later one's Kode.
        strSQL = strSQL & "SELECT Tann, Kode, Dato, Row_number() OVER(PARTITION BY Tann ORDER BY Dato DESC) AS rk "
        strSQL = strSQL & "FROM  Journal WHERE  PID = " & lngCustomerID
        strSQL = strSQL & " AND Kode IN (20950, 28000, 28200, 10300, 10200, 10100, 10500, 10400, 26300, 20500, 26600, 21300, 26400, 20600, 26200, 20800, 20700, 26500) "
        ' The cutoff joins the date with a time string, so entries later on the same day still
        ' count. sqlDato with False writes the date as month-day-year.
        strSQL = strSQL & " AND Status <> 'P' AND Dato <= " & Me.sqlDato(dtmDate, False, VB6.Format("23:59", "HH:MM:ss"))
        ' Rows whose tooth is NULL are dropped, and the result is ordered by tooth number.
        strSQL = strSQL & ") a WHERE rk = 1 AND (Tann IS NOT NULL) ORDER BY Tann "
        Me.PerioADOCon.Open()
        rsNEW.Open(strSQL, Me.PerioADOCon, 0, 1)
        rsNEW.ActiveConnection = Nothing
        Me.PerioADOCon.Close()
        GetToothStatus = rsNEW.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        rsNEW.Close()
        rsNEW = Nothing

        Exit Function

L0:
        If rsNEW.State Then rsNEW.Close()
        rsNEW = Nothing
        If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
        ClassError("DBPerio2.Perio", "GetToothStatus", Err)

    End Function

    ''' <summary>
    ''' Returns one row that combines the given employee's name fields with the details of the
    ''' active customer's responsible business. The error handler uses Try/Catch instead of On
    ''' Error.
    ''' </summary>
    Public Function GetCompanyAndEmployeeInfo(ByRef lngEmployeeID As Integer) As ADODB.Recordset

        Dim rsNEW As ADODB.Recordset

        Try
            Dim strSQL As String
            ' The company ID is read from the global active customer when the method runs, not
            ' passed in by the caller.
            Dim lngRespBusiness_ID As Integer = OPUS.[Global].OpusGlobal.Instance().ActiveCustomer.RespBusiness_ID
            rsNEW = New ADODB.Recordset
            rsNEW.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            strSQL = "SELECT Employee.Title, Employee.Navn, Employee.Fornavn, "
            strSQL = strSQL & "Company.Navn AS Provider, Company.YrkeArbeidssted, Company.Adr1, Company.Adr2, "
            strSQL = strSQL & "Company.Postnr, Company.TlfArbeid, Company.Fax, Company.Email1, "
            strSQL = strSQL & "(SELECT TOP 1 ISNULL(Poststedsnavn, '') FROM Postadresseregister WHERE Postnr = Company.Postnr) AS ZipCity "
            ' Both sides of the CROSS JOIN are narrowed to a single ID, so the result is one
            ' combined row. If either the employee or the company is missing, it is empty. The
            ' employee is found by mapping the Worker ID to its IDArkiv.
            strSQL = strSQL & "FROM Pasient AS Employee CROSS JOIN Pasient AS Company "
            strSQL = strSQL & "WHERE Employee.ID = (SELECT IDArkiv FROM Worker WHERE ID = " & lngEmployeeID & ") AND Company.ID = " & lngRespBusiness_ID & "; "
            Me.PerioADOCon.Open()
            rsNEW.Open(strSQL, Me.PerioADOCon, 0, 1)
            rsNEW.ActiveConnection = Nothing
            Me.PerioADOCon.Close()
            GetCompanyAndEmployeeInfo = rsNEW.Clone(ADODB.LockTypeEnum.adLockUnspecified)
            rsNEW.Close()
            rsNEW = Nothing
        Catch ex As Exception
            If rsNEW.State Then rsNEW.Close()
            rsNEW = Nothing
            If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
            ClassError("DBPerio2.Perio", "GetCompanyAndEmployeeInfo", Err)
        End Try

    End Function

    ''' <summary>
    ''' Returns the customer's personal and address fields for the given ActorID.
    ''' </summary>
    Public Function GetCustomerInfo(ByRef lngCustomerID As Integer) As ADODB.Recordset

        On Error GoTo L0

        Dim rsNEW As New ADODB.Recordset
        Dim strSQL As String

        rsNEW.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The columns are aliased to the names that callers read from the recordset, such as
        ' PersNr, Fornavn and Postnr. Renaming an alias would break those readers.
        strSQL = "SELECT " & _
                    "C.DisplayedPersonalNo AS PersNr, " & _
                    "C.FirstName AS Fornavn, " & _
                    "C.LastName AS Navn, " & _
                    "C.Address1 AS Adr1, " & _
                    "C.Address2 AS Adr2, " & _
                    "C.PostalCode AS Postnr, " & _
                    "C.Home AS TlfPrivat, " & _
                    "C.BirthDate AS FDato, " & _
                    "C.CustomerNo AS Code1, " & _
                    "ISNULL(CITY, '') AS ZipCity, " & _
                    " (SELECT ISNULL(KommuneNavn, '') FROM Postadresseregister WHERE Kommunekode = C.MunicipalityCode AND Postnr = C.PostalCode) AS Kommun " & _
                    "FROM Customer AS C " & _
                    "Where C.ActorID = " & lngCustomerID
        Me.PerioADOCon.Open()
        rsNEW.Open(strSQL, Me.PerioADOCon, 0, 1)
        rsNEW.ActiveConnection = Nothing
        Me.PerioADOCon.Close()
        GetCustomerInfo = rsNEW.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        rsNEW.Close()
        rsNEW = Nothing

        Exit Function

L0:
        If rsNEW.State Then rsNEW.Close()
        rsNEW = Nothing
        If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
        ClassError("DBPerio2.Perio", "GetCustomerInfo", Err)

    End Function

    ''' <summary>
    ''' Returns the ID and Logo of the company linked to the given worker through Worker.RID.
    ''' </summary>
    Public Function GetPicFromBase(ByRef lngEmployeeID As Integer) As ADODB.Recordset

        On Error GoTo L0

        Dim rsNEW As New ADODB.Recordset
        Dim strSQL As String

        rsNEW.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        strSQL = "SELECT C.ID, C.Logo FROM Company AS C INNER JOIN Worker AS W ON C.ID = W.RID WHERE W.ID = " & lngEmployeeID
        Me.PerioADOCon.Open()
        rsNEW.Open(strSQL, Me.PerioADOCon, 0, 1)
        rsNEW.ActiveConnection = Nothing
        Me.PerioADOCon.Close()
        GetPicFromBase = rsNEW.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        rsNEW.Close()
        rsNEW = Nothing

        Exit Function

L0:
        If rsNEW.State Then rsNEW.Close()
        rsNEW = Nothing
        If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
        ClassError("DBPerio2.Perio", "GetPicFromBase", Err)

    End Function

    ''' <summary>
    ''' Creates a parameter on the command, appends it, and then assigns its value. The caller's
    ''' prmWH variable is overwritten each time, so only the command's Parameters collection keeps
    ''' every parameter.
    ''' </summary>
    Private Sub SetADOPrm(ByRef ADOPrm As ADODB.Parameter, _
                            ByRef ADOCom As ADODB.Command, _
                            ByRef strParameterName As String, _
                            ByRef enumType As ADODB.DataTypeEnum, _
                            ByRef enumDirection As ADODB.ParameterDirectionEnum, _
                            ByRef varValue As Object, _
                            Optional ByRef size As Integer = 0)

        ' When the caller gives no size, 0 is passed, which is what the Integer, SmallInt and Date
        ' parameters in this class use.
        If Not IsNothing(size) Then
            ADOPrm = ADOCom.CreateParameter(strParameterName, enumType, enumDirection, size)
        Else
            ADOPrm = ADOCom.CreateParameter(strParameterName, enumType, enumDirection)
        End If
        ADOCom.Parameters.Append(ADOPrm)
        ADOPrm.Value = varValue

    End Sub
    ''' <summary>
    ''' Turns a date into a quoted SQL literal, optionally followed by a time after a space. With
    ''' noUs False the date is formatted month-day-year. With noUs True it uses the default
    ''' Date-to-String conversion, which depends on the current culture.
    ''' </summary>
    Private Function sqlDato(ByVal Dato As Date, Optional ByVal noUs As Boolean = False, Optional ByVal strTime As String = "") As String

        'Denne kan endres når hele programmet er satt til norsk datoformat
        If strTime <> "" Then
            strTime = " " & strTime
        End If
        If noUs Then
            sqlDato = "'" & Dato & strTime & "'"
        Else
            sqlDato = "'" & VB6.Format(Dato, "mm-dd-yyyy") & strTime & "'"
        End If

    End Function

    ''' <summary>
    ''' Removes the examination row permanently. It returns True only when Execute completes;
    ''' otherwise the result stays False.
    ''' </summary>
    Public Function Delete(ByRef PerioID As Integer) As Boolean

        On Error GoTo L0

        Dim comWH As ADODB.Command
        Dim prmWH As ADODB.Parameter

        comWH = New ADODB.Command

        Call SetADOPrm(prmWH, comWH, "PeriodontalExID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, PerioID)

        comWH.CommandText = "DELETE FROM PeriodontalEx WHERE PeriodontalExID = ?"
        comWH.CommandType = ADODB.CommandTypeEnum.adCmdText
        Me.PerioADOCon.Open()
        comWH.ActiveConnection = Me.PerioADOCon
        comWH.Execute()
        Delete = True
        comWH = Nothing
        Me.PerioADOCon.Close()

        Exit Function

L0:
        comWH = Nothing
        If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
        ClassError("DBPerio2.Perio", "Delete", Err)

    End Function

    ''' <summary>
    ''' Checks whether any examination exists, using -1 and the midnight default date as markers for
    ''' "not given". Passing a real date equal to that default therefore behaves as if no date were
    ''' given.
    ''' </summary>
    Function PerioExists(Optional ByRef lngCustomerID As Integer = -1, Optional ByRef dtmDate As Date = #12:00:00 AM#) As Boolean

        On Error GoTo L0

        Dim rsNEW As ADODB.Recordset, strSQL As String

        rsNEW = New ADODB.Recordset
        rsNEW.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        strSQL = "SELECT TOP 1 PeriodontalExID FROM PeriodontalEx"
        ' There are four cases. With a customer and a date, both are filtered. With a customer
        ' only, only Customer_ID is filtered. With a date only, only PDate is filtered. With
        ' neither, there is no WHERE at all, so canceled rows also count. Every filtered case adds
        ' the non-canceled condition.
        If lngCustomerID <> -1 Then
            strSQL = strSQL & " WHERE Customer_ID = " & lngCustomerID
            If dtmDate <> #12:00:00 AM# Then
                ' PDate is compared for exact equality with a date-only literal, so it matches
                ' only rows whose stored time is midnight.
                strSQL = strSQL & " AND PDate = " & sqlDato(dtmDate)
            End If
            strSQL = strSQL & " AND " & GetSQLCondition()
        ElseIf dtmDate <> #12:00:00 AM# Then
            strSQL = strSQL & " WHERE PDate = " & sqlDato(dtmDate) & " AND " & GetSQLCondition()
        End If
        Me.PerioADOCon.Open()
        rsNEW.Open(strSQL, Me.PerioADOCon, 0, 1)
        rsNEW.ActiveConnection = Nothing
        Me.PerioADOCon.Close()
        ' The result is True as soon as TOP 1 returns a row; otherwise it keeps its default of
        ' False.
        If Not rsNEW.EOF Then
            PerioExists = True
        End If
        rsNEW.Close()
        rsNEW = Nothing

        Exit Function

L0:
        If rsNEW.State Then rsNEW.Close()
        rsNEW = Nothing
        If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
        ClassError("DBPerio2.Perio", "PerioExists", Err)

    End Function

    ''' <summary>
    ''' Delegates to ToothCheckExistenceOfRegistration with a fixed pair of Journal codes.
    ''' </summary>
    Public Function ToothHasImplantRegistration(ByVal toothNumber As Integer, ByVal customerID As Integer, ByVal latestDate As DateTime) As Boolean

        ToothHasImplantRegistration = ToothCheckExistenceOfRegistration("20950, 28200", toothNumber, customerID, latestDate)

    End Function

    ''' <summary>
    ''' Delegates to ToothCheckExistenceOfRegistration with a different fixed pair of Journal codes.
    ''' </summary>
    Public Function ToothHasMissingOrExtractedRegistration(ByVal toothNumber As Integer, ByVal customerID As Integer, ByVal latestDate As DateTime) As Boolean

        ToothHasMissingOrExtractedRegistration = ToothCheckExistenceOfRegistration("10300, 28000", toothNumber, customerID, latestDate)

    End Function

    ''' <summary>
    ''' Returns True when Journal holds at least one row for this tooth and customer with one of the
    ''' given codes, excluding Status 'P', dated no later than the end of latestDate. The codes
    ''' string is inserted as given into the IN list, so it must be a comma-separated list of
    ''' numbers.
    ''' </summary>
    Public Function ToothCheckExistenceOfRegistration(ByVal codes As String, ByVal toothNumber As Integer, ByVal customerID As Integer, ByVal latestDate As DateTime) As Boolean

        Dim rsNEW As ADODB.Recordset

        Try
            rsNEW = New ADODB.Recordset
            rsNEW.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Dim strSQL As String
            ' The time string is added so that the whole last day is included in the comparison.
            Dim strDate As String = sqlDato(latestDate, False, VB6.Format("23:59:59", "HH:MM:ss"))
            strSQL = "SELECT ID FROM Journal WHERE Kode IN (" & codes & ") AND Tann = " & toothNumber & " AND PID = " & customerID
            ' BehDato is used when it is present. Dato is used only when BehDato is NULL. For
            ' example, a row with an empty BehDato and a Dato before the cutoff counts as a match.
            strSQL = strSQL & " AND Status <> 'P' AND (BehDato <= " & strDate & " OR (BehDato IS NULL AND Dato <= " & strDate & "))"
            Me.PerioADOCon.Open()
            rsNEW.Open(strSQL, Me.PerioADOCon, 0, 1)
            rsNEW.ActiveConnection = Nothing
            Me.PerioADOCon.Close()
            If Not rsNEW.EOF Then
                ToothCheckExistenceOfRegistration = True
            End If
            rsNEW.Close()
            rsNEW = Nothing
        Catch ex As Exception
            If rsNEW.State Then rsNEW.Close()
            rsNEW = Nothing
            If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
            ClassError("DBPerio", "ToothCheckExistenceOfRegistration", ex)
        End Try

    End Function

    ''' <summary>
    ''' Turns explicit identity insertion on PeriodontalEx on or off. This lets InsertFromOldPerio
    ''' write its own PeriodontalExID values. The setting belongs to the session, so the expected
    ''' sequence is: call with True, run the inserts on the same open connection, then call with
    ''' False.
    ''' </summary>
    Public Sub SETIdentity_Insert(ByRef bON As Boolean, Optional ByRef bHandlePerioADOConOpenClose As Boolean = True)

        ' Resume Next means a failing Open or SET statement is ignored without any report.
        On Error Resume Next

        If bON = True Then
            ' With the flag set, turning the setting on also opens the connection, and turning it
            ' off closes it. The inserts in between can then pass False so that they leave the
            ' connection alone.
            If bHandlePerioADOConOpenClose Then Me.PerioADOCon.Open()
            Me.PerioADOCon.Execute("SET identity_insert PeriodontalEx ON")
        Else
            Me.PerioADOCon.Execute("SET identity_insert PeriodontalEx OFF")
            If bHandlePerioADOConOpenClose Then Me.PerioADOCon.Close()
        End If

    End Sub

    ''' <summary>
    ''' Reads rows from the Perio table, left-joined to Journal by RefTBID, adding the Journal
    ''' person, employee and date as JPID, JBID and JDato. Only rows with PType 6 or NULL and Kode
    ''' 27000 are included.
    ''' </summary>
    Public Function GetDataFromOldPerio(Optional ByRef bHandlePerioADOConOpenClose As Boolean = True) As ADODB.Recordset

        On Error GoTo L0

        Dim rsNEW As New ADODB.Recordset, strSQL As String

        rsNEW.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        strSQL = "SELECT P.*, J.PID AS JPID, J.BID AS JBID, J.Dato AS JDato FROM Perio AS P LEFT JOIN Journal AS J ON P.ID = J.RefTBID WHERE ("
        strSQL = strSQL & "PType = 6 OR PType IS NULL"
        strSQL = strSQL & ") AND Kode = 27000 ORDER BY P.ID"
        ' The connection is opened and closed here only when the flag is False. With True, the
        ' caller must already hold it open, and it stays open afterwards.
        If Not bHandlePerioADOConOpenClose Then Me.PerioADOCon.Open()
        rsNEW.Open(strSQL, Me.PerioADOCon, 0, 1)
        rsNEW.ActiveConnection = Nothing
        If Not bHandlePerioADOConOpenClose Then Me.PerioADOCon.Close()
        GetDataFromOldPerio = rsNEW.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        rsNEW.Close()
        rsNEW = Nothing

        Exit Function

L0:
        If rsNEW.State Then rsNEW.Close()
        rsNEW = Nothing
        If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
        ClassError("DBPerio2.Perio", "GetDataFromOldPerio", Err)

    End Function

    ''' <summary>
    ''' Returns the FargePerio rows whose joined Perio PType is NULL. Because of the LEFT JOIN, this
    ''' also covers FargePerio IDs that have no Perio row at all.
    ''' </summary>
    Public Function GetDataFromOldFargePerio() As ADODB.Recordset

        On Error GoTo L0

        Dim rsNEW As New ADODB.Recordset, strSQL As String

        rsNEW.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        strSQL = "SELECT PType, F.* FROM FargePerio AS F LEFT JOIN Perio AS P ON F.ID = P.ID WHERE PType IS NULL ORDER BY F.ID"
        Me.PerioADOCon.Open()
        rsNEW.Open(strSQL, Me.PerioADOCon, 0, 1)
        rsNEW.ActiveConnection = Nothing
        Me.PerioADOCon.Close()
        GetDataFromOldFargePerio = rsNEW.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        rsNEW.Close()
        rsNEW = Nothing

        Exit Function

L0:
        If rsNEW.State Then rsNEW.Close()
        rsNEW = Nothing
        If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
        ClassError("DBPerio2.Perio", "GetDataFromOldFargePerio", Err)

    End Function

    ''' <summary>
    ''' Returns the FargePerio_Seks rows whose matching Perio row has PType 6.
    ''' </summary>
    Public Function GetDataFromOldFargePerio_Seks() As ADODB.Recordset

        On Error GoTo L0

        Dim rsNEW As New ADODB.Recordset, strSQL As String

        rsNEW.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        strSQL = "SELECT PType, F.* FROM FargePerio_Seks AS F LEFT JOIN Perio AS P ON F.ID = P.ID WHERE PType = 6 ORDER BY F.ID"
        Me.PerioADOCon.Open()
        rsNEW.Open(strSQL, Me.PerioADOCon, 0, 1)
        rsNEW.ActiveConnection = Nothing
        Me.PerioADOCon.Close()
        GetDataFromOldFargePerio_Seks = rsNEW.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        rsNEW.Close()
        rsNEW = Nothing

        Exit Function

L0:
        If rsNEW.State Then rsNEW.Close()
        rsNEW = Nothing
        If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
        ClassError("DBPerio2.Perio", "GetDataFromOldFargePerio_Seks", Err)

    End Function

    ''' <summary>
    ''' Copies one row from GetDataFromOldPerio into PeriodontalEx, keeping its original ID as
    ''' PeriodontalExID. The chart strings are supplied by the caller. Values are built as SQL
    ''' literals, and their order must match the strFields list chosen below.
    ''' </summary>
    Public Sub InsertFromOldPerio(ByRef rsPerio As ADODB.Recordset, ByRef strPLI As String, ByRef strGI As String, ByRef strInv As String, ByRef strMob As String, ByRef strDeep As String, ByRef strRet As String, ByRef strPlaque As String, Optional ByRef bHandlePerioADOConOpenClose As Boolean = True)

        On Error GoTo L0

        Dim strValues As String
        Dim strFields As String

        ' The value order is ID, then JPID as Customer_ID, then JBID as Employee_ID, then PType,
        ' and then PDate from JDato. NULL sources become the literal Null.
        strValues = rsPerio.Fields("ID").Value
        If IsDBNull(rsPerio.Fields("JPID").Value) Then
            strValues = strValues & ", Null"
        Else
            strValues = strValues & ", " & rsPerio.Fields("JPID").Value
        End If
        If IsDBNull(rsPerio.Fields("JBID").Value) Then
            strValues = strValues & ", Null"
        Else
            strValues = strValues & ", " & rsPerio.Fields("JBID").Value
        End If
        ' A NULL PType becomes type 4, and any other value becomes type 6.
        If IsDBNull(rsPerio.Fields("PType").Value) Then
            strValues = strValues & ", " & CStr(4)
        Else
            strValues = strValues & ", " & CStr(6)
        End If
        If IsDBNull(rsPerio.Fields("JDato").Value) Then
            strValues = strValues & ", Null"
        Else
            strValues = strValues & ", " & sqlDato(rsPerio.Fields("JDato").Value)
        End If
        ' The nine text fields are passed through SQLFixSign, and the caller's strings have their
        ' quotes doubled. strDeep fills the Pocket column, and strRet fills Ret.
        strValues = strValues & ", '" & SQLFixSign(rsPerio.Fields("ExtraOral").Value) & "', '" & _
                SQLFixSign(rsPerio.Fields("IntraOral").Value) & "', '" & _
                SQLFixSign(rsPerio.Fields("Norrador").Value) & "', '" & _
                SQLFixSign(rsPerio.Fields("Diag").Value) & "', '" & _
                SQLFixSign(rsPerio.Fields("Pla").Value) & "', '" & _
                SQLFixSign(rsPerio.Fields("Kir").Value) & "', '" & _
                SQLFixSign(rsPerio.Fields("Med").Value) & "', '" & _
                SQLFixSign(rsPerio.Fields("Utg1").Value) & "', '" & _
                SQLFixSign(rsPerio.Fields("Kommentar").Value) & "', '" & _
                Replace(strPLI, "'", "''") & "', '" & _
                Replace(strGI, "'", "''") & "', '" & _
                Replace(strInv, "'", "''") & "', '" & _
                Replace(strMob, "'", "''") & "', '" & _
                Replace(strDeep, "'", "''") & "', '" & _
                Replace(strRet, "'", "''") & "'"
        ' Plaque is appended as a 21st value only for PType 6, and the field list then adds Plaque
        ' after Ret. Otherwise both lists stop at Ret with 20 entries.
        If Not IsDBNull(rsPerio.Fields("PType").Value) AndAlso rsPerio.Fields("PType").Value = 6 Then
            strValues = strValues & ", '" & Replace(strPlaque, "'", "''") & "'"
            strFields = "PeriodontalExID, Customer_ID, Employee_ID, PType, PDate, ExtOral, IntOral, Xray, Diagnose, TreatPlan, Surgery, MedTreat, Prognose, Comments, PLI, GI, INV, Mob, Pocket, Ret, Plaque"
        Else
            strFields = "PeriodontalExID, Customer_ID, Employee_ID, PType, PDate, ExtOral, IntOral, Xray, Diagnose, TreatPlan, Surgery, MedTreat, Prognose, Comments, PLI, GI, INV, Mob, Pocket, Ret"
        End If
        If bHandlePerioADOConOpenClose Then Me.PerioADOCon.Open()
        Me.PerioADOCon.Execute("INSERT INTO PeriodontalEx (" & strFields & ") VALUES (" & strValues & ")")
        If bHandlePerioADOConOpenClose Then Me.PerioADOCon.Close()

        Exit Sub

L0:
        ' The two listed error numbers are ignored (the existing comment says the row was already
        ' inserted). Resume Next continues after the failing Execute, so the connection is still
        ' closed when the flag asks for it. Any other error goes to ClassError.
        Select Case Err.Number
            Case -2147467259, -2147217873 ' Allerede innsatt fra FargePerio
                Err.Clear()
                Resume Next
        End Select
        ClassError("DBPerio2.Perio", "InsertFromOldPerio", Err)

    End Sub

    ''' <summary>
    ''' Sets Bleeding on an existing examination row, and sets Plaque as well only when a non-empty
    ''' value is given.
    ''' </summary>
    Public Sub UpdateFromOldFargePerioAndFargePerio_Seks(ByRef lngPerioID As Integer, ByRef strBleeding As String, Optional ByRef strPlaque As String = "")

        On Error GoTo L0

        Dim strValues As String

        strValues = "SET Bleeding = '" & Replace(strBleeding, "'", "''") & "'"
        If strPlaque <> "" Then strValues = strValues & ", Plaque = '" & Replace(strPlaque, "'", "''") & "'"
        Me.PerioADOCon.Open()
        Me.PerioADOCon.Execute("UPDATE PeriodontalEx " & strValues & " WHERE PeriodontalExID = " & lngPerioID)
        Me.PerioADOCon.Close()

        Exit Sub

L0:
        If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
        ClassError("DBPerio2.Perio", "UpdateFromOldFargePerioAndFargePerio_Seks", Err)

    End Sub

    ''' <summary>
    ''' Returns an empty string for DBNull or a zero-length value, and the input unchanged
    ''' otherwise.
    ''' </summary>
    Private Function ifNull(ByVal text As Object) As Object

        If IsDBNull(text) Or Len(text) < 1 Then
            ifNull = ""
        Else
            ifNull = text
        End If

    End Function

    ''' <summary>
    ''' For a non-null value, converts it to text, doubles single quotes, and replaces each pipe
    ''' character with the sequence shown. A DBNull value is returned unchanged.
    ''' </summary>
    Private Function SQLFixSign(ByVal varSQL As Object) As Object
        If Not IsDBNull(varSQL) Then
            SQLFixSign = Replace(CStr(varSQL), "'", "''").Replace("|", "' & Chr(124) & '")
        Else
            SQLFixSign = varSQL
        End If
    End Function

    ''' <summary>
    ''' Builds the Status filter used by the read methods. The default keeps rows with Status NULL
    ''' or 0. The canceled option keeps rows with any other Status. With EnumStatusType, 0 counts as
    ''' current, while both 1 and 2 count as canceled.
    ''' </summary>
    Private Function GetSQLCondition(Optional ByVal opEnumType As EnumConditionType = EnumConditionType.opCondNormal) As String

        Select Case opEnumType
            Case EnumConditionType.opCondCanceled
                GetSQLCondition = " NOT Status IS NULL AND Status <> 0 "
            Case Else
                GetSQLCondition = " (Status IS NULL OR Status = 0) "
        End Select

    End Function

    ''' <summary>
    ''' Writes the enum's numeric value into Status for one examination. It returns 1 once the
    ''' update has run, and 0 if an error reached ClassError and control returned.
    ''' </summary>
    Function SetStatus(ByRef PerioID As Integer, ByRef opEnumStatusType As DBPerio.EnumStatusType) As Integer

        On Error GoTo L0

        Dim comWH As ADODB.Command
        Dim prmWH As ADODB.Parameter

        comWH = New ADODB.Command

        Call SetADOPrm(prmWH, comWH, "Status", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, opEnumStatusType)
        Call SetADOPrm(prmWH, comWH, "PeriodontalExID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, PerioID)

        comWH.CommandText = "UPDATE PeriodontalEx SET Status = ? WHERE PeriodontalExID = ?"
        comWH.CommandType = ADODB.CommandTypeEnum.adCmdText
        Me.PerioADOCon.Open()
        comWH.ActiveConnection = Me.PerioADOCon
        comWH.Execute()
        comWH = Nothing
        Me.PerioADOCon.Close()
        SetStatus = 1

        Exit Function

L0:
        comWH = Nothing
        If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
        ClassError("DBPerio2.Perio", "SetStatus", Err)

    End Function

    ''' <summary>
    ''' These values are stored in PeriodontalEx.Status by SetStatus.
    ''' </summary>
    Enum EnumStatusType
        opStatusNormal = 0
        opStatusCancel = 1
        opStatusRollback = 2
    End Enum
    ''' <summary>
    ''' Selects which of the two Status filters GetSQLCondition returns.
    ''' </summary>
    Private Enum EnumConditionType
        opCondNormal = 0
        opCondCanceled = 1
    End Enum

    ''' <summary>
    ''' Used with OpenConnection around GetInv30Length and UpdateInv38Length, which do not open the
    ''' connection themselves.
    ''' </summary>
    Sub CloseConnection()

        Me.PerioADOCon.Close()

    End Sub

    ''' <summary>
    ''' While the connection is held open, do not call methods that open it themselves, since
    ''' opening an open connection fails.
    ''' </summary>
    Sub OpenConnection()

        Me.PerioADOCon.Open()

    End Sub

    ''' <summary>
    ''' Reads the ID and INV of every examination row, canceled ones included. The connection must
    ''' already be open through OpenConnection, and it is left open.
    ''' </summary>
    Function GetInv30Length() As ADODB.Recordset

        On Error GoTo L0

        Dim rsNEW As New ADODB.Recordset
        Dim strSQL As String

        rsNEW.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        strSQL = "SELECT PeriodontalExID, INV FROM PeriodontalEx"
        ' The clone is taken before the source recordset is detached and closed. The returned copy
        ' does not depend on the original.
        rsNEW.Open(strSQL, Me.PerioADOCon, 0, 1)
        GetInv30Length = rsNEW.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        rsNEW.ActiveConnection = Nothing
        rsNEW.Close()
        rsNEW = Nothing
        Exit Function

L0:
        If rsNEW.State Then rsNEW.Close()
        rsNEW = Nothing
        ClassError("DBPerio2.Perio", "GetInv30Length", Err)

    End Function

    ''' <summary>
    ''' Overwrites INV for one row using a quoted literal with quotes doubled. It runs on the
    ''' connection as it stands, so OpenConnection must be called first, and the connection is not
    ''' closed here.
    ''' </summary>
    Public Function UpdateInv38Length(ByRef lngPerioID As Integer, ByRef strInv As String) As Integer

        On Error GoTo L0

        Dim strSQL As String

        strSQL = "UPDATE PeriodontalEx SET INV = '" & Replace(strInv, "'", "''") & "' WHERE PeriodontalExID = " & lngPerioID

        Dim comWH As New ADODB.Command
        comWH.CommandText = strSQL
        comWH.CommandType = ADODB.CommandTypeEnum.adCmdText
        comWH.ActiveConnection = Me.PerioADOCon
        comWH.Execute()
        UpdateInv38Length = 1

        Exit Function

L0:
        ClassError("DBPerio2.Perio", "UpdateInv38Length", Err)
    End Function

    Public Function CheckIfVersionAfter1_0_9() As Boolean
        ' Always return true
        ' Not in use any more, but might be in use in a future release
        CheckIfVersionAfter1_0_9 = True
    End Function

    ''' <summary>
    ''' Reports whether the examination's Journal entry (Kode 27000, matched by customer and
    ''' RefTBID) has a value in SBID.
    ''' </summary>
    Public Function IsPerioSigned(ByRef lngPerioID As Integer, ByRef lngCustomerID As Integer) As Boolean

        On Error GoTo L0

        Dim rsNEW As New ADODB.Recordset
        Dim strSQL As String

        rsNEW.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        strSQL = "SELECT SBID FROM Journal WHERE Kode = 27000 AND PID = " & lngCustomerID & " AND RefTBID = " & lngPerioID
        Me.PerioADOCon.Open()
        rsNEW.Open(strSQL, Me.PerioADOCon, 0, 1)
        rsNEW.ActiveConnection = Nothing
        Me.PerioADOCon.Close()
        ' Only the first matching row is examined. Both an empty result and a NULL SBID leave the
        ' result False.
        If Not rsNEW.EOF Then
            If Not IsDBNull(rsNEW.Fields("SBID").Value) Then
                IsPerioSigned = True
            End If
        End If
        rsNEW.Close()
        rsNEW = Nothing

        Exit Function

L0:
        If rsNEW.State Then rsNEW.Close()
        rsNEW = Nothing
        If Me.PerioADOCon.State Then Me.PerioADOCon.Close()
        ClassError("DBPerio2.Perio", "IsPerioSigned", Err)

    End Function

End Class
