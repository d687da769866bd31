' Fills the form's selection lists from fixed values and database queries, then registers the
' editing buttons with a permission provider. SettComboBokser loads PR numbers, status texts,
' clinics, folders and worker-group lists and selects the clinic whose item data equals pubCID.
' Only after that does it call SettBehGrupper, HentBehandler and HentAnsBehandler, because
' SettBehGrupper builds its queries from the item data of the selected cboKlinikk entry. In both
' methods any runtime error jumps to a handler that reports it through ErrMod.VisErr and clears
' it, so the lists filled before the failure keep their contents.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.BusinessLogic
Partial Public Class frm_StatusAjour
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Four editing buttons whose permission settings SettComboBokser registers.
    ''' </summary>
    Public WithEvents cmdRegret As System.Windows.Forms.Button
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdEdit As System.Windows.Forms.Button
    Public WithEvents cmdNew As System.Windows.Forms.Button
    ''' <summary>
    ''' Group lists filled by SettBehGrupper: cboHGruppe holds type 0 groups, cboUGruppe type 1,
    ''' cboUGruppe2 type 2 and cboUGruppe3 type 3.
    ''' </summary>
    Public WithEvents cboUGruppe3 As System.Windows.Forms.ComboBox
    Public WithEvents cboUGruppe2 As System.Windows.Forms.ComboBox
    Public WithEvents cboHGruppe As System.Windows.Forms.ComboBox
    Public WithEvents cboUGruppe As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Runs one query per group type and fills the matching list with the groups of the selected
    ''' clinic plus those stored with KID 0. cboKlinikk must have a selected item, or reading its
    ''' item data fails and control goes to the handler.
    ''' </summary>
    Private Sub SettBehGrupper()
        '--- Lager lister for gruppering av behandlere.
        '    Lister legges i prioritert rekkefolge
        On Error GoTo FeilId

        Dim RsT As DataSet
        ' The clinic ID is inserted into the SQL text. For a selected clinic with item data 5 the
        ' filter reads KID Like 5 Or KID Like 0. Rows come back in Priority order, and that order
        ' becomes the list order.
        RsT = DA.DatabaseFactory.ExecuteDataSet("SELECT BehandlingsGruppe.BehGrpID, BehandlingsGruppe.Type, BehandlingsGruppe.BehGrpNavn, BehandlingsGruppe.KID From BehandlingsGruppe WHERE (((BehandlingsGruppe.Type)=0) AND ((BehandlingsGruppe.KID) Like " & VB6.GetItemData(cboKlinikk, cboKlinikk.SelectedIndex) & " Or (BehandlingsGruppe.KID) Like 0)) Order By Priority;", Nothing, Nothing, Nothing, 30, CommandType.Text)

        Dim RS As DataRow

        With cboHGruppe
            .Items.Clear()
            ' Index 0 is an empty entry with data 0, so no group is chosen by default.
            .Items.Add(New VB6.ListBoxItem("", 0))
            For Each RS In RsT.Tables(0).Rows

                ' A row lacking an ID or a name is left out of the list.
                If Not IsDBNull(RS("BehGrpID")) And Not IsDBNull(RS("BehGrpNavn")) Then

                    .Items.Add(New VB6.ListBoxItem(RS("BehGrpNavn").ToString(), CInt(RS("BehGrpID").ToString())))

                End If

            Next
            .SelectedIndex = 0

        End With

        ' Same pattern as the type 0 list, here for type 1 into cboUGruppe. The sections below
        ' repeat it for types 2 and 3.
        RsT = DA.DatabaseFactory.ExecuteDataSet("SELECT BehandlingsGruppe.BehGrpID, BehandlingsGruppe.Type, BehandlingsGruppe.BehGrpNavn, BehandlingsGruppe.KID From BehandlingsGruppe WHERE (((BehandlingsGruppe.Type)=1) AND ((BehandlingsGruppe.KID) Like " & VB6.GetItemData(cboKlinikk, cboKlinikk.SelectedIndex) & " Or (BehandlingsGruppe.KID) Like 0)) Order By Priority;", Nothing, Nothing, Nothing, 30, CommandType.Text)

        With cboUGruppe
            .Items.Clear()
            .Items.Add(New VB6.ListBoxItem("", 0))
            For Each RS In RsT.Tables(0).Rows

                If Not IsDBNull(RS("BehGrpID")) And Not IsDBNull(RS("BehGrpNavn")) Then

                    .Items.Add(New VB6.ListBoxItem(RS("BehGrpNavn").ToString(), CInt(RS("BehGrpID").ToString())))

                End If

            Next
            .SelectedIndex = 0
        End With

        RsT = DA.DatabaseFactory.ExecuteDataSet("SELECT BehandlingsGruppe.BehGrpID, BehandlingsGruppe.Type, BehandlingsGruppe.BehGrpNavn, BehandlingsGruppe.KID From BehandlingsGruppe WHERE (((BehandlingsGruppe.Type)=2) AND ((BehandlingsGruppe.KID) Like " & VB6.GetItemData(cboKlinikk, cboKlinikk.SelectedIndex) & " Or (BehandlingsGruppe.KID) Like 0)) Order By Priority;", Nothing, Nothing, Nothing, 30, CommandType.Text)

        With cboUGruppe2
            .Items.Clear()
            .Items.Add(New VB6.ListBoxItem("", 0))
            For Each RS In RsT.Tables(0).Rows

                If Not IsDBNull(RS("BehGrpID")) And Not IsDBNull(RS("BehGrpNavn")) Then

                    .Items.Add(New VB6.ListBoxItem(RS("BehGrpNavn").ToString(), CInt(RS("BehGrpID").ToString())))

                End If

            Next
            .SelectedIndex = 0
        End With

        RsT = DA.DatabaseFactory.ExecuteDataSet("SELECT BehandlingsGruppe.BehGrpID, BehandlingsGruppe.Type, BehandlingsGruppe.BehGrpNavn, BehandlingsGruppe.KID From BehandlingsGruppe WHERE (((BehandlingsGruppe.Type)=3) AND ((BehandlingsGruppe.KID) Like " & VB6.GetItemData(cboKlinikk, cboKlinikk.SelectedIndex) & " Or (BehandlingsGruppe.KID) Like 0)) Order By Priority;", Nothing, Nothing, Nothing, 30, CommandType.Text)

        With cboUGruppe3
            .Items.Clear()
            .Items.Add(New VB6.ListBoxItem("", 0))
            For Each RS In RsT.Tables(0).Rows

                If Not IsDBNull(RS("BehGrpID")) And Not IsDBNull(RS("BehGrpNavn")) Then

                    .Items.Add(New VB6.ListBoxItem(RS("BehGrpNavn").ToString(), CInt(RS("BehGrpID").ToString())))

                End If

            Next
            .SelectedIndex = 0
        End With

        Exit Sub

