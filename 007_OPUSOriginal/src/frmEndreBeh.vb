' Lets the user pick a different provider for the row in objJr.rs and saves the choice. On load
' the form takes one of two paths. When GlbSuperBin is set, it builds a group filter from
' WorkerGroup and a provider list from Worker. Otherwise it fills cboBeh through FillCboProvider.
' cboGruppe_Click rebuilds the provider list for the chosen group. cmdOK_Click writes the chosen
' ID to BID, derives RID from the provider's business links unless _ecoExportID is positive,
' updates the row, adds an audit record, calls the e-archive send and closes. objJr.rs is read in
' Load and written in OK, so it must stay on the row being edited for the life of the form.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmEndreBeh
	Inherits OPUS.UI.General.frmBase
    ''' <summary>
    ''' When this is zero or below, OK recomputes RID from the chosen provider. A positive value
    ''' leaves RID untouched. Load resets it to 0.
    ''' </summary>
    Dim _ecoExportID As Integer = 0

	''''''''''''''''''''''''''''''''''''''''''''''''''''''
	' Kommentar:
	' Endre behandler.
	''''''''''''''''''''''''''''''''''''''''''''''''''''''

#Region "Upgrade Support "
	''' <summary>
	''' Shared instance handed out by DefInstance. The getter replaces it once it is Nothing or
	''' disposed, so a closed form is never handed out again.
	''' </summary>
	Private Shared m_vb6FormDefInstance As frmEndreBeh
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As frmEndreBeh
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				' True only while the getter constructs the new instance.
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmEndreBeh()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmEndreBeh)
			' The setter swaps the stored instance without closing or disposing the previous one.
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region

	''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' Any error, including the exceptions thrown below, jumps to err_cmdOK. Close is then
        ' never reached, so the form stays open.
        On Error GoTo err_cmdOK

        ' An empty combo text stops the save before anything is written to objJr.rs.
        If cboBeh.Text = "" Then
            OPUS.UI.General.UserMessage.ShowInformation(Me, LoadResString(2991))
            Exit Sub
        End If

        ' Both branches do the same work and differ only in how the selected provider ID is read.
        ' Here it is the ItemData of the selected ListBoxItem; the other branch uses
        ' SelectedValue.
        If OPUS.Global.OpusGlobal.Instance.App.MinorType = OPUS.Main.MinorApplicationType.OPUS_Und Then
            Dim lngTemp As Object
            Dim objCBItem As Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem

            objCBItem = cboBeh.SelectedItem
            objJr.rs.Fields("BID").Value = objCBItem.ItemData

            Dim rows() As DataRow

            ' The number of BusinessEmployee rows for the provider's employee decides RID. One row
            ' gives its business directly, several rows ask the user, and none raises an error.
            rows = OPUS.Global.OpusGlobal.Instance.DSControlFiller.BusinessEmployee.Select("Employee_ID = " & GetProviderEmployeeID(objCBItem.ItemData).ToString)

            If _ecoExportID <= 0 Then
                If rows.Length = 1 Then
                    objJr.rs.Fields("RID").Value = OPUS.Global.OpusGlobal.Instance.DSControlFiller.GetBusinessLicenseIDByActorID(rows(0).Item("Business_ID"))
                ElseIf rows.Length > 1 Then
                    Dim e As OPUS.Global.OpusEmployeeBusinessTeamEventArgs

                    e = New OPUS.Global.OpusEmployeeBusinessTeamEventArgs(GetProviderEmployeeID(objCBItem.ItemData))
                    ' If the handler reports it handled the choice and the user cancelled, the
                    ' method returns with BID already set in objJr.rs but without Update, leaving
                    ' the form open. Otherwise the chosen BusinessID is turned into RID.
                    If OPUS.Global.OpusGlobal.Instance.DoActiveEmployeeLinkedToManyBusinesses(Me, e) Then
                        If e.Cancel Then
                            Return
                        End If
                        objJr.rs.Fields("RID").Value = OPUS.Global.OpusGlobal.Instance.DSControlFiller.GetBusinessLicenseIDByActorID(e.BusinessID)
                    Else
                        ' Thrown when the multi-business prompt could not be handled; it lands in
                        ' err_cmdOK like any other error.
                        Throw New Exception("DoActiveEmployeeLinkedToManyBusinesses can not be handled")
                    End If
                Else
                    Throw New Exception("The employee is not conected to any business")
                End If
            End If

            ' Update runs before ID is read and before the audit entry, so the audit refers to the
            ' saved row.
            objJr.rs.Update()
            lngTemp = objJr.rs.Fields("ID").Value
            Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, CInt(lngTemp), 0, clsAudit.AuditType.Update, clsAudit.AuditEvent.UpdateDentalRecord, clsAudit.AuditSeverity.High, "Update Record PatientID " & GLBPID, False)
            ' Reached only after Update and the audit entry succeed.
            modFinsk.SendModifiedJournalRowToEArchiveFinland()
            Me.Close()
        Else
            Dim lngTemp As Object

            objJr.rs.Fields("BID").Value = cboBeh.SelectedValue

            Dim rows() As DataRow

            ' Follows the same RID rules as the OPUS_Und branch, with the provider ID taken from
            ' SelectedValue.
            rows = OPUS.Global.OpusGlobal.Instance.DSControlFiller.BusinessEmployee.Select("Employee_ID = " & GetProviderEmployeeID(CInt(cboBeh.SelectedValue)).ToString)

            If _ecoExportID <= 0 Then
                If rows.Length = 1 Then
                    objJr.rs.Fields("RID").Value = OPUS.Global.OpusGlobal.Instance.DSControlFiller.GetBusinessLicenseIDByActorID(rows(0).Item("Business_ID"))
                ElseIf rows.Length > 1 Then
                    Dim e As OPUS.Global.OpusEmployeeBusinessTeamEventArgs
                    e = New OPUS.Global.OpusEmployeeBusinessTeamEventArgs(GetProviderEmployeeID(CInt(cboBeh.SelectedValue)))
                    If OPUS.Global.OpusGlobal.Instance.DoActiveEmployeeLinkedToManyBusinesses(Me, e) Then
                        If e.Cancel Then
                            Return
                        End If
                        objJr.rs.Fields("RID").Value = OPUS.Global.OpusGlobal.Instance.DSControlFiller.GetBusinessLicenseIDByActorID(e.BusinessID)
                    Else
                        Throw New Exception("DoActiveEmployeeLinkedToManyBusinesses can not be handled")
                    End If
                Else
                    Throw New Exception("The employee is not conected to any business")
                End If
            End If

            objJr.rs.Update()
            lngTemp = objJr.rs.Fields("ID").Value
            Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, CInt(lngTemp), 0, clsAudit.AuditType.Update, clsAudit.AuditEvent.UpdateDentalRecord, clsAudit.AuditSeverity.High, "Update Record PatientID " & GLBPID, False)
            modFinsk.SendModifiedJournalRowToEArchiveFinland()
            Me.Close()
        End If
        Exit Sub

