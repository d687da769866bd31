' Lets an administrator switch database auditing on or off, and stores the choice as a flag in the
' Ini table. On load, the option buttons show the current audit state, and they are locked once
' auditing is active. On OK, the Audit table is probed and created if needed, and a session-start
' record is written. The flag is then updated or inserted in Ini. The dialog closes with OK only
' after that write succeeds.
Option Strict Off
Option Explicit On
Imports OPUS.Main
Friend Class frmAdminAuditDB
    Inherits UI.General.frmBase
#Region " Code added by Windows Form Designer "

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs after InitializeComponent because it configures cmdOK, which that call creates.
        SetPermissions()
    End Sub
#End Region

#Region " Declarations "
#End Region

#Region " Form Events "
    Private Sub frmAdminAuditDB_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' Once auditing is active, both choices are locked, so this dialog cannot turn it off;
            ' otherwise Disabled is preselected.
            If MainOpus.Audit.State = clsAudit.AuditState.Active Then
                optEnabled.Checked = True
                optEnabled.Enabled = False
                optDisabled.Enabled = False
            Else
                optDisabled.Checked = True
            End If
            Me.Text = LoadResString(7941)
            frmStatus.Text = LoadResString(7942)
            frmDatabase.Text = LoadResString(7943)
            optEnabled.Text = LoadResString(7944)
            optDisabled.Text = LoadResString(7945)
            optDefaultDB.Text = LoadResString(7946)
            optOtherDB.Text = LoadResString(7947)
            cmdOK.Text = LoadResString(3)
            cmdCancel.Text = LoadResString(2)
        Catch ex As Exception
            ' Failures are only traced, so the form still opens with whatever captions were
            ' already set.
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
    End Sub

#End Region

#Region " Other functions"
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub SetPermissions()
        Try
            ' Ties cmdOK to edit permission on SC_Endring; ApplyPermissions runs only after all
            ' three settings are registered, and errors go to HandleError instead of aborting
            ' construction.
            PermissionProvider.SetState(cmdOK, True)
            PermissionProvider.SetEntity(cmdOK, Entity.SC_Endring)
            PermissionProvider.SetPermission(cmdOK, Permission.Edit)
            PermissionProvider.ApplyPermissions()
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub
#End Region

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim strAudit As String

        On Error GoTo Err_Renamed
        strAudit = vbNullString
        ' Unless another database is chosen, the audit connection is created, or closed if open,
        ' and then reopened on the main OPUS connection string. ADO only allows changing
        ' ConnectionString on a closed connection.
        If optOtherDB.Checked = False Then
            If MainOpus.Audit.CnnAuditDB Is Nothing Then
                MainOpus.Audit.CnnAuditDB = New ADODB.Connection
            ElseIf MainOpus.Audit.CnnAuditDB.State Then
                MainOpus.Audit.CnnAuditDB.Close()
            End If
            MainOpus.Audit.CnnAuditDB.ConnectionString = MainOpus.Audit.CnnOpusDB.ConnectionString

            MainOpus.Audit.CnnAuditDB.Open()
        End If

        If optEnabled.Checked = True Then
            ' strAudit ends with one of three values: "1" enables auditing, "" disables it, and
            ' Nothing stops before Ini is touched.
            strAudit = MainOpus.Audit.GetAuditSQL(MainOpus.Audit.CnnAuditDB, "select Top 1 ID from [dbo].[Audit]", False)
            ' A Nothing result is handled as a missing Audit table, so the table is created below.
            ' An empty string means the table exists but has no rows, so a first session-start
            ' record is written.
            If strAudit IsNot Nothing Then
                If strAudit <> "" Then
                    strAudit = "1"
                Else
                    MainOpus.Audit.State = clsAudit.AuditState.Active
                    If MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.Session, clsAudit.AuditEvent.SessionStart, clsAudit.AuditSeverity.Medium, "Audit table created", True) = clsAudit.AuditResult.Success Then
                        strAudit = "1"
                    Else
                        UserMessage.ShowError(Me, "Audit record creation failed!")
                        strAudit = Nothing
                    End If
                End If
            Else
                'Dannes audit table!
                If MainOpus.Audit.CreateAuditTable(MainOpus.Audit.CnnAuditDB, "[dbo].[Audit]") = clsAudit.AuditResult.Success Then
                    MainOpus.Audit.State = clsAudit.AuditState.Active
                    If MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.Session, clsAudit.AuditEvent.SessionStart, clsAudit.AuditSeverity.Medium, "Audit table created", True) = clsAudit.AuditResult.Success Then
                        strAudit = "1"
                    Else
                        UserMessage.ShowError(Me, "Audit record creation failed!")
                        strAudit = Nothing
                    End If
                Else
                    UserMessage.ShowError(Me, "Audit table creation failed!")
                    strAudit = Nothing
                End If
            End If
        Else
            'Disable.
            strAudit = ""
        End If

        ' Is Nothing is a reference test, so the "" from the disable branch still continues. A VB
        ' = comparison would treat "" and Nothing as equal.
        If strAudit Is Nothing Then Exit Sub

        Dim blnSuccess As Boolean = False
        Dim strSQL As String = ""

        strSQL = MainOpus.Audit.GetAuditSQL(MainOpus.Audit.CnnOpusDB, "select count(Audit) from [dbo].[Ini]", False)

        If strSQL IsNot Nothing Then
            Dim strQuery As String = ""
            strQuery = ""
            ' A count such as "1" means an Ini row exists and is updated, while "0" or "" leads to
            ' an insert. If the count query returns Nothing, blnSuccess stays False and the error
            ' below is shown.
            If strSQL <> "" And strSQL <> "0" Then
                strQuery = String.Format("update [dbo].[Ini] set Audit = '{0}'", strAudit)
                blnSuccess = MainOpus.Audit.ExecAuditSQL(MainOpus.Audit.CnnOpusDB, strQuery, 0, True)
            Else
                strQuery = String.Format("insert into [dbo].[Ini] (Audit) values('{0}')", strAudit)
                blnSuccess = MainOpus.Audit.ExecAuditSQL(MainOpus.Audit.CnnOpusDB, strQuery, 0, True)
            End If
        End If
        If blnSuccess Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            'Close this form
            Me.Close()
        Else
            UserMessage.ShowError(Me, "Ini record update/creation failed!")
        End If

        Exit Sub
Err_Renamed:
        ' Appends a marker to the description and re-raises with the same number and source, so
        ' the caller receives the failure.
        With Err
            .Description = .Description & "/n OPUS"
            .Raise(.Number, .Source, .Description, Nothing, Nothing)
        End With
    End Sub
End Class
