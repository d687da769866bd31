' Left out (frm* and the *.Waiting.vb pattern): members moved unchanged out of frmQueryAuditDB.vb. GetLogins: 'Permission' is ambiguous between the imported OpusGlobal (its Permission property) and OPUS.Main (the enum), and Permission.AuditLog stands nowhere; frmQueryAuditDB_Load calls GetLogins, and compares the audit's state with Data.Main.ConnectionState.Init, which stands nowhere (written under OPUS.Data.Main it makes ConnectionState ambiguous with System.Data's in 018's files).
' Re-checked s7-T (with today's forms in): 2 wait, none compiles yet; first errors: frmQueryAuditDB_Load: BC30456 'ConnectionState' is not a member of 'OPUS.Data.Main'; GetLogins: BC30561 'Permission' is ambiguous, imported from the namespaces or types 'OPUS.Global.OpusGlobal, OPUS.Main'.
#Region "Imports"

Imports ADODB
Imports OPUS.Original.modODBC
Imports OPUS.Original.ModControl
Imports OPUS.UI.General.PrintUI
Imports OPUS.UI.General.UserMessage
Imports OPUS.Global.OpusGlobal
Imports OPUS.BusinessLogic
Imports OPUS.Main
Imports System.Collections.Generic
Imports OPUS.Resources
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#End Region

Partial Friend Class frmQueryAuditDB
    Private Sub GetLogins()
        Dim dvUser As DataView
        Dim drwUser As DataRowView

        dvUser = Instance.MainWebService.GetUserList(True).Tables("User").DefaultView()
        dvUser.Sort = "FullName ASC"
        ' This adds an "all" row with UserID 0. Sorting by FullName decides where that row appears
        ' in the list.
        drwUser = dvUser.AddNew()
        drwUser.BeginEdit()
        drwUser("FullName") = LoadResString(8705)
        drwUser("UserName") = LoadResString(8705)
        drwUser("UserID") = 0
        drwUser.EndEdit()

        cboLogin.Items.Clear()
        cboLogin.Text = ""
        cboLogin.DataSource = dvUser

        ' Display the user's name in the combobox and store the user's ID.
        cboLogin.DisplayMember = "FullName"
        cboLogin.ValueMember = "UserID"

        If cboLogin.Items.Count > 0 Then
            ' The current user is the default. Without the AuditLog permission, the combo below is
            ' disabled, so only that user's entries can be queried.
            cboLogin.SelectedValue = Instance.ActiveUser.UserID 'Select current as default
        End If

        'PERMISSION 101  Kvalitetssikring
        If Not Instance.Permission.HasAccess(Entity.Quality, Permission.AuditLog) Then
            cboLogin.Enabled = False
        End If

    End Sub
    Private Sub frmQueryAuditDB_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load

        On Error GoTo PROC_ERR

        ' The exclusion lists must be filled before GetAuditEvents runs, because it hides every
        ' event in _excludedEvents. Iceland and Sweden drop the Norway list. Every other country
        ' drops the Iceland and Sweden lists.
        If _opusCountry = OpusCountry.Iceland Then
            _excludedEvents.AddRange(_includedOnlyIceland)
            _excludedEvents.AddRange(_includedOnlyNorway)
        ElseIf _opusCountry = OpusCountry.Sweden Then
            _excludedEvents.AddRange(_includedOnlySweden)
            _excludedEvents.AddRange(_includedOnlyNorway)
        Else
            _excludedEvents.AddRange(_includedOnlyIceland)
            _excludedEvents.AddRange(_includedOnlySweden)
        End If

        Translate()
        FormatMSDate(cboDato0)
        FormatMSDate(cboDato1)
        Call IniTruDBGrid()
        GetLogins()
        GetWorkers()
        GetAuditEvents()
        GetUserGroups()
        ' While the audit connection is still in Init state, searching and printing are disabled
        ' and a warning is shown.
        If Audit.State = Data.Main.ConnectionState.Init Then
            ShowWarning(Me, LoadResString(7945))
            Me.cmdSelect.Enabled = False
            Me.cmdPrint.Enabled = False
        Else
            Audit.Init(AdoCon)
        End If

        ' This is set last so that combo events raised while the lists are being filled are
        ' ignored by cboAuditEvents_SelectedIndexChanged.
        _loaded = True


        Exit Sub

PROC_ERR:

        VisErr("frmQueryAuditDB, Load")
        Err.Clear()

    End Sub
End Class
