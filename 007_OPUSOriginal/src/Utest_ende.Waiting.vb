' Left out: members moved unchanged out of Utestående's pieces; each waits for what the note above it names (its first error).
' Re-checked s7-T (with today's forms in): 11 wait, none compiles yet; first errors: PrintReport, reportClaimFKPrint: BC30456 'Printout' is not a member of 'PrintType'; ActiveEmployeeChanged, New: BC30451 'SetPermissions' is not declared; SetPermissions: BC30456 'Order' is not a member of 'Entity'; Vis: BC30451 'BelopTOppgjor' is not declared; 5 more with other first errors.
' Re-checked s8-economy: PrintReport and reportClaimFKPrint came back (067 PrintType.Printout; Utest_ende.frm.vb). 9 wait; first errors: Vis: BC30451 'BelopTOppgjor', TilsagnsDato, PatientHasTVR stand nowhere (the claim sums per patient); SetPermissions: Entity.Order, Permission.ItemApprove/ItemApprove_Link stand nowhere; New, ActiveEmployeeChanged, VelgPB_Click, UtskriftPB_Click, DagUtskr, btnExportToPDF_Click, Utestående_SizeChanged call these.
Option Strict Off
Option Explicit On

Partial Class Utestående
    ' From Utest_ende.frm.vb: Utestående_SizeChanged waits: OpenForms is not a member of Application.
    ''' <summary>
    ''' When this form is minimized, any open Journal form is sent back and this one brought
    ''' forward.
    ''' </summary>
    Private Sub Utestående_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        If Me.WindowState = FormWindowState.Minimized Then
            For Each frm As Form In Application.OpenForms
                If frm.GetType Is GetType(Journal) Then
                    frm.SendToBack()
                    Me.BringToFront()
                End If
            Next
        End If
    End Sub
    ' From Utest_ende.frm.vb: Vis waits: BelopTOppgjor is not declared. It may be inaccessible due to its protection level.
    Private Sub Vis(ByVal dsRecordsToShow As ADODB.Recordset)
        Dim Patdept As Double
        Dim PatCredit As Double
        Dim tmpTVR As Double
        Dim TmpS As String = ""
        Dim tmpDbl As Double
        Dim tmpTotal As Double = 0
        Dim newGrid As Boolean
        Dim i As Integer = -1
        Dim PatTVRSum As Double = 0
        Dim patID As Integer
        Dim tmpTVRSum As Double = 0
        Dim sFakt As String
        Dim sKlinikk As String

        On Error GoTo VisErr
        ' The old rows and bound fields are cleared first. The same DataTable is rebound at the
        ' end, and ResizeCols then reapplies widths, formats and visibility.
        arrGrid.Clear()
        SS.ClearFields()

        sFakt = GetMåteFromGUI()

        If GlbSuperBin Then
            If VB6.GetItemData(cboKlinikk, cboKlinikk.SelectedIndex) = 0 Then
                sKlinikk = CStr(0)
            Else
                sKlinikk = CStr(VB6.GetItemData(cboKlinikk, cboKlinikk.SelectedIndex))
            End If
        Else
            sKlinikk = CStr(pubCID)
        End If

        Dim Valgt As Boolean = True
        If Not dsRecordsToShow.EOF Then
            While Not dsRecordsToShow.EOF

                ' These ActorType values get the patient name through AddressProtection; all
                ' others show CompanyName.
                Select Case DataKonv.IkkeNullTall(dsRecordsToShow.Fields("ActorType").Value)
                    Case 1, 2, -1, -2, -15, -5, -10
                        TmpS = AddressProtection.GetPatientName(CStr(DataKonv.IkkeNull(dsRecordsToShow.Fields("LastName").Value)), CStr(DataKonv.IkkeNull(dsRecordsToShow.Fields("FirstName").Value)), CByte(DataKonv.IkkeNullTall(dsRecordsToShow.Fields("AddressProtection").Value)))
                    Case Else
                        TmpS = CStr(DataKonv.IkkeNull(dsRecordsToShow.Fields("CompanyName").Value))
                End Select
                PatTVRSum = DataKonv.IkkeNullTall(dsRecordsToShow.Fields("sumHon").Value)
                ' In this mode the listed amount is the fee minus the FK part. For example, sumHon
                ' 1000 and sumFKHon 600 list 400.
                If sFakt = "Ufakt" AndAlso OpusLang = 0 Then
                    tmpDbl = mod_Tekniker.BNum(dsRecordsToShow.Fields("sumFKHon").Value)
                    PatTVRSum = PatTVRSum - tmpDbl
                End If

                tmpTotal = tmpTotal + PatTVRSum
                If Me.chkShowZero.Checked And Me.UfakturertOpt.Checked = True Then
                    'vise eventuelt patienter med ufakturerte bevegelser med totalt 0 kr
                    Valgt = True
                ElseIf Me.IkkeSentFKOpt.Checked = True Then
                    Valgt = True
                ElseIf PatTVRSum <= -0.01 Or PatTVRSum >= 0.01 Then
                    Valgt = True
                Else
                    Valgt = False
                End If

                If Valgt Then
                    newGrid = False
                    ' With Alle, a balance of exactly 0 goes in the debt column and counts toward
                    ' Patdept.
                    If optSum_0.Checked Then
                        newGrid = True
                        i = i + 1
                        arrGrid.AppendRows()
                        arrGrid.Item(i, CInt(opCol.colPatID)) = DataKonv.IkkeNullTall(dsRecordsToShow.Fields("ActorID").Value)
                        arrGrid.Item(i, CInt(opCol.colPatNo)) = DataKonv.IkkeNullTall(dsRecordsToShow.Fields("CustomerNo").Value)
                        arrGrid.Item(i, CInt(opCol.colPatName)) = TmpS
                        If PatTVRSum > 0 Then
                            arrGrid.Item(i, CInt(opCol.colPatDept)) = PatTVRSum
                            Patdept = Patdept + PatTVRSum
                        ElseIf PatTVRSum < 0 Then
                            arrGrid.Item(i, CInt(opCol.colPatCredit)) = PatTVRSum
                            PatCredit = PatCredit + PatTVRSum
                        Else    'kredit med 0,00, 19.11.2002
                            arrGrid.Item(i, CInt(opCol.colPatDept)) = PatTVRSum
                            Patdept = Patdept + PatTVRSum
                        End If
                    ElseIf optSum_1.Checked Then
                        'Alle som har positiv saldo
                        If PatTVRSum > 0 Then
                            newGrid = True
                            i = i + 1
                            arrGrid.AppendRows()
                            arrGrid.Item(i, CInt(opCol.colPatID)) = DataKonv.IkkeNullTall(dsRecordsToShow.Fields("ActorID").Value)
                            arrGrid.Item(i, CInt(opCol.colPatNo)) = DataKonv.IkkeNull(dsRecordsToShow.Fields("CustomerNo").Value)
                            arrGrid.Item(i, CInt(opCol.colPatName)) = TmpS
                            arrGrid.Item(i, CInt(opCol.colPatDept)) = PatTVRSum
                            Patdept = Patdept + PatTVRSum
                        Else
                            'Den gang: Alle som har negativ saldo
                            If PatTVRSum < 0 Then
                                ' With Positiv chosen, negative balances are not listed but still
                                ' add into PatCredit. TotalU then shows 0, while TotalSaldo and
                                ' _patTotal still net them in.
                                PatCredit = PatCredit + PatTVRSum
                            Else
                                'kredit med 0,00, 19.11.2002
                                newGrid = True
                                i = i + 1
                                arrGrid.AppendRows()
                                arrGrid.Item(i, CInt(opCol.colPatID)) = DataKonv.IkkeNullTall(dsRecordsToShow.Fields("ActorID").Value)
                                arrGrid.Item(i, CInt(opCol.colPatNo)) = DataKonv.IkkeNull(dsRecordsToShow.Fields("CustomerNo").Value)
                                arrGrid.Item(i, CInt(opCol.colPatName)) = TmpS
                                arrGrid.Item(i, CInt(opCol.colPatDept)) = PatTVRSum
                                Patdept = Patdept + PatTVRSum
                            End If
                        End If
                    ElseIf optSum_2.Checked Then
                        'Alle som har positiv saldo
                        If PatTVRSum > 0 Then
                            ' With Negativ chosen, positive balances are not listed but still add
                            ' into Patdept. TotalSaldo and _patTotal include them while TotalL
                            ' shows 0. A balance of exactly 0 is neither listed nor summed here.
                            Patdept = Patdept + PatTVRSum
                        ElseIf PatTVRSum < 0 Then
                            'Det er naturligvis negativ saldo her
                            newGrid = True
                            i = i + 1
                            arrGrid.AppendRows()
                            arrGrid.Item(i, CInt(opCol.colPatID)) = DataKonv.IkkeNullTall(dsRecordsToShow.Fields("ActorID").Value)
                            arrGrid.Item(i, CInt(opCol.colPatNo)) = DataKonv.IkkeNull(dsRecordsToShow.Fields("CustomerNo").Value)
                            arrGrid.Item(i, CInt(opCol.colPatName)) = TmpS
                            arrGrid.Item(i, CInt(opCol.colPatCredit)) = PatTVRSum
                            PatCredit = PatCredit + PatTVRSum
                        End If
                    End If
                    'Vis tilsagn
                    If newGrid = True Then
                        If Not IkkeSentFKOpt.Checked Then
                            ' The Ikke query has no Timeavt column, so this read must stay behind
                            ' the IkkeSentFKOpt test.
                            If Not IsDBNull(dsRecordsToShow.Fields("Timeavt").Value) Then
                                arrGrid.Item(i, CInt(opCol.colPatApp)) = VB6.Format(dsRecordsToShow.Fields("Timeavt").Value, "Short Date")
                            End If
                        End If
                        ' Runs one lookup per listed patient, so ticking TVR adds one call for
                        ' every row.
                        If chkSelectTVR.CheckState = CheckState.Checked Then
                            patID = CInt(dsRecordsToShow.Fields("ActorID").Value)
                            Select Case OpusLang
                                Case CountryCode.Norway
                                    Select Case True
                                        Case EgetOpt.Checked
                                            tmpTVRSum = BelopTOppgjor(True, patID, 0, objWkr.ID)
                                        Case FellesOpt.Checked
                                            tmpTVRSum = BelopTOppgjor(True, patID, CInt(Val(sKlinikk)), 0)
                                        Case KlinikkOpt.Checked
                                            tmpTVRSum = BelopTOppgjor(True, patID, 0, 0)
                                    End Select
                                    ' A zero amount leaves TVR and Tilsagn empty for this row and
                                    ' adds nothing to tmpTVR.
                                    If tmpTVRSum = 0.0 Then Exit Select
                                    arrGrid.Item(i, CInt(opCol.colTVR)) = tmpTVRSum
                                    tmpTVR = tmpTVR + tmpTVRSum
                                    ' Now stays only if none of the three options is checked;
                                    ' otherwise TilsagnsDato overwrites it.
                                    arrGrid.Item(i, CInt(opCol.colTilsagn)) = CStr(Now)
                                    Select Case True
                                        Case EgetOpt.Checked
                                            arrGrid.Item(i, CInt(opCol.colTilsagn)) = TilsagnsDato(patID, 0, objWkr.ID)
                                        Case FellesOpt.Checked
                                            arrGrid.Item(i, CInt(opCol.colTilsagn)) = TilsagnsDato(patID, CInt(Val(sKlinikk)), 0)
                                        Case KlinikkOpt.Checked
                                            arrGrid.Item(i, CInt(opCol.colTilsagn)) = TilsagnsDato(patID, 0, 0)
                                    End Select
                                Case CountryCode.Sweden
                                    Select Case True
                                        Case EgetOpt.Checked
                                            ' The Sweden value is stored as returned and never
                                            ' summed, so TotalTVR stays 0 there.
                                            arrGrid.Item(i, CInt(opCol.colTVR)) = PatientHasTVR(patID, 0, objWkr.ID)
                                        Case FellesOpt.Checked
                                            arrGrid.Item(i, CInt(opCol.colTVR)) = PatientHasTVR(patID, CInt(Val(sKlinikk)), 0)
                                        Case KlinikkOpt.Checked
                                            arrGrid.Item(i, CInt(opCol.colTVR)) = PatientHasTVR(patID, 0, 0)
                                    End Select
                                Case CountryCode.Finland
                                    'tmpTVRSum 1.sum, 2.klinikk - 3.lik 0 sum for en behandler - 4.total for firma 5.Total for klink
                                    Select Case True
                                        Case EgetOpt.Checked
                                            tmpTVRSum = PatientHasTVRFi(patID, 0, objWkr.ID)
                                        Case FellesOpt.Checked
                                            tmpTVRSum = PatientHasTVRFi(patID, CInt(Val(sKlinikk)), 0)
                                        Case KlinikkOpt.Checked
                                            tmpTVRSum = PatientHasTVRFi(patID, 0, 0)
                                    End Select
                                    If tmpTVRSum = 0.0 Then Exit Select
                                    arrGrid.Item(i, CInt(opCol.colTVR)) = tmpTVRSum
                                    tmpTVR = tmpTVR + tmpTVRSum
                                Case CountryCode.EstoniaEST
                                    Select Case True
                                        Case EgetOpt.Checked
                                            tmpTVRSum = BelopTOppgjor(True, patID, 0, objWkr.ID)
                                        Case FellesOpt.Checked
                                            tmpTVRSum = BelopTOppgjor(True, patID, CInt(Val(sKlinikk)), 0)
                                        Case KlinikkOpt.Checked
                                            tmpTVRSum = BelopTOppgjor(True, patID, 0, 0)
                                    End Select
                                    If tmpTVRSum = 0.0 Then Exit Select
                                    arrGrid.Item(i, CInt(opCol.colTVR)) = tmpTVRSum
                                    tmpTVR = tmpTVR + tmpTVRSum
                                    arrGrid.Item(i, CInt(opCol.colTilsagn)) = CStr(Now)
                                    Select Case True
                                        Case EgetOpt.Checked
                                            arrGrid.Item(i, CInt(opCol.colTilsagn)) = TilsagnsDato(patID, 0, objWkr.ID)
                                        Case FellesOpt.Checked
                                            arrGrid.Item(i, CInt(opCol.colTilsagn)) = TilsagnsDato(patID, CInt(Val(sKlinikk)), 0)
                                        Case KlinikkOpt.Checked
                                            arrGrid.Item(i, CInt(opCol.colTilsagn)) = TilsagnsDato(patID, 0, 0)
                                    End Select
                            End Select
                        End If
                        ' The personal number is built only when BirthDate is present.
                        If OpusLang = CountryCode.Sweden Then
                            If Not IsDBNull(dsRecordsToShow.Fields("BirthDate").Value) Then
                                arrGrid.Item(i, CInt(opCol.colPersNo)) = CreatePersonalNumber(CDate(dsRecordsToShow.Fields("BirthDate").Value), dsRecordsToShow.Fields("PersonalNo").Value, False, True)
                            End If
                        End If
                    End If
                End If
                dsRecordsToShow.MoveNext()
                ProgressBar.PerformStep()
            End While
        End If
        If optSum_0.Checked = True Then
            TotalL.Text = CStr(VB6.Format(Patdept, "Standard"))
            TotalU.Text = CStr(VB6.Format(PatCredit, "Standard"))
            _patDept = Patdept
            _patCredit = PatCredit
        ElseIf optSum_1.Checked = True Then
            TotalL.Text = CStr(VB6.Format(Patdept, "Standard"))
            TotalU.Text = CStr(VB6.Format(0, "Standard"))
            _patDept = Patdept
            _patCredit = 0
        ElseIf optSum_2.Checked = True Then
            TotalL.Text = CStr(VB6.Format(0, "Standard"))
            TotalU.Text = CStr(VB6.Format(PatCredit, "Standard"))
            _patDept = 0
            _patCredit = PatCredit
        End If

        TotalSaldo.Text = CStr(VB6.Format(Patdept + PatCredit, "Standard"))
        _patTotal = Patdept + PatCredit
        TotalTVR.Text = CStr(VB6.Format(tmpTVR, "Standard"))
        _tvrTotal = tmpTVR
        ' Closes the caller's recordset. Setting the parameter to Nothing affects only this local
        ' copy.
        If dsRecordsToShow.State <> ADODB.ObjectStateEnum.adStateClosed Then
            dsRecordsToShow.Close()
        End If
        dsRecordsToShow = Nothing
        With SS
            .DataSource = arrGrid.DataTable
            .Rebind(False)
        End With
        ResizeCols()
        Exit Sub
