' Fills two employee pick lists on the status form from the database and runs the form's initial
' load sequence. Each list depends on a selector combo: the selection chooses all active
' employees, only the employee identified by pubWID, or the members of one worker group. Rows come
' back as a license ID plus a formatted display name and are bound straight to the combo. HentData
' clears Loaded, builds the combos, patient data, grids and print data in a fixed order, then sets
' Loaded again.
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic
Imports OPUS.[Global]
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frm_StatusAjour
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selector whose selected item's ItemData decides which rows HentAnsBehandler loads into
    ''' cboAnsBeh.
    ''' </summary>
    Public WithEvents cboAnsBehUtvalg As System.Windows.Forms.ComboBox
    Public WithEvents cboAnsBeh As OPUS.UI.General.OpusComboBoxWithHorizontalScroll
    ''' <summary>
    ''' Selector for cboBeh; HentBehandler reads its SelectedIndex for the first two choices and
    ''' ItemData only for worker groups.
    ''' </summary>
    Public WithEvents cboBehUtvalg As System.Windows.Forms.ComboBox
    Public WithEvents cboBeh As OPUS.UI.General.OpusComboBoxWithHorizontalScroll

    ''' <summary>
    ''' Branches on the selected item's ItemData rather than its position: 0 loads every active
    ''' employee, 1 loads only pubWID, and any other value is used as the worker group ID.
    ''' </summary>
    Private Sub HentAnsBehandler()
        Try
            Dim sSQL As String
            Dim sqlParams As New List(Of SqlParameter)
            If VB6.GetItemData(cboAnsBehUtvalg, cboAnsBehUtvalg.SelectedIndex) = 0 Then
                ' DisplayedName left-pads EmployeeNo to four digits, and isnull drops each missing
                ' name part together with its trailing space, so EmployeeNo 42, LastName Hansen,
                ' FirstName null, Title Dr gives "0042 Hansen Dr".
                sSQL = "SELECT Employee.EmployeeLicenseID,RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + isnull([LastName]+' ','')+isnull([FirstName]+' ','')+isnull([Title],'') AS DisplayedName from Employee WHERE Employee.Active <> 0 Order By EmployeeNo"
            ElseIf VB6.GetItemData(cboAnsBehUtvalg, cboAnsBehUtvalg.SelectedIndex) = 1 Then
                sSQL = "SELECT Employee.EmployeeLicenseID,RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + isnull([LastName]+' ','')+isnull([FirstName]+' ','')+isnull([Title],'') AS DisplayedName from Employee WHERE Employee.EmployeeLicenseID=@WID AND Employee.Active <> 0 Order By EmployeeNo"
                sqlParams.Add(New SqlParameter("@WID", pubWID))
            Else
                sSQL = "SELECT EmployeeActor.EmployeeLicenseID, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + isnull([LastName]+' ','')+isnull([FirstName]+' ','')+isnull([Title],'') AS DisplayedName from MainActor inner join EmployeeActor ON MainActor.ActorID = EmployeeActor.ActorID WHERE EmployeeActor.WorkerGroup_ID = @WorkerGroupID AND MainActor.Active <> 0 Order By EmployeeNo"
                sqlParams.Add(New SqlParameter("@WorkerGroupID", VB6.GetItemData(cboAnsBehUtvalg, cboAnsBehUtvalg.SelectedIndex)))
            End If
            Dim ds As DataSet = DA.DatabaseFactory.ExecuteDataSet(sSQL, Nothing, sqlParams, Nothing, 30, CommandType.Text)
            cboAnsBeh.DataSource = ds.Tables(0)
            cboAnsBeh.DisplayMember = "DisplayedName"
            cboAnsBeh.ValueMember = "EmployeeLicenseID"
            ' Clearing the selection after binding leaves no employee preselected.
            cboAnsBeh.SelectedIndex = -1
            cboAnsBeh.SetHorizontalExtent()
            ds = Nothing
        Catch ex As Exception
            ' Errors are reported here and not passed on, so the combo keeps its earlier contents.
            VisErr(Me, ex, "frm_StatusAjour.HentAnsBehandler")
        End Try
    End Sub
    ''' <summary>
    ''' Works like HentAnsBehandler but also limits every choice to employees linked to the active
    ''' business through lnkEmployeeBusiness. It has no Try block, so database errors reach the
    ''' caller.
    ''' </summary>
    Private Sub HentBehandler()
        Dim sSQL As String
        Dim sqlParams As New List(Of SqlParameter)
        ' Positions 0 and 1 mean all or only pubWID; any other position takes its ItemData as the
        ' worker group ID.
        If cboBehUtvalg.SelectedIndex = 0 Then
            sSQL = "SELECT Employee.EmployeeLicenseID, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + isnull([LastName]+' ','')+isnull([FirstName]+' ','')+isnull([Title],'') AS DisplayedName from Employee WHERE Employee.Active <> 0 AND Employee.ActorID IN (SELECT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID = @BusinessID) Order By EmployeeNo"
            sqlParams.Add(New SqlParameter("@BusinessID", OpusGlobal.Instance().ActiveBusiness.ActorID))
        ElseIf cboBehUtvalg.SelectedIndex = 1 Then
            sSQL = "SELECT Employee.EmployeeLicenseID, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + isnull([LastName]+' ','')+isnull([FirstName]+' ','')+isnull([Title],'') AS DisplayedName from Employee WHERE Employee.EmployeeLicenseID=@WID AND Employee.Active <> 0 AND Employee.ActorID IN (SELECT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID = @BusinessID) Order By EmployeeNo"
            sqlParams.Add(New SqlParameter("@WID", pubWID))
            sqlParams.Add(New SqlParameter("@BusinessID", OpusGlobal.Instance().ActiveBusiness.ActorID))
        Else
            sSQL = "SELECT EmployeeActor.EmployeeLicenseID, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' +  isnull([LastName]+' ','')+isnull([FirstName]+' ','')+isnull([Title],'') AS DisplayedName from MainActor inner join EmployeeActor ON MainActor.ActorID = EmployeeActor.ActorID WHERE EmployeeActor.WorkerGroup_ID = @WorkerGroupID AND MainActor.Active <> 0 AND MainActor.ActorID IN (SELECT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID = @BusinessID) Order By EmployeeNo"
            sqlParams.Add(New SqlParameter("@WorkerGroupID", VB6.GetItemData(cboBehUtvalg, cboBehUtvalg.SelectedIndex)))
            sqlParams.Add(New SqlParameter("@BusinessID", OpusGlobal.Instance().ActiveBusiness.ActorID))
        End If
        Dim ds As DataSet = DA.DatabaseFactory.ExecuteDataSet(sSQL, Nothing, sqlParams, Nothing, 30, CommandType.Text)
        cboBeh.DataSource = ds.Tables(0)
        cboBeh.DisplayMember = "DisplayedName"
        cboBeh.ValueMember = "EmployeeLicenseID"
        cboBeh.SelectedIndex = -1
        cboBeh.SetHorizontalExtent()
        ds = Nothing
    End Sub

    Private Sub HentData()

        ' Loaded stays False while the steps below run, and it is not set back to True if one of
        ' them throws.
        Loaded = False
        SettComboBokser()
        HentPasient()
        SettGrid1()
        ' Grid 2 is not set up for these two pubCID values.
        If Not pubCID = 368499 And Not pubCID = 686952 Then
            SettGrid2()
        End If
        SettPrintDS()
        Loaded = True

    End Sub
End Class
