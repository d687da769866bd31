' Dispatches mouse clicks on the journal form's cmdStart button array by button index: reloading
' settings after the options dialog, building and showing print menus, starting external viewers,
' running marking commands, and building settlement and claim menus. Several branches talk to
' popup menus through the shared mainOpus.GLBLong. It is set to 0, a menu is shown,
' Application.DoEvents runs, then the value is read, acted on and set back to 0. The settlement
' button builds a HELFO ContextMenuStrip from counts and journal queries when OpusLang is 0, and
' toggles fixed menu items and opens dialogs when it is 4. Branches that do not exit early end by
' refreshing the buttons through SettKnapper when a patient code is set, and bPrintFromOutside is
' cleared both on normal completion and on an exception.
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic
Imports OPUS.Main
Imports OPUS.Global
Imports OPUS.UI.General
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Imports System.Drawing.Printing

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

#Region "Buttons"

#End Region



    ''' <summary>
    ''' Mouse handler for the whole cmdStart button array, so the same code runs for every button
    ''' and the branch is picked only by the index. Several buttons also check e.Button to give a
    ''' right click its own menu.
    ''' </summary>
    Private Sub cmdStart_Action(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' These six flags record which claim and settlement categories exist for the current
        ' patient. The Tillegg and Del flags are never set directly here; they are passed as the
        ' first argument to the counting calls and tested after them.
        Dim bTkSoknad As Boolean
        Dim bTkSoknadTillegg As Boolean
        Dim bTkOppgjor As Boolean
        Dim bTkRegning As Boolean
        Dim bTkDelregning As Boolean
        Dim bTkDelOppgjor As Boolean

        Try

            ' Indexes 4, 5 and 7 have empty cases, so for them only the trailing SettKnapper
            ' refresh and the flag reset take effect.
            Dim index As Short = cmdStart.GetIndex(sender)

            Select Case index

                Case 0 'knappen for Pas og Fors
                    ' Settings are reloaded only when the options dialog returns OK; on Cancel the
                    ' cached _opusSettings and _recordSettings stay as they were.
                    Dim frmOp As New frmOpJour
                    If frmOp.ShowDialog() = DialogResult.OK Then
                        ' A new OpusSetting is built and the Journal group re-read, so that every
                        ' dependent mode below sees the values just saved in the dialog.
                        _opusSettings = New OpusSetting(False)
                        _recordSettings = _opusSettings.GetSettingGroup(RecordGroup.Journal)
                        spesialistModus = _recordSettings(RecordSettings.SpecialistMode).ValueToBool
                        ShowGraphics()

                        ' The argument to InitSurfaces is the inverse of the ExtendedTooth
                        ' setting: extended tooth gives False, otherwise True.
                        If _recordSettings(RecordSettings.ExtendedTooth).ValueToBool Then
                            JournalStatus1.RecordGraphics.RecordGraphicsUI.InitSurfaces(False)
                        Else
                            JournalStatus1.RecordGraphics.RecordGraphicsUI.InitSurfaces(True)
                        End If

                        PosSpesialist()

                        ' In both language branches the graded-caries flag and
                        ' JournalStatus1.ExtendedCaries simply follow UseCaseCariesJournal, and
                        ' the two are always set to the same value.
                        If OpusLang = 2 Then
                            If _recordSettings(RecordSettings.UseCaseCariesJournal).ValueToBool Then
                                gradertKariesModus = True
                                JournalStatus1.ExtendedCaries = True
                            Else
                                gradertKariesModus = False
                                JournalStatus1.ExtendedCaries = False
                            End If
                        Else
                            If _recordSettings(RecordSettings.UseCaseCariesJournal).ValueToBool Then
                                gradertKariesModus = True
                                JournalStatus1.ExtendedCaries = True
                            Else
                                gradertKariesModus = False
                                JournalStatus1.ExtendedCaries = False
                            End If
                        End If
                    End If

                Case 1 'Diverse knappen
                    ' Right click opens the X-ray link menu; any other button starts Norrador with
                    ' an empty argument string and False, the same call as index 70.
                    If e.Button = MouseButtons.Right Then
                        ShowXRayLinkMenu()
                    Else
                        StartNorrador(Me.Handle.ToInt32, 0, V8Hybrid, "", False)
                    End If

                Case 2 'Utskr knappen
                    ' Printing needs at least one row in DV; with none the user gets resource
                    ' string 4008 and no menu is shown.
                    If DV.rowcount > 0 Then
                        ' GLBLong is cleared before any menu is shown, so a choice left over from
                        ' an earlier menu cannot be acted on after DoEvents.
                        mainOpus.GLBLong = 0
                        ' With a patient code set, menu item visibility depends on jrVisning and
                        ' OpusLang. Without one, the else branch hides most items or prints the
                        ' journal directly.
                        If objPas.Code1 > 0 Then
                            Select Case jrVisning
                                Case "P"
                                    ' For OpusLang 1 the pre-request and TVR items are shown and
                                    ' the orthodontic agreement item hidden. Other languages show
                                    ' the agreement item only when objWkr.KjOrt is true.
                                    If OpusLang = 1 Then
                                        mnuPreRequest.Visible = True
                                        mnuValidateTVR2008.Visible = True
                                        mnuPreRequestTVR2008.Visible = True
                                        mnuPreRequestSTBTVR2008.Visible = True
                                        mnuKjOrtBehAvtale.Visible = False
                                    Else
                                        mnuKjOrtBehAvtale.Visible = objWkr.KjOrt
                                    End If
                                    If OpusLang = 4 Then
                                        mnuSjukraApplication.Visible = True
                                    End If
                                    ' For a print started from outside, the menu is placed on the
                                    ' form at x = content panel left + _pic_2 left + button left,
                                    ' y = 0; otherwise it opens at the right edge of the button
                                    ' itself.
                                    If bPrintFromOutside Then
                                        Me.mPlanlagtUtskr.Show(Me, New Point(Me.ToolStripContainer1.ContentPanel.Left + Me._pic_2.Left + _cmdStart_2.Left, 0))
                                    Else
                                        Me.mPlanlagtUtskr.Show(Me._cmdStart_2, New Point(Me._cmdStart_2.Width, 0))
                                    End If
                                    Application.DoEvents()

                                    ' GLBLong is read right after the menu and DoEvents. 1 prints
                                    ' the patient list and 2 writes the cost estimate; any other
                                    ' value does nothing.
                                    Select Case mainOpus.GLBLong
                                        Case 1 'Print Pasientliste
                                            Dim frmJrn As New frm_rptJournal
                                            ' The report dialog is opened with the first three
                                            ' line options cleared and the fourth checked, and all
                                            ' four locked so the user cannot change them.
                                            frmJrn.chkLinjer(0).CheckState = CheckState.Unchecked
                                            frmJrn.chkLinjer(0).Enabled = False
                                            frmJrn.chkLinjer(1).CheckState = CheckState.Unchecked
                                            frmJrn.chkLinjer(1).Enabled = False
                                            frmJrn.chkLinjer(2).CheckState = CheckState.Unchecked
                                            frmJrn.chkLinjer(2).Enabled = False
                                            frmJrn.chkLinjer(3).CheckState = CheckState.Checked
                                            frmJrn.chkLinjer(3).Enabled = False
                                            frmJrn.ShowDialog()
                                        Case 2 'Skriv kostnadsoverslag
                                            PerformanceLogger.Instance.FeatureStarted("Show cost estimate", "cmdStart_Action")
                                            ShowKostnadsoverslag()
                                            ' The journal is reloaded after the cost estimate so
                                            ' the grid shows any rows it changed.
                                            VelgFraBase(True, False)
                                    End Select
                                Case "U", ""
                                    'Skriv ut journal etter Utført jfr regelen
                                    mnuPrintLists.Visible = objWkr.KjOrt
                                    mHenvisning.Visible = True

                                    ' Except for OpusLang 3, existing examination form sub-items
                                    ' are cleared each time before the menu is shown.
                                    If OpusLang <> 3 AndAlso mnuExaminationForm.MenuItems.Count > 0 Then
                                        mnuExaminationForm.MenuItems.Clear()
                                    End If

                                    ' The two remittance items are enabled by read permission on
                                    ' their entity in both branches; the branches differ only in
                                    ' which referral, report and form items are shown.
                                    If OpusLang = 0 Then
                                        mHenvisningOrto.Visible = True
                                        mnuExaminationForm.Visible = True
                                        mnuNav0807.Visible = True
                                        mnuReports.Visible = True
                                        mnuImplant.Visible = False
                                        mnuAdverseReport.Visible = True
                                        mnuRemittanceHalsonet.Enabled = OpusGlobal.Instance.Permission.HasAccess(Entity.Remittance, Permission.Read)
                                        mnuRemittanceResponse.Enabled = OpusGlobal.Instance.Permission.HasAccess(Entity.RemittanceResponse, Permission.Read)
                                    Else
                                        mHenvisningOrto.Visible = False
                                        mnuNav0807.Visible = False
                                        mnuRemittanceHalsonet.Enabled = OpusGlobal.Instance.Permission.HasAccess(Entity.Remittance, Permission.Read)
                                        mnuRemittanceResponse.Enabled = OpusGlobal.Instance.Permission.HasAccess(Entity.RemittanceResponse, Permission.Read)
                                    End If

                                    mTeknikerseddel.Visible = True
                                    mEpikrise.Visible = True
                                    mMal.Visible = True
                                    mDocSystem.Visible = True
                                    ' For OpusLang 1 the remittance items are made visible only
                                    ' for the latest application minor type or Swedish remittance.
                                    ' Otherwise their Visible state is left as it was.
                                    If OpusLang = 1 Then
                                        mnuValidateTVR20082.Visible = True
                                        mnuExaminationForm.Visible = True
                                        mnuReports.Visible = False
                                        If OpusGlobal.Instance().App.MinorType = MinorApplicationType.LatestOPUSVersion OrElse OpusGlobal.Instance().IsSwedishRemittance() Then
                                            mnuRemittanceHalsonet.Visible = True
                                            mnuRemittanceResponse.Visible = True
                                        End If
                                        mnuTreatmentRequest.Visible = True
                                    ElseIf OpusLang = 3 Then
                                        mnuExaminationForm.Visible = True
                                        mnuReports.Visible = True
                                        mnuImplant.Visible = True
                                        mnuAdverseReport.Visible = False

                                        mnuRemittanceHalsonet.Visible = False
                                        mnuRemittanceResponse.Visible = False
                                    End If
                                    ' The temporary-contact check comes after the language blocks
                                    ' so it can override them and hide referral, technician,
                                    ' epicrisis and report items whatever language set them.
                                    If objPas.ContactType = ContractType.TempContact Then
                                        mHenvisning.Visible = False
                                        mHenvisningOrto.Visible = False
                                        mnuNav0807.Visible = False
                                        mTeknikerseddel.Visible = False
                                        mEpikrise.Visible = False
                                        mnuReports.Visible = False
                                    End If

                                    If bPrintFromOutside Then
                                        Me.mUtførtUtskr.Show(Me, New Point(Me.ToolStripContainer1.ContentPanel.Left + Me._pic_2.Left + _cmdStart_2.Left, 0))
                                    Else
                                        Me.mUtførtUtskr.Show(Me._cmdStart_2, New Point(Me._cmdStart_2.Width, 0))
                                    End If
                                    Application.DoEvents()
                                ' Any other view hides every optional print item. Its
                                ' outside-print offset adds only _pic_2 left and the button left,
                                ' without the content panel left used in the other branches.
                                Case Else
                                    mnuPrintLists.Visible = False
                                    mHenvisning.Visible = False
                                    mHenvisningOrto.Visible = False
                                    mnuNav0807.Visible = False
                                    mTeknikerseddel.Visible = False
                                    mEpikrise.Visible = False
                                    mMal.Visible = False
                                    mDocSystem.Visible = False
                                    mnuReports.Visible = False
                                    If OpusLang = 1 Then
                                        mnuExaminationForm.Visible = False
                                        mnuReports.Visible = False
                                    End If
                                    If bPrintFromOutside Then
                                        Me.mUtførtUtskr.Show(Me, New Point(Me._pic_2.Left + _cmdStart_2.Left, 0))
                                    Else
                                        Me.mUtførtUtskr.Show(Me._cmdStart_2, New Point(Me._cmdStart_2.Width, 0))
                                    End If
                                    Application.DoEvents()
                            End Select
                        Else
                            ' Without a patient code, the planned view hides agreement and
                            ' pre-request items and the performed view hides the referral and
                            ' report items. Any other view prints the journal at once through
                            ' SkrivJournal(False) without a menu.
                            Select Case jrVisning
                                Case "P"
                                    mnuKjOrtBehAvtale.Visible = False
                                    mnuPreRequest.Visible = False
                                    mnuValidateTVR2008.Visible = False
                                    mnuPreRequestTVR2008.Visible = False
                                    mnuPreRequestSTBTVR2008.Visible = False
                                    If bPrintFromOutside Then
                                        Me.mPlanlagtUtskr.Show(Me, New Point(Me.ToolStripContainer1.ContentPanel.Left + Me._pic_2.Left + _cmdStart_2.Left, 0))
                                    Else
                                        Me.mPlanlagtUtskr.Show(Me._cmdStart_2, New Point(Me._cmdStart_2.Width, 0))
                                    End If
                                    Application.DoEvents()
                                Case "U", ""
                                    mnuPrintLists.Visible = False
                                    mnuValidateTVR20082.Visible = False
                                    mHenvisning.Visible = False
                                    mHenvisningOrto.Visible = False
                                    mnuNav0807.Visible = False
                                    mTeknikerseddel.Visible = False
                                    mEpikrise.Visible = False
                                    mnuReports.Visible = False
                                    mnuImplant.Visible = False
                                    If bPrintFromOutside Then
                                        Me.mUtførtUtskr.Show(Me, New Point(Me.ToolStripContainer1.ContentPanel.Left + Me._pic_2.Left + _cmdStart_2.Left, 0))
                                    Else
                                        Me.mUtførtUtskr.Show(Me._cmdStart_2, New Point(Me._cmdStart_2.Width, 0))
                                    End If
                                    Application.DoEvents()
                                Case Else
                                    SkrivJournal(False)
                            End Select
                        End If
                        ' GLBLong is reset after every print path so the next menu starts clean.
                        mainOpus.GLBLong = 0
                    Else
                        Call UserMessage.ShowWarning(Me, LoadResString(4008)) 'Ingen pasienter for utskrift!
                    End If


                Case 3 'slett knappen
                    Slett()

                Case 4 'røntgen knappen

                Case 5 'hjelp knappen

                Case 7

                Case 6 'Den siste knappen
                    ' Button 6 acts only when it is not sitting at button 2's X position while
                    ' button 2 is visible. Otherwise the click is ignored.
                    If Not (_cmdStart_6.Location.X = _cmdStart_2.Location.X And _cmdStart_2.Visible = True) Then
                        If e.Button = MouseButtons.Right Then
                            ShowDenToolMenu()
                        Else
                            Dentool.StartDenTool(0)
                        End If
                    End If

                ' Indexes 70 to 75 all start Norrador from this window handle. 70 matches the
                ' plain click on button 1; 71 to 75 pass a fixed argument string and True.
                Case 70 'Norrador
                    StartNorrador(Me.Handle.ToInt32, 0, V8Hybrid, "", False)
                Case 71 'norrador siste
                    StartNorrador(Me.Handle.ToInt32, 0, V8Hybrid, "S", True)

                Case 72 'norrador siste
                    StartNorrador(Me.Handle.ToInt32, 0, V8Hybrid, "R0", True)

                Case 73 'norrador siste
                    StartNorrador(Me.Handle.ToInt32, 0, V8Hybrid, "E0", True)

                Case 74 'norrador siste
                    StartNorrador(Me.Handle.ToInt32, 0, V8Hybrid, "E2", True)

                Case 75 'norrador siste
                    StartNorrador(Me.Handle.ToInt32, 0, V8Hybrid, "E3", True)

                Case 8 'CTakt
                    ' Right click opens the CTakt menu beside the button; any other button opens
                    ' CTakt directly.
                    If e.Button = MouseButtons.Right Then
                        Me.mnuCTakt.Show(Me._cmdStart_8, New Point(Me._cmdStart_8.Width, 0))
                        Application.DoEvents()
                    Else
                        OpenCTakt()
                    End If

                Case 9 'Dagens aksjon
                    ' Today's-action menu. After it closes, GLBLong 1 re-initialises journal
                    ' registration and reloads; 2, 4, 5 and 6 run the matching marking routine. 3,
                    ' 0 and other values do nothing.
                    mainOpus.GLBLong = 0
                    Me.VelgM.Show(Me._cmdStart_9, New Point(Me._cmdStart_9.Width, 0))
                    Application.DoEvents()
                    If mainOpus.GLBLong = 1 Then
                        JOURNAL1.InitierJournalReg()
                        VelgFraBase(True, False)
                    ElseIf mainOpus.GLBLong = 2 Then
                        Merk20T()
                    ElseIf mainOpus.GLBLong = 4 Then
                        MerkAlleOver()
                    ElseIf mainOpus.GLBLong = 5 Then
                        MerkAlleUnder()

                    ElseIf mainOpus.GLBLong = 6 Then
                        Merk28T()
                    End If
                    mainOpus.GLBLong = 0

                Case 10 '---SLUTT
                    ' Settlement button, chosen by language. OpusLang 1 opens the TVR form and
                    ' stops if that fails, 0 builds the HELFO menu and always exits, and 4 uses
                    ' fixed menus and dialogs. All other values fall through to the reload after
                    ' this Select.
                    Select Case OpusLang
                        Case 1
                            If Not OpenSeTVR(InsuranceSystemType.NotSet, 0) Then
                                Exit Sub
                            End If

                        Case 0
                            ' Lines not reversed are the default. Holding exactly Ctrl (not Ctrl
                            ' with another modifier) switches to reversed lines, but only after a
                            ' code check. The prompt shows pubCID * 2, and the entry must equal
                            ' that times today's date as an OLE Automation serial. For example,
                            ' with pubCID 7 the prompt shows 14 and the answer is 14 times today's
                            ' serial. Any other entry exits without a menu.
                            Dim linjeT As Norsk.LinjeTyper = Norsk.LinjeTyper.IkkeTilbakefort
                            If ModifierKeys = Keys.Control Then
                                If Val(InputBox("Oppgjør av tilbakeførte linjer" & vbLf & vbLf & LoadResString(4092) & vbLf & vbLf & LoadResString(4094) & ": " & CStr(Val(CStr(pubCID)) * 2))) = Val(CStr(pubCID)) * 2 * DateValue(VB6.Format(Now, "Short Date")).ToOADate Then
                                    linjeT = Norsk.LinjeTyper.Tilbakefort
                                Else
                                    Exit Sub
                                End If
                            End If
                            Dim rs As ADODB.Recordset
                            Dim LinjerBETmp As String

                            'HELFO nytt oppgjør
                            mnuHelfoSoknad.Visible = False
                            ' The fixed HELFO items are hidden and all flags cleared first, so
                            ' only categories found by this click become visible.
                            mnuHelfoSoknadTillegg.Visible = False
                            mnuHelfoDeloppgjor.Visible = False
                            mnuHelfoOppgjor.Visible = False
                            mnuHelfoDelregning.Visible = False
                            mnuHelfoRegning.Visible = False
                            bTkSoknad = False
                            bTkSoknadTillegg = False
                            bTkDelOppgjor = False
                            bTkDelregning = False
                            bTkOppgjor = False
                            bTkRegning = False

                            ' When iVenstreKnapp is 3, no counting is done, every flag stays False
                            ' and the warning below is shown.
                            If iVenstreKnapp <> 3 Then
                                ' A positive application count sets bTkSoknad. The two invoice
                                ' counts differ only in their second argument: True counts
                                ' settlements and False counts invoices. Both honour the chosen
                                ' line type.
                                If Norsk.AntallTSoknader(bTkSoknadTillegg, False, False, False, pubCID, GLBPID, Norsk.OpusNRefType.Ingen, True, False) > 0 Then
                                    bTkSoknad = True
                                End If
                                If Norsk.AntallTRegninger(bTkDelOppgjor, True, False, pubCID, GLBPID, False, True, linjeT) > 0 Then
                                    bTkOppgjor = True
                                End If
                                If Norsk.AntallTRegninger(bTkDelregning, False, False, pubCID, GLBPID, False, True, linjeT) > 0 Then
                                    bTkRegning = True
                                End If

                            End If

                            ' Only the three main flags decide whether there is anything to show;
                            ' a set Tillegg or Del flag alone still produces the warning.
                            If bTkSoknad = False And bTkOppgjor = False And bTkRegning = False Then
                                Call UserMessage.ShowWarning(Me, "Finner ingen aktuelle journalposter")
                            Else

                                ' The popup is recreated on every click, so items from an earlier
                                ' click never pile up. Each item is routed to HelfoItem_Clicked
                                ' and told apart by its Name.
                                HelfoPopUp = New ContextMenuStrip
                                HelfoPopUp.Text = "HELFO"

                                If bTkSoknad = True Then
                                    Dim mnuTk As New ToolStripMenuItem With {.Text = "Tannlegeerklæring ved yrkesskade", .Name = "mnuHelfoSoknad"}
                                    AddHandler mnuTk.Click, AddressOf HelfoItem_Clicked
                                    HelfoPopUp.Items.Add(mnuTk)
                                End If
                                If bTkSoknadTillegg = True Then
                                    Dim mnuTk As New ToolStripMenuItem With {.Text = "Tilleggssøknad", .Name = "mnuHelfoSoknadTillegg"}
                                    AddHandler mnuTk.Click, AddressOf HelfoItem_Clicked
                                    HelfoPopUp.Items.Add(mnuTk)
                                End If
                                If bTkDelOppgjor = True Then
                                    Dim mnuTk As New ToolStripMenuItem With {.Text = "Deloppgjør", .Name = "mnuHelfoDeloppgjor"}
                                    AddHandler mnuTk.Click, AddressOf HelfoItem_Clicked
                                    HelfoPopUp.Items.Add(mnuTk)
                                End If

                                If bTkOppgjor = True Then
                                    Dim mnuTk As New ToolStripMenuItem With {.Text = "Oppgjør", .Name = "mnuHelfoOppgjor"}
                                    AddHandler mnuTk.Click, AddressOf HelfoItem_Clicked
                                    HelfoPopUp.Items.Add(mnuTk)
                                End If

                                If bTkDelregning = True Then
                                    Dim mnuTk As New ToolStripMenuItem With {.Text = "Delregning", .Name = "mnuHelfoDelregning"}
                                    AddHandler mnuTk.Click, AddressOf HelfoItem_Clicked
                                    HelfoPopUp.Items.Add(mnuTk)
                                End If

                                If bTkRegning = True Then
                                    Dim mnuTk As New ToolStripMenuItem With {.Text = "Regning", .Name = "mnuHelfoRegning"}
                                    AddHandler mnuTk.Click, AddressOf HelfoItem_Clicked
                                    HelfoPopUp.Items.Add(mnuTk)
                                End If

                                ' Besides the dynamic popup, the fixed mnuHelfo items matching
                                ' each found category are made visible again.
                                If bTkSoknad = True Then
                                    mnuHelfoSoknad.Visible = True
                                End If
                                If bTkSoknadTillegg = True Then
                                    mnuHelfoSoknadTillegg.Visible = True
                                End If
                                If bTkOppgjor = True Then
                                    mnuHelfoOppgjor.Visible = True
                                End If
                                If bTkRegning = True Then
                                    mnuHelfoRegning.Visible = True
                                End If
                                If bTkDelregning = True Then
                                    mnuHelfoDelregning.Visible = True
                                End If
                                If bTkDelOppgjor = True Then
                                    mnuHelfoDeloppgjor.Visible = True
                                End If
                                Application.DoEvents()
                            End If

                            ' Maps the line type to an extra SQL condition on OrgKode. Begge adds
                            ' nothing, not-reversed needs OrgKode NULL, and reversed needs it
                            ' non-NULL. For example, Tilbakefort appends " AND (NOT (OrgKode IS
                            ' NULL)) " to both queries below.
                            Select Case linjeT
                                Case Norsk.LinjeTyper.Begge
                                    LinjerBETmp = ""
                                Case Norsk.LinjeTyper.IkkeTilbakefort
                                    LinjerBETmp = " AND (OrgKode IS NULL) "
                                Case Norsk.LinjeTyper.Tilbakefort
                                    LinjerBETmp = " AND (NOT (OrgKode IS NULL)) "
                            End Select

                            ' Lists each practitioner with settleable lines for this patient: RID
                            ' is pubCID, PID is GLBPID, Kode above 0, a fee set, Fordeling set,
                            ' status not P, STP or STU, and no TVRID. Debitering must be D, or F
                            ' with FKHon set. GROUP BY gives one row per BID.
                            If bTkOppgjor Then
                                rs = New ADODB.Recordset
                                ' Hent ut forskjellige Frvlgere som begrenser ValgListen
                                rs.Open("SELECT Journal.BID, Employee.DisplayedName " _
                                    & "FROM Journal INNER JOIN Employee ON Journal.BID = Employee.EmployeeLicenseID " _
                                    & "WHERE RID = " & pubCID & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND NOT Fordeling IS NULL " _
                                    & "AND (Debitering IN ('D') OR (Debitering IN ('F') AND NOT FKHon IS NULL)) " _
                                    & "AND (NOT STATUS IN('P','STP','STU')) AND TVRID IS NULL " & LinjerBETmp & " GROUP BY Journal.BID, Employee.DisplayedName", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                                Dim ms As ToolStripMenuItem
                                Do While rs.EOF = False
                                    ' The menu item Name is "D" plus the BID. The Tag packs type
                                    ' 1, the BID and the numeric line type with "|" separators:
                                    ' BID 123 gives "1|123|" followed by the line type's number.
                                    ms = New ToolStripMenuItem With {.Text = rs.Fields("DisplayedName").Value,
                                          .Name = "D" & rs.Fields("BID").Value,
                                          .Tag = "1|" & rs.Fields("BID").Value & "|" & CStr(linjeT)}
                                    HelfoAddMenuItem(ms, True)
                                    rs.MoveNext()
                                Loop
                                rs.Close()

                            End If
                            ' Same query for invoices, except Debitering must be empty or NULL, or
                            ' F with FKHon1 set. Items get the prefix "R", Tag type 2, and False
                            ' as the second argument to HelfoAddMenuItem.
                            If bTkRegning Then
                                rs = New ADODB.Recordset
                                ' Hent ut forskjellige Frvlgere som begrenser ValgListen
                                rs.Open("SELECT Journal.BID, Employee.DisplayedName " _
                                    & "FROM Journal INNER JOIN Employee ON Journal.BID = Employee.EmployeeLicenseID " _
                                    & "WHERE RID = " & pubCID & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND NOT Fordeling IS NULL " _
                                    & "AND ((Debitering IS NULL OR Debitering IN ('')) OR (Debitering IN ('F') AND NOT FKHon1 IS NULL)) " _
                                    & "AND (NOT STATUS IN('P','STP','STU')) AND TVRID IS NULL " & LinjerBETmp & " GROUP BY Journal.BID, Employee.DisplayedName", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                                Dim ms As ToolStripMenuItem
                                Do While rs.EOF = False
                                    ms = New ToolStripMenuItem With {.Text = rs.Fields("DisplayedName").Value,
                                          .Name = "R" & rs.Fields("BID").Value,
                                          .Tag = "2|" & rs.Fields("BID").Value & "|" & CStr(linjeT)}
                                    HelfoAddMenuItem(ms, False)
                                    rs.MoveNext()
                                Loop
                                rs.Close()
                            End If

                            ' The popup opens at the button's centre, raised by the height of
                            ' mnuHelfoPopUp. The Exit Sub that follows skips the reload,
                            ' SettKnapper and the bPrintFromOutside reset.
                            If bTkSoknad Or bTkOppgjor Or bTkRegning Then
                                HelfoPopUp.Visible = True
                                HelfoPopUp.Show(Me._cmdStart_10, New Point(CInt(Me._cmdStart_10.Width / 2), CInt(Me._cmdStart_10.Height / 2 - Me.mnuHelfoPopUp.Height)))
                            End If
                            Application.DoEvents()
                            Exit Sub

                        Case 4
                            ' GLBLong is cleared before the fixed menu is shown. Every item starts
                            ' visible and those with no match are hidden below.
                            mainOpus.GLBLong = 0
                            mnuTkSoknad.Visible = True
                            mnuTkSoknadTillegg.Visible = True
                            mnuTkOppgjor.Visible = True
                            mnuTkRegning.Visible = True
                            mnuTkDelregning.Visible = True
                            mnuTkDelOppgjor.Visible = True

                            If iVenstreKnapp <> 3 Then
                                ' The counts follow the OpusLang 0 pattern but use the Is
                                ' variants, which take no line type argument.
                                If AntallTSoknaderIs(bTkSoknadTillegg, False, False, False, pubCID, GLBPID, Norsk.OpusNRefType.Ingen, True, False) > 0 Then
                                    bTkSoknad = True
                                End If
                                If AntallTRegningerIs(bTkDelOppgjor, True, False, pubCID, GLBPID, False, True) > 0 Then
                                    bTkOppgjor = True
                                End If
                                If AntallTRegningerIs(bTkDelregning, False, False, pubCID, GLBPID, False, True) > 0 Then
                                    bTkRegning = True
                                End If
                            End If

                            If bTkSoknad = False And bTkOppgjor = False And bTkRegning = False Then
                                Call UserMessage.ShowWarning(Me, "Finn ekkert beint uppgjör!")
                            Else
                                If bTkSoknad = False Then
                                    mnuTkSoknad.Visible = False
                                End If
                                If bTkSoknadTillegg = False Then
                                    mnuTkSoknadTillegg.Visible = False
                                End If
                                If bTkOppgjor = False Then
                                    mnuTkOppgjor.Visible = False
                                End If
                                If bTkRegning = False Then
                                    mnuTkRegning.Visible = False
                                End If
                                If bTkDelregning = False Then
                                    mnuTkDelRegning.Visible = False
                                End If
                                If bTkDelOppgjor = False Then
                                    mnuTkDelOppgjor.Visible = False
                                End If
                                mnuTkPopup.Show(Me._cmdStart_10, New Point(Me._cmdStart_10.Width, 0))
                                Application.DoEvents()
                            End If

                            ' ValidateIsCompensation runs whether or not the menu was shown,
                            ' including after the warning.
                            ValidateIsCompensation()

                            ' GLBLong 1 opens the invoice form for direct settlement, 2 opens the
                            ' same form with DirekteOppgjor False, and 3 opens the application
                            ' form with Alle True. Each form is disposed by Using when its dialog
                            ' closes.
                            Select Case mainOpus.GLBLong
                                Case 1 'Oppgjør
                                    Using frmOpp As New frmIsTrygdRegning
                                        frmOpp.DirekteOppgjor = True
                                        frmOpp.ShowDialog()
                                    End Using
                                Case 2 'Avregning
                                    Using frmAvr As New frmIsTrygdRegning
                                        frmAvr.DirekteOppgjor = False
                                        frmAvr.ShowDialog()
                                    End Using
                                Case 3 'Sp Søknad
                                    Using frmSoknad As New frmIsTrygdSoknad
                                        frmSoknad.Alle = True
                                        frmSoknad.ShowDialog()
                                    End Using
                            End Select
                            mainOpus.GLBLong = 0

                    End Select

                    ' Reloads the journal after settlement, so rows settled or invoiced in the
                    ' dialogs show their new state; the OpusLang 0 path and a failed TVR open
                    ' never get here.
                    VelgFraBase(True, False)

                Case 11 'Combobox -- Utført
                    MerkUtført()
            End Select
            ' Button states are refreshed only when a patient code is set, using the current
            ' left-button mode.
            If objPas.Code1 > 0 Then
                SettKnapper(iVenstreKnapp)
            End If

            ' The outside-print flag lasts for one click only. It is cleared here and in the
            ' handler below, but not on the early Exit Sub paths.
            bPrintFromOutside = False
        Catch ex As Exception

            bPrintFromOutside = False
            ' The base class handler runs first and VisErr then reports the error with this
            ' method's label, so no exception leaves the click handler.
            MyBase.HandleError(ex)
            VisErr(Me, ex, "Journal.cmdStart_Click")

        End Try
    End Sub
End Class