VisErr:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ErrMod.VisErr("Utestående, Vis")
        Err.Clear()
        Exit Sub
    End Sub
    ' From Utest_ende.frm.vb: SetPermissions waits: Order is not a member of Entity.
    Private Sub SetPermissions()
        Dim IsActiveBusinessConnectedToActiveUser As Boolean = OPUSPermission.IsActiveBusinessConnectedToActiveUser
        Dim HasAccess_ToOrders_ItemApprove As Boolean = Me.PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, OPUS.Main.Entity.Order, OPUS.Main.Permission.ItemApprove)
        Dim HasAccess_ToOrders_ItemApprove_Link As Boolean = Me.PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, OPUS.Main.Entity.Order, OPUS.Main.Permission.ItemApprove_Link)
        ' And binds tighter than Or. The button opens for ItemApprove when the active business is
        ' tied to the user, or for ItemApprove_Link alone, whatever that tie.
        If HasAccess_ToOrders_ItemApprove And IsActiveBusinessConnectedToActiveUser Or HasAccess_ToOrders_ItemApprove_Link Then
            Me.VelgPB.Enabled = True
            Me.VelgPB.Locked = False
        Else
            Me.VelgPB.Enabled = False
            Me.VelgPB.Locked = True
        End If
    End Sub
    ' From Utest_ende.frm.vb: ActiveEmployeeChanged waits: SetPermissions is not declared. It may be inaccessible due to its protection level.
    Private Sub ActiveEmployeeChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Call SetPermissions()
    End Sub
    ' From Utest_ende.frm.vb: btnExportToPDF_Click waits: PrintReport is not a member of Utestående.
    Private Sub btnExportToPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToPDF.Click
        Me.PrintReport(ExportType.PDF)
    End Sub
    ' From Utest_ende.frm.vb: VelgPB_Click waits: Vis is not declared. It may be inaccessible due to its protection level.
    Private Sub VelgPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VelgPB.Click

        Dim newPW As Boolean = True
        Dim newPWtype As OPUS_PW_Type
        If GlbSuperBin Then
            ' Item data 0 is the "all" entry and asks for a worker password. Item data 1 asks for
            ' none. Any other clinic asks for a super password.
            If VB6.GetItemData(cboKlinikk, cboKlinikk.SelectedIndex) = 0 Then
                newPWtype = OPUS_PW_Type.cPW_Worker
            Else
                If VB6.GetItemData(cboKlinikk, cboKlinikk.SelectedIndex) = 1 Then
                    newPW = False
                Else
                    newPWtype = OPUS_PW_Type.cPW_Super_Oms
                End If
            End If
        Else
            Select Case True
                Case EgetOpt.Checked : newPWtype = OPUS_PW_Type.cPW_CompanyWorker
                Case FellesOpt.Checked : newPWtype = OPUS_PW_Type.cPW_Company
                Case KlinikkOpt.Checked : newPWtype = OPUS_PW_Type.cPW_Company
            End Select
        End If
        If newPW Then
            ' A failed password check stops before any query runs.
            If CheckPassword(newPWtype, -1, "-1", -1, "-1") = False Then Exit Sub
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Threading.Thread.Sleep(400)
        ' If GetEcoData fails it returns Nothing. Vis has already cleared the grid by then and
        ' reports through its own handler.
        Call Vis(GetEcoData)
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Rebuilt after loading so the print header names the options this data was loaded with.
        CreatePrintHeader()
    End Sub
    ' From Utest_ende.frm.vb: UtskriftPB_Click waits: reportClaimFKPrint is not declared. It may be inaccessible due to its protection level.
    Private Sub UtskriftPB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UtskriftPB.Click
        Dim TempTrueDBG As C1.Win.C1TrueDBGrid.C1DisplayColumn
        If ShowClaimFK_FK65Plus_Patient Then
            reportClaimFKPrint()
        Else
            ' Widths are changed for printing only: name -40, customer no +40, others +20.
            ' ResizeCols recomputes them after the print.
            TempTrueDBG = SS.Splits(0).DisplayColumns(1) : TempTrueDBG.Width = TempTrueDBG.Width + 40
            TempTrueDBG = SS.Splits(0).DisplayColumns(3) : TempTrueDBG.Width = TempTrueDBG.Width - 40
            TempTrueDBG = SS.Splits(0).DisplayColumns(2) : TempTrueDBG.Width = TempTrueDBG.Width + 20
            TempTrueDBG = SS.Splits(0).DisplayColumns(5) : TempTrueDBG.Width = TempTrueDBG.Width + 20
            TempTrueDBG = SS.Splits(0).DisplayColumns(4) : TempTrueDBG.Width = TempTrueDBG.Width + 20
            TempTrueDBG = SS.Splits(0).DisplayColumns(6) : TempTrueDBG.Width = TempTrueDBG.Width + 20
            TempTrueDBG = SS.Splits(0).DisplayColumns(7) : TempTrueDBG.Width = TempTrueDBG.Width + 20
            ' Paper totals are footers. They must be switched off again before ResizeCols.
            Me.CreateTotalSumRows(ExportType.Paper)
            DagUtskr()
            Me.DeleteTotalSumRows(ExportType.Paper)
            ResizeCols()
        End If

        ' Written after both print paths, including the claim summary print.
        MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintPayableSurvey, clsAudit.AuditSeverity.Low, "Print PayableSurvey", False)
    End Sub
    ' From Utest_ende.frm.vb: DagUtskr waits: Overload resolution failed because no accessible PrintReport accepts this number of arguments.
    Private Sub DagUtskr()
        PrintReport(ExportType.Paper)
    End Sub
    ' From Utest_ende.frm.vb: New waits: SetPermissions is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' SetPermissions runs before Load. CreatePrintHeader runs while the designer defaults, Totalt
    ''' and Alle, are checked.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Keeps VelgPB's permission in step with whoever is the active employee.
        AddHandler OpusGlobal.Instance.ActiveEmployeeChanged, AddressOf ActiveEmployeeChanged

        SetPermissions()

        _opusGlobal = OpusGlobal.Instance

        CreatePrintHeader()
    End Sub
End Class