err_cmdOK:
        ' The message is built from Err.Number through ErrorToString. Nothing further runs, so the
        ' user can correct the choice and press OK again.
        OPUS.UI.General.UserMessage.ShowError(Me, ErrorToString(Err.Number))
    End Sub
	
	Private Sub frmEndreBeh_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        sTranslate()
        ' Cleared on every load so that OK recomputes RID.
        _ecoExportID = 0

        If GlbSuperBin Then
            ' Taller layout that makes room for cboGruppe. At 96 DPI (15 twips per pixel), 2040
            ' twips is 136 pixels, and the buttons sit at 1080 / 15 = 72 pixels.
            Me.Height = VB6.TwipsToPixelsY(2040)
            cboGruppe.Visible = True
            cmdOK.Top = VB6.TwipsToPixelsY(1080)
            cmdClose.Top = VB6.TwipsToPixelsY(1080)

            Dim clsSBSystem As ADODB.Recordset
            clsSBSystem = New ADODB.Recordset
            clsSBSystem.Open("Select WGID, WkrGroupName From WorkerGroup Order By WkrGroupName", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            Dim Itm As Integer
            cboGruppe.Items.Clear()
            ' The first group entry carries ItemData 0, which the provider queries treat as any
            ' group with GID above 0.
            Itm = cboGruppe.Items.Add("<Alle Grupper>")
            VB6.SetItemData(cboGruppe, Itm, 0)
            Do While Not clsSBSystem.EOF
                Itm = cboGruppe.Items.Add(clsSBSystem.Fields("WkrGroupName").Value)
                VB6.SetItemData(cboGruppe, Itm, CInt(clsSBSystem.Fields("WGID").Value))
                clsSBSystem.MoveNext()
            Loop
            ' Selecting the first entry makes the initial provider query below use the GID > 0
            ' filter.
            Me.cboGruppe.SelectedIndex = 0
            clsSBSystem.Close()

            clsSBSystem = New ADODB.Recordset
            Me.cboBeh.Items.Clear()
            ' Zero lists active workers in any group. Any other value lists only the active
            ' workers of that group, with the ID concatenated into the SQL text.
            If cboGruppe.SelectedValue = 0 Then
                clsSBSystem.Open("SELECT Worker.ID, Pasient.Title, Pasient.Fornavn, Pasient.Navn " & "FROM Worker INNER JOIN Pasient ON Worker.IDArkiv = Pasient.ID " & "Where (((Worker.Aktiv) <> 0) And ((Worker.GID) > 0)) " & "ORDER BY Pasient.Title, Pasient.Fornavn, Pasient.Navn;", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Else
                clsSBSystem.Open("SELECT Worker.ID, Pasient.Title, Pasient.Fornavn, Pasient.Navn " & "FROM Worker INNER JOIN Pasient ON Worker.IDArkiv = Pasient.ID " & "Where (((Worker.Aktiv) <> 0) And ((Worker.GID) = " & CInt(cboGruppe.SelectedValue) & ")) " & "ORDER BY Pasient.Title, Pasient.Fornavn, Pasient.Navn;", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            End If
            Dim strTemp As String
            Do While Not clsSBSystem.EOF
                ' The three parts are joined with single spaces and then trimmed at both ends. For
                ' example, an empty Title with "A" and "B" gives " A B", which is shown as "A B".
                ' Spaces inside the name are kept.
                strTemp = DataKonv.IkkeNull(clsSBSystem.Fields("Title").Value) & " " & DataKonv.IkkeNull(clsSBSystem.Fields("Fornavn").Value) & " " & DataKonv.IkkeNull(clsSBSystem.Fields("Navn").Value)
                Itm = cboBeh.Items.Add(RTrim(LTrim(strTemp)))
                VB6.SetItemData(cboBeh, Itm, CInt(clsSBSystem.Fields("ID").Value))
                clsSBSystem.MoveNext()
            Loop
            clsSBSystem.Close()

            If cboBeh.Items.Count > 0 Then
                ' Tries to preselect pubWID and falls back to 0 when that leaves nothing selected.
                ' Unlike cboGruppe_Click, this list has no blank entry with ItemData 0.
                cboBeh.SelectedValue = pubWID
                If cboBeh.SelectedIndex = -1 Then
                    cboBeh.SelectedValue = 0
                End If
            End If
        Else 'OPUS
            ' The current RID, read through DataKonv.IkkeNullInteger, is handed to FillCboProvider
            ' when the list is filled.
            Dim intTemp As Integer = DataKonv.IkkeNullInteger(objJr.rs.Fields("RID").Value)
            ' Shorter layout without cboGruppe. 1560 twips is 104 pixels at 96 DPI, the buttons
            ' move up to 40 pixels, and cboBeh takes the top row at 8 pixels.
            Me.Height = VB6.TwipsToPixelsY(1560)
            cboGruppe.Visible = False
            cmdOK.Top = VB6.TwipsToPixelsY(600)
            cmdClose.Top = VB6.TwipsToPixelsY(600)
            cboBeh.Top = VB6.TwipsToPixelsY(120)
            FillCboProvider(cboBeh, intTemp, 0, False, False, True, 0)
            SetCboProvider(cboBeh)
        End If
	End Sub
	
	''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Private Sub sTranslate()
        Me.Text = LoadResString(2992)
		Me.cmdOK.Text = LoadResString(3)
		Me.cmdClose.Text = LoadResString(2)
	End Sub
	''''''''''''''''''''''''''''''''''''''''''''''''''''''

	Private Sub cboGruppe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGruppe.Click
		' Rebuilds cboBeh for the clicked group with the same queries as Load. Unlike Load, it
		' starts the list with a blank entry whose ItemData is 0.
		Dim clsSBBehandler As New ADODB.Recordset
		
		Me.cboBeh.Items.Clear()
		Dim Itm As Integer = cboBeh.Items.Add("")
		VB6.SetItemData(cboBeh, Itm, 0)
		If cboGruppe.SelectedValue = 0 Then
			clsSBBehandler.Open("SELECT Worker.ID, Pasient.Title, Pasient.Fornavn, Pasient.Navn " & "FROM Worker INNER JOIN Pasient ON Worker.IDArkiv = Pasient.ID " & "Where (((Worker.Aktiv) <> 0) And ((Worker.GID) > 0)) " & "ORDER BY Pasient.Title, Pasient.Fornavn, Pasient.Navn;", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
		Else 
			clsSBBehandler.Open("SELECT Worker.ID, Pasient.Title, Pasient.Fornavn, Pasient.Navn " & "FROM Worker INNER JOIN Pasient ON Worker.IDArkiv = Pasient.ID " & "Where (((Worker.Aktiv) <> 0) And ((Worker.GID) = " & CInt(cboGruppe.SelectedValue) & ")) " & "ORDER BY Pasient.Title, Pasient.Fornavn, Pasient.Navn;", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
		End If
		' Each worker adds one item: the trimmed Title, Fornavn and Navn as text, and Worker.ID as
		' ItemData, which OK later reads as the provider ID.
		Do While Not clsSBBehandler.EOF
			Dim strTemp As String = DataKonv.IkkeNull(clsSBBehandler.Fields("Title").Value) & " " & DataKonv.IkkeNull(clsSBBehandler.Fields("Fornavn").Value) & " " & DataKonv.IkkeNull(clsSBBehandler.Fields("Navn").Value)
			Itm = cboBeh.Items.Add(RTrim(LTrim(strTemp)))
			VB6.SetItemData(cboBeh, Itm, CInt(clsSBBehandler.Fields("ID").Value))
			clsSBBehandler.MoveNext()
		Loop
		clsSBBehandler.Close()
			
		If cboBeh.Items.Count > 0 Then
			' Falls back to 0, the ItemData of the blank entry, when pubWID is not in the chosen
			' group's list.
			cboBeh.SelectedValue = pubWID
			If cboBeh.SelectedIndex = -1 Then
				cboBeh.SelectedValue = 0
			End If
		End If
	End Sub
End Class