' Shows the error under this method's name and clears it, so the caller carries on.
FeilId:
        ErrMod.VisErr("frm_StatusAjour, SettBehGrupper")
        Err.Clear()

    End Sub
    ''' <summary>
    ''' Loads every selection list the form needs. Fixed lists come first, then the clinic list and
    ''' its selection, then the lists that depend on the chosen clinic, and finally the button
    ''' permissions.
    ''' </summary>
    Private Sub SettComboBokser()
        '--- Legg inn verdier i påkrevde comboboxer
        On Error GoTo FeilId

        Dim X As Short
        Dim RsT As DataSet
        Dim RS As DataRow


        '--- PR-nr
        cboPR.Items.Clear()
        ' PR numbers 1 to 20, each with item data equal to its number, so index 0 is PR 1.
        For X = 1 To 20
            cboPR.Items.Add(New VB6.ListBoxItem(CStr(X), X))
        Next
        cboPR.SelectedIndex = 0

        '--- Status
        cboStatus.Items.Clear()
        ' An empty entry with data 0, then status codes 1 to 6 labelled by PStatusNumToTxt.
        cboStatus.Items.Add(New VB6.ListBoxItem("", 0))
        cboStatus.Items.Add(New VB6.ListBoxItem(PStatusNumToTxt(1), 1))
        cboStatus.Items.Add(New VB6.ListBoxItem(PStatusNumToTxt(2), 2))
        cboStatus.Items.Add(New VB6.ListBoxItem(PStatusNumToTxt(3), 3))
        cboStatus.Items.Add(New VB6.ListBoxItem(PStatusNumToTxt(4), 4))
        cboStatus.Items.Add(New VB6.ListBoxItem(PStatusNumToTxt(5), 5))
        cboStatus.Items.Add(New VB6.ListBoxItem(PStatusNumToTxt(6), 6))
        cboStatus.SelectedIndex = 0

        '--- Kliniker.
        RsT = DA.DatabaseFactory.ExecuteDataSet("Select DisplayedName,BusinessLicenseID From Business  Order By DisplayedName", Nothing, Nothing, Nothing, 30, CommandType.Text)

        With cboKlinikk
            .Items.Clear()
        End With
        cboMappe.Items.Clear()
        cboMappe.Items.Add(New VB6.ListBoxItem("<Ingen>", 0))
        ' Each Business row goes into both cboKlinikk and cboMappe with BusinessLicenseID as item
        ' data. cboMappe has the extra "<Ingen>" entry at index 0, so the same clinic sits one
        ' index higher there.
        For Each RS In RsT.Tables(0).Rows

            cboKlinikk.Items.Add(New VB6.ListBoxItem(RS("DisplayedName").ToString(), CInt(RS("BusinessLicenseID").ToString())))
            cboMappe.Items.Add(New VB6.ListBoxItem(RS("DisplayedName").ToString(), CInt(RS("BusinessLicenseID").ToString())))

        Next
        cboMappe.SelectedIndex = 0
        ' If the query returns no rows, setting index 0 on the empty list throws and the handler
        ' takes over.
        cboKlinikk.SelectedIndex = 0
        SetGeneralFolder()


        ' Looks for the entry whose item data equals pubCID. If none matches, the first clinic
        ' stays selected.
        For X = 0 To cboKlinikk.Items.Count - 1
            If VB6.GetItemData(cboKlinikk, X) = pubCID Then
                cboKlinikk.SelectedIndex = X
                Exit For
            End If
        Next X



        'AlveNia-spesialisering:
        If OPUS.Global.OpusGlobal.Instance().IsALVENIA() = True Then
            ' Under ALVENIA only these two pubCID values may change clinic. All others stay on
            ' the clinic chosen above.
            If pubCID = 368499 OrElse pubCID = 686952 Then
                cboKlinikk.Enabled = True
            Else
                cboKlinikk.Enabled = False
            End If
        End If

        ' Worker groups, with WGID as item data, after an empty entry with data 0.
        RsT = DA.DatabaseFactory.ExecuteDataSet("Select * From WorkerGroup Order By WkrGroupName", Nothing, Nothing, Nothing, 30, CommandType.Text)

        cboBehGruppe.Items.Clear()
        cboBehGruppe.Items.Add(New VB6.ListBoxItem("", 0))
        For Each RS In RsT.Tables(0).Rows

            cboBehGruppe.Items.Add(New VB6.ListBoxItem(RS("WkrGroupName").ToString(), CInt(RS("WGID").ToString())))

        Next
        cboBehGruppe.SelectedIndex = 0

        cboBehUtvalg.Items.Clear()
        ' Two resource-text entries with data 0 and 1 come before the worker groups, so group
        ' entries start at index 2.
        cboBehUtvalg.Items.Add(New VB6.ListBoxItem("<" & LoadResString("frm_StatusAjour_cboBehUtvalgItemZero") & ">", 0))
        cboBehUtvalg.Items.Add(New VB6.ListBoxItem("<" & LoadResString("frm_StatusAjour_cboBehUtvalgItemOne") & ">", 1))

        ' The same WorkerGroup query is run again for each list that shows the groups.
        RsT = DA.DatabaseFactory.ExecuteDataSet("Select * From WorkerGroup Order By WkrGroupName", Nothing, Nothing, Nothing, 30, CommandType.Text)

        For Each RS In RsT.Tables(0).Rows

            cboBehUtvalg.Items.Add(New VB6.ListBoxItem(RS("WkrGroupName").ToString(), CInt(RS("WGID").ToString())))

        Next
        cboBehUtvalg.SelectedIndex = 0

        cboAnsBehUtvalg.Items.Clear()
        ' Same layout as cboBehUtvalg: two fixed entries with data 0 and 1, then the worker
        ' groups.
        cboAnsBehUtvalg.Items.Add(New VB6.ListBoxItem("<Alle nåværende>", 0))
        cboAnsBehUtvalg.Items.Add(New VB6.ListBoxItem("<Valgt behandler>", 1))

        RsT = DA.DatabaseFactory.ExecuteDataSet("Select * From WorkerGroup Order By WkrGroupName", Nothing, Nothing, Nothing, 30, CommandType.Text)

        For Each RS In RsT.Tables(0).Rows

            cboAnsBehUtvalg.Items.Add(New VB6.ListBoxItem(RS("WkrGroupName").ToString(), CInt(RS("WGID").ToString())))

        Next

        cboAnsBehUtvalg.SelectedIndex = 0

        ' Called only now, because SettBehGrupper reads the clinic selection settled above.
        SettBehGrupper()
        HentBehandler()
        HentAnsBehandler()

        'Tilgangsstyring
        If (PermissionProvider Is Nothing) Then
            ' The provider is created on first use and reused on later calls.
            PermissionProvider = New OPUS.UI.General.PermissionProvider
        End If

        'NEW

        PermissionProvider.SetEntity(cmdNew, OPUS.Main.Entity.Lab)
        ' Each of the four buttons is tied to the Lab entity with the Create permission and an
        ' initial state of True.
        PermissionProvider.SetPermission(cmdNew, OPUS.Main.Permission.Create)
        PermissionProvider.SetState(cmdNew, True)

        'EDIT

        PermissionProvider.SetEntity(cmdEdit, OPUS.Main.Entity.Lab)
        PermissionProvider.SetPermission(cmdEdit, OPUS.Main.Permission.Create)
        PermissionProvider.SetState(cmdEdit, True)

        'DELETE

        PermissionProvider.SetEntity(cmdDelete, OPUS.Main.Entity.Lab)
        PermissionProvider.SetPermission(cmdDelete, OPUS.Main.Permission.Create)
        PermissionProvider.SetState(cmdDelete, True)

        'ANGRE

        PermissionProvider.SetEntity(cmdRegret, OPUS.Main.Entity.Lab)
        PermissionProvider.SetPermission(cmdRegret, OPUS.Main.Permission.Create)
        ' All four buttons are registered before ApplyPermissions is called below.
        PermissionProvider.SetState(cmdRegret, True)

        'UPDATE
        PermissionProvider.ApplyPermissions()

        Exit Sub

' Shows the error under this method's name and clears it. Any steps after the failing one, such as
' the permission setup, are not run.
FeilId:
        ErrMod.VisErr("frm_StatusAjour, SettComboBokser")
        Err.Clear()

    End Sub


End Class
