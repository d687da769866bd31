Option Strict Off
Option Explicit On
Imports OPUS.Global
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
' Journal's own members that its pieces call: the form's setup and
' layout (IniForm, JusterHori, PosSpesialist, ShowImageList, ShowFilters/ResetFilters), the tooth marking of the old
' status chart (MerkFlater, Merk20T, Merk28T, MerkAlleOver/Under, VisTenner), the display-mode buttons, the start
' buttons' helpers (cmdStart_Action: ShowXRayLinkMenu, ShowDenToolMenu, SkrivJournal, Slett, OpenSeTVR, the HELFO
' popup) and the OpusGlobal event handlers that Load hooks and Dispose unhooks.
Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' The language indexes OpusLang gives (Denmark 0, Norway 1, Sweden 2): OpusLanguages under the name
    ''' ResizeJournal, ClearRoundingAmount and RevKvittering use.
    ''' </summary>
    Friend Enum Language As Short
        Danish = OpusLanguages.Danish
        Norwegian = OpusLanguages.Norwegian
        Swedish = OpusLanguages.Swedish
    End Enum

    ''' <summary>
    ''' What LockUnlockLine does with a row (the row menu's lock, unlock, delete and permanent delete items); frm_LockLine
    ''' does it.
    ''' </summary>
    Friend Enum LockType
        Lock = frm_LockLine.LockType.Lock
        Unlock = frm_LockLine.LockType.Unlock
        Delete = frm_LockLine.LockType.Delete
        PermDelete = frm_LockLine.LockType.PermDelete
    End Enum

    ''' <summary>
    ''' The results of 022's General.Functions.ValidateNorwegianSSN the remittance checks name: a D-number (9, a valid
    ''' date once the day's 40 is taken off).
    ''' </summary>
    Friend Enum ENUM_SSN_VALIDATION As Short
        ValidYoung_DNumber = 9
    End Enum

    ''' <summary>
    ''' The setting group of the journal's record settings (070's group 5000, as FKassen reads it).
    ''' </summary>
    Friend Enum RecordGroup
        Journal = 5000
    End Enum

    ''' <summary>
    ''' The treatment lists of the macros: the one in use is setting 8001/1 ("Treatmentlist", 070's OpusDBPredef).
    ''' </summary>
    Friend Enum TreatmentListTypeEnum
        Present = 1
    End Enum

    ''' <summary>
    ''' What RefreshDentalForms hands to Invoke when OpusGlobal raises it from another thread.
    ''' </summary>
    Private Delegate Sub RefreshDentalFormsDelegate(ByVal sender As Object, ByVal e As RefreshDentalFormsEventArgs)

    ''' <summary>
    ''' The form's setup for the active employee: the record settings (group 5000) and the modes read from them,
    ''' the surfaces of the record graphics, the specialist panels and the buttons of the patient.
    ''' </summary>
    Private Sub IniForm()
        _opusSettings = New OpusSetting(False)
        _recordSettings = _opusSettings.GetSettingGroup(RecordGroup.Journal)
        spesialistModus = SettingOn(OPUS.Main.RecordSettings.SpecialistMode)
        gradertKariesModus = SettingOn(OPUS.Main.RecordSettings.UseCaseCariesJournal)
        JournalStatus1.ExtendedCaries = gradertKariesModus
        JournalStatus1.RecordGraphics.RecordGraphicsUI.InitSurfaces(Not SettingOn(OPUS.Main.RecordSettings.ExtendedTooth))
        bUseJusterHori = True
        ShowGraphics()
        PosSpesialist()
        SettKnapper(iVenstreKnapp)
    End Sub

    ''' <summary>
    ''' A record setting's on/off value; a setting the group does not hold is off.
    ''' </summary>
    Private Function SettingOn(ByVal setting As OPUS.Main.RecordSettings) As Boolean
        If _recordSettings Is Nothing OrElse Not _recordSettings.ContainsKey(CInt(setting)) Then Return False
        Return _recordSettings(CInt(setting)).ValueToBool()
    End Function

    ''' <summary>
    ''' Lays the panels out from top to bottom (the status panel, the diagnosis/performed panels that show, then the
    ''' split container with the grid down to the button panel), after a change of what the upper panels show.
    ''' </summary>
    Private Sub JusterHori()
        Dim top As Integer = 0
        If PanelStatus.Visible Then top = PanelStatus.Top + PanelStatus.Height
        For Each p As Panel In New Panel() {picD, picU}
            If p.Visible Then
                p.Top = top
                top = top + p.Height
            End If
        Next
        SplitContainer1.Top = top
        If _pic_2.Top > top Then SplitContainer1.Height = _pic_2.Top - top
    End Sub

    ''' <summary>
    ''' Shows the findings and therapy panels of the specialist mode (the old status chart only) beside the status
    ''' control, and their toolbar buttons.
    ''' </summary>
    Private Sub PosSpesialist()
        Dim show As Boolean = spesialistModus And Not newGraphics
        PanelFunn.Visible = show
        PanelTerapi.Visible = show
        FindingsButton.Visible = spesialistModus
        TherapyButton.Visible = spesialistModus
        If show Then
            PanelFunn.Left = Status1.Left - PanelFunn.Width
            PanelTerapi.Left = Status1.Left + Status1.Width
        End If
    End Sub

    ''' <summary>
    ''' The imaging panel shows the patient's pictures when the imaging program has any (imageCount above 0).
    ''' </summary>
    Private Sub ShowImageList(ByVal imageCount As Integer)
        PanelImaging.Visible = imageCount > 0
        grpDimaxis.Visible = imageCount > 0
    End Sub

    ''' <summary>
    ''' The filter frames show when their box (chkVisFilters) is ticked or a filter is on; with show False they hide.
    ''' </summary>
    Private Sub ShowFilters(ByVal show As Boolean)
        Dim anyOn As Boolean = False
        For Each c As Control In PanelFilter1.Controls
            If TypeOf c Is CheckBox AndAlso DirectCast(c, CheckBox).Checked Then anyOn = True
        Next
        Dim visible As Boolean = show And (chkVisFilters.Checked Or anyOn)
        PanelFilter1.Visible = visible
        PanelFilter2.Visible = visible
    End Sub

    ''' <summary>
    ''' Clears the filters: the boxes of both filter frames, the group filter buttons and the tooth filter.
    ''' </summary>
    Private Sub ResetFilters()
        For Each panel As Panel In New Panel() {PanelFilter1, PanelFilter2}
            For Each c As Control In panel.Controls
                If TypeOf c Is CheckBox Then DirectCast(c, CheckBox).CheckState = CheckState.Unchecked
            Next
        Next
        For Each item As ToolStripItem In filterDropDownButton.DropDownItems
            If TypeOf item Is ToolStripButton Then DirectCast(item, ToolStripButton).Checked = False
        Next
        For Each item As ToolStripItem In ToolStrip1.Items
            If TypeOf item Is ToolStripButton AndAlso item.Name.EndsWith("FilterButton") AndAlso item IsNot mtFilterButton Then
                DirectCast(item, ToolStripButton).Checked = False
            End If
        Next
        If visTann > 0 Then Status1.SetTnLBackColor(visTann, CInt(-2147483633))
        visTann = 0
    End Sub

    ''' <summary>
    ''' The display-mode buttons: the checked one chooses which rows the grid shows (jrVisning, also Svensk's
    ''' GlbsJrVisning for the new lines) and the record graphics' mode; unchecked, the journal shows everything
    ''' (status). The other mode buttons are unchecked, and the grid is fetched again.
    ''' </summary>
    Private Sub ToolStripButton1To4_Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles StatusButton.Click, DiagnosisButton.Click, PlannedButton.Click, CompletedButton.Click, FindingsButton.Click, TherapyButton.Click, btnPsychologistDiagnose.Click, btnPsychologistPlanned.Click, btnPsychologistCompleted.Click
        Dim button As ToolStripButton = TryCast(sender, ToolStripButton)
        If button Is Nothing Then Exit Sub
        Dim modeButtons As ToolStripButton() = {StatusButton, DiagnosisButton, PlannedButton, CompletedButton, FindingsButton, TherapyButton, btnPsychologistDiagnose, btnPsychologistPlanned, btnPsychologistCompleted}
        Dim codes As String() = {"", "D", "P", "U", "F", "T", "PSD", "PSP", "PSU"}
        Dim modes As OPUS.UI.Components.DisplayMode() = {OPUS.UI.Components.DisplayMode.Status, OPUS.UI.Components.DisplayMode.Diagnosis, OPUS.UI.Components.DisplayMode.Planned, OPUS.UI.Components.DisplayMode.Completed, OPUS.UI.Components.DisplayMode.Findings, OPUS.UI.Components.DisplayMode.Therapy, OPUS.UI.Components.DisplayMode.PsychologistDiagnosis, OPUS.UI.Components.DisplayMode.PsychologistPlanned, OPUS.UI.Components.DisplayMode.PsychologistCompleted}
        Dim index As Integer = Array.IndexOf(modeButtons, button)
        If Not button.Checked Then index = 0
        For i As Integer = 0 To modeButtons.Length - 1
            modeButtons(i).Checked = (i = index And i > 0)
        Next
        jrVisning = codes(index)
        Svensk.GlbsJrVisning = codes(index)
        JournalStatus1.SetDisplayMode(modes(index))
        VelgFraBase(True, False)
    End Sub

    ''' <summary>
    ''' The dental surgeon's mode: its toolbar button shows checked and the record graphics show the therapy groups.
    ''' </summary>
    Private Sub ActivateDentalSurgeonMode(ByVal activate As Boolean)
        DentalSurgeonButton.Checked = activate
        JournalStatus1.FindingsTherapyButtonsVisible(activate Or spesialistModus)
    End Sub

    ''' <summary>
    ''' The documents menu (mDocSystem and its templates mal1-3) shows for a patient with read access to the files.
    ''' </summary>
    Private Sub SetDocumentsMenu()
        Dim canRead As Boolean = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, OPUS.Main.Entity.Journal_FileHandling, OPUS.Main.Permission.Read)
        mDocSystem.Visible = canRead
        mMal.Visible = canRead
    End Sub

    ''' <summary>
    ''' A patient the register has locked (dead, moved or quit) opens read-only: the grid and the start buttons are
    ''' disabled, and lblInactive tells it.
    ''' </summary>
    Private Sub IsActiveCustomerLocked()
        Dim locked As Boolean = objPas.PasientDod Or objPas.PasientSluttet
        DV.ReadOnly = locked
        PanelDiag.Enabled = Not locked
        PanelUtf.Enabled = Not locked
        If locked Then
            lblInactive.Text = LoadResString("strJournalPermissionToOpenDenied")
            lblInactive.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The user's access to a patient that is not the active employee's own: the right to see every patient's journal.
    ''' </summary>
    Private Function HasUserAccessToPatient(ByVal sender As Object, ByVal e As EventArgs) As Boolean
        Return PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, OPUS.Main.Entity.JOURNAL, OPUS.Main.Permission.All)
    End Function

    ''' <summary>
    ''' OpusGlobal's ActiveCustomerChanged (hooked in Load, unhooked in Dispose): the journal of the new patient.
    ''' </summary>
    Private Sub ActorChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Me.IsDisposed Then Exit Sub
        ResetFilters()
        visTann = 0
        VelgFraBase(True, False)
    End Sub

    ''' <summary>
    ''' OpusGlobal's ActiveCustomerRefreshed: the patient's data changed, so the journal is fetched again.
    ''' </summary>
    Private Sub ActorRefreshed(ByVal sender As Object, ByVal e As EventArgs)
        If Me.IsDisposed Then Exit Sub
        VelgFraBase(True, False)
    End Sub

    ''' <summary>
    ''' A click on a tooth surface of the old status chart (TannP): the surface under (x, y) is marked or unmarked for
    ''' the next journal line (TArr), and the tooth is drawn dirty. The five surfaces lie as the chart draws them:
    ''' the centre (occlusal, 1), above (2), right (3), below (4) and left (5) of a square box.
    ''' </summary>
    Private Sub MerkFlater(ByVal index As Short, ByVal x As Single, ByVal y As Single)
        If TArr Is Nothing Then JOURNAL1.InitierJournalReg()
        Dim surface As Short = SurfaceAt(x, y)
        TArr(index, surface) = Not TArr(index, surface)
        Status1.XFlate(If(TArr(index, surface), ColorTranslator.ToOle(Color.Red), -2147483633), index, surface)
        TnDirty(index) = True
    End Sub

    ''' <summary>
    ''' The surface of a tooth box under (x, y), the box taken as 15 by 15 units: the middle third is the centre,
    ''' otherwise the nearest edge.
    ''' </summary>
    Friend Shared Function SurfaceAt(ByVal x As Single, ByVal y As Single) As Short
        If x >= 5 And x <= 10 And y >= 5 And y <= 10 Then Return 1
        Dim dTop As Single = y, dBottom As Single = 15 - y, dLeft As Single = x, dRight As Single = 15 - x
        Dim least As Single = Math.Min(Math.Min(dTop, dBottom), Math.Min(dLeft, dRight))
        If least = dTop Then Return 2
        If least = dRight Then Return 3
        If least = dBottom Then Return 4
        Return 5
    End Function

    ''' <summary>
    ''' Marks whole teeth for the next journal line (VelgM's choices): every surface of each tooth number given.
    ''' </summary>
    Private Sub MerkTenner(ByVal teeth As IEnumerable(Of Integer))
        JOURNAL1.InitierJournalReg()
        For Each tooth As Integer In teeth
            For surface As Integer = 1 To 5
                TArr(tooth, surface) = True
            Next
            Status1.SetTnLBackColor(CShort(tooth), ColorTranslator.ToOle(Color.Red))
            TnDirty(tooth) = True
        Next
    End Sub

    ''' <summary>
    ''' The teeth of a quadrant range (11-18 ... 41-48) from the first up to the last position in each quadrant.
    ''' </summary>
    Friend Shared Function QuadrantTeeth(ByVal quadrants As Integer(), ByVal lastPosition As Integer) As List(Of Integer)
        Dim teeth As New List(Of Integer)
        For Each q As Integer In quadrants
            For p As Integer = 1 To lastPosition
                teeth.Add(q * 10 + p)
            Next
        Next
        Return teeth
    End Function

    ''' <summary>The 20 teeth of the primary set (positions 1-5 of quadrants 5-8).</summary>
    Private Sub Merk20T()
        MerkTenner(QuadrantTeeth(New Integer() {5, 6, 7, 8}, 5))
    End Sub

    ''' <summary>The 28 permanent teeth without the wisdom teeth (positions 1-7).</summary>
    Private Sub Merk28T()
        MerkTenner(QuadrantTeeth(New Integer() {1, 2, 3, 4}, 7))
    End Sub

    ''' <summary>All teeth of the upper jaw (quadrants 1 and 2).</summary>
    Private Sub MerkAlleOver()
        MerkTenner(QuadrantTeeth(New Integer() {1, 2}, 8))
    End Sub

    ''' <summary>All teeth of the lower jaw (quadrants 3 and 4).</summary>
    Private Sub MerkAlleUnder()
        MerkTenner(QuadrantTeeth(New Integer() {3, 4}, 8))
    End Sub

    ''' <summary>
    ''' The done button (cmdStart 11): the chosen planned rows of the grid are set done (SetDone: the planned row is
    ''' hidden and a done copy made), stopping where the Danish price check refuses; then the grid is fetched again.
    ''' </summary>
    Private Sub MerkUtført()
        Dim intSFU, intDanmark, intRev As Short
        For Each row As DataGridViewRow In DV.SelectedRows
            Dim id As Integer = CInt(DataKonv.IkkeNullTall(row.Cells(SSCol.ID).Value))
            If id > 0 AndAlso UCase(DataKonv.IkkeNull(row.Cells(SSCol.Status).Value)) = "P" Then
                If SetDone(id, intSFU, intDanmark, intRev) = -1 Then Exit For
            End If
        Next
        VelgFraBase(True, False)
    End Sub

    ''' <summary>
    ''' The delete button (cmdStart 3): the row the grid points at is deleted (SlettLinje), and the grid fetched again.
    ''' </summary>
    Private Sub Slett()
        If DV.CurrentRow Is Nothing Then
            UserMessage.ShowWarning(Me, LoadResString(4008))
            Exit Sub
        End If
        Dim id As Integer = CInt(DataKonv.IkkeNullTall(DV.CurrentRow.Cells(SSCol.ID).Value))
        If id <= 0 Then Exit Sub
        SeekToJournalRow(id, objJr.rs)
        If objJr.rs.EOF Then Exit Sub
        SlettLinje()
        VelgFraBase(True, False)
    End Sub

    ''' <summary>
    ''' The teeth of the journal on the old status chart: each surface the rows have diagnosed (DFlate, red), planned
    ''' (PFlate, blue) or done (UFlate, black) is coloured, after the chart is cleared (RensTenner).
    ''' </summary>
    Private Sub VisTenner()
        RensTenner()
        If DFlate Is Nothing Then Exit Sub
        For tooth As Short = 11 To 48
            For surface As Short = 1 To 5
                Dim colour As Integer = 0
                If UFlate(tooth, surface) <> 0 Then
                    colour = ColorTranslator.ToOle(Color.Black)
                ElseIf PFlate(tooth, surface) <> 0 Then
                    colour = ColorTranslator.ToOle(Color.Blue)
                ElseIf DFlate(tooth, surface) <> 0 Then
                    colour = ColorTranslator.ToOle(Color.Red)
                End If
                If colour <> 0 Then
                    Status1.XFlate(colour, tooth, surface)
                    TnDirty(tooth) = True
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' After the grid is filled (VelgFraBase): the record graphics draw the patient's journal again.
    ''' </summary>
    Private Sub ReloadGraphics()
        If newGraphics Then
            JournalStatus1.LoadFormProgramatically()
            JournalStatus1.Refresh()
        Else
            VisTenner()
        End If
    End Sub

    ''' <summary>
    ''' The menu of the grid cell a right click chose (ShowRightClickMenu): objJr.rs is put on the row and the row
    ''' marked chosen (its Tag, as SelectGridRows keeps the selection), then the menu of the column shows: the Files
    ''' column the row's files (FilesColPopup), or the e-prescription service's on an e-prescription row, the Status
    ''' column the colours (StatusColorPopup); else a printout row (oKodeReports) its report, any other row the row menu
    ''' with the items the row allows, acting on the chosen item (DailyNoticePopup, then ActOnRowChoice for the choices it
    ''' leaves). Every Elderix variant shows the same.
    ''' </summary>
    Private Sub VisPopup(ByVal col As Integer, ByVal row As Integer, ByVal elderixMenu As OPUS.BusinessLogic.Enums.ElderixJournalRightClick)
        If row < 0 OrElse row >= DV.Rows.Count Then Exit Sub
        Dim id As Integer = CInt(DataKonv.IkkeNullTall(DV(JOURNAL1.SSCol.ID, row).Value))
        If id <= 0 Then Exit Sub
        SeekToJournalRow(id, objJr.rs)
        If objJr.rs.EOF Then Exit Sub
        DV.Rows(row).Tag = True
        Dim kode As Integer = CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value))
        If col = JOURNAL1.SSCol.Files Then
            If IsEreseptNorway(kode, CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value))) Then EPrescriptionColPopup() Else FilesColPopup()
        ElseIf col = JOURNAL1.SSCol.Status Then
            StatusColorPopup()
        ElseIf kode = oKodeReports Then
            ReportPopup()
        Else
            DailyNoticePopup()
            ActOnRowChoice(id)
        End If
    End Sub

    ''' <summary>
    ''' The X-ray button's right-click menu (mnuXray) below the button.
    ''' </summary>
    Private Sub ShowXRayLinkMenu()
        mnuXray.Show(_cmdStart_1, New Point(_cmdStart_1.Width, 0))
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The DenTool button's right-click menu (mnuDentool: the KELA file) below the button.
    ''' </summary>
    Private Sub ShowDenToolMenu()
        mnuDentool.Show(_cmdStart_6, New Point(_cmdStart_6.Width, 0))
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The journal print (the print button outside the planned/done views): the print window (frm_rptJournal), or with
    ''' showDialog False its print at once with the choices it starts with.
    ''' </summary>
    Private Sub SkrivJournal(ByVal showDialog As Boolean)
        Using frmJrn As New frm_rptJournal
            If showDialog Then
                frmJrn.ShowDialog(Me)
            Else
                frmJrn.PrintJournal(False, False)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The Swedish dental-care claim (the settle button in Sweden): the TVR list of 018 for the patient, as the
    ''' TVR 2008 button opens it; False when the patient has no claim to make.
    ''' </summary>
    Private Function OpenSeTVR(ByVal insuranceSystem As OPUS.Main.InsuranceSystemType, ByVal claimId As Integer) As Boolean
        If objPas.Code1 <= 0 Then Return False
        cmdTVR2008List.PerformClick()
        Return True
    End Function

    ''' <summary>
    ''' The HELFO popup of the settle button: an item for a dentist (Tag "1|BID|line types" settles directly, "2|..."
    ''' claims) starts the Norwegian settlement of that dentist's lines of the patient at this clinic, one claim window per
    ''' insurance year (Norsk.HelfoStartOppgjorRegning); the kind items open the application (Søknad, Tillegg) or the
    ''' claim window settling directly (Oppgjør, Deloppgjør) or claiming (Regning, Delregning).
    ''' </summary>
    Private Sub HelfoItem_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)
        If item Is Nothing Then Exit Sub
        Dim tag As String = CStr(If(item.Tag, ""))
        If tag <> "" Then
            Dim parts As String() = tag.Split("|"c)
            Norsk.HelfoStartOppgjorRegning(parts(0) = "1", GLBPID, pubCID, CLng(Val(parts(1))), CType(CInt(Val(parts(2))), Norsk.LinjeTyper))
        Else
            Select Case item.Name
                Case "mnuHelfoSoknad", "mnuHelfoSoknadTillegg"
                    Using frm As New frmNOTrygdSoknad
                        frm.Alle = (item.Name = "mnuHelfoSoknad")
                        frm.ShowDialog(Me)
                    End Using
                Case "mnuHelfoOppgjor", "mnuHelfoDeloppgjor", "mnuHelfoRegning", "mnuHelfoDelregning"
                    Using frm As New frmNOTrygdRegning
                        frm.DirekteOppgjor = (item.Name = "mnuHelfoOppgjor" Or item.Name = "mnuHelfoDeloppgjor")
                        frm.ShowDialog(Me)
                    End Using
                Case Else
                    Exit Sub
            End Select
        End If
        VelgFraBase(True, False)
    End Sub

    ''' <summary>
    ''' A dentist's item of the HELFO popup goes under its settlement (Oppgjør) or claim (Regning) item.
    ''' </summary>
    Private Sub HelfoAddMenuItem(ByVal item As ToolStripMenuItem, ByVal settlement As Boolean)
        AddHandler item.Click, AddressOf HelfoItem_Clicked
        Dim parentName As String = If(settlement, "mnuHelfoOppgjor", "mnuHelfoRegning")
        Dim found As ToolStripItem() = HelfoPopUp.Items.Find(parentName, False)
        If found.Length > 0 Then
            DirectCast(found(0), ToolStripMenuItem).DropDownItems.Add(item)
        Else
            HelfoPopUp.Items.Add(item)
        End If
    End Sub

    ''' <summary>
    ''' The Swedish TVR 2008 check after the grid is filled: the claims of a treatment period count from its start
    ''' line, so a patient with journal rows whose start FinnBehStart did not find (GlbPasBehStartLinjeId 0) is warned.
    ''' </summary>
    Private Sub WarnAboutTreatmentStartDateTVR2008(ByVal pid As Integer)
        If pid <> GLBPID Or _noRowsForPatient Then Exit Sub
        If GlbPasBehStartLinjeId <= 0 Then
            UserMessage.ShowWarning(Me, LoadResString("strTVR2008NoTreatmentStart"))
        End If
    End Sub

End Class
