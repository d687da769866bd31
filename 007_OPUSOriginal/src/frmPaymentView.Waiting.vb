' Left out: members moved unchanged out of frmPaymentView's pieces; each waits for what the note above it names (its first error).
' Re-checked s7-T (with today's forms in): 6 wait, none compiles yet; first errors: GetCheckedSettings, cmdSettings_Click: BC30456 'AccountFrmSettings' is not a member of 'SettingGroup'; HentData: BC30451 'EnPayment' is not declared; cmdPrint_Click: BC30456 'OpenDocument' is not a member of 'PrintType'; frmPaymentView_Load: BC30451 'GetCheckedSettings' is not declared; 1 more with other first errors.
Option Strict Off
Option Explicit On

Partial Class frmPaymentView
    ' From frmPaymentView.vb: cmdPrint_Click waits: OpenDocument is not a member of PrintType.
    ''' <summary>
    ''' The report is built from the on-screen grid, so the widths set here stay on screen until the
    ''' next selection.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        On Error GoTo L0
        Dim pcParam As String = ""
        Dim i As Short
        Dim objRpt As rptTurnover
        Dim strHeaderText1 As String
        Dim strHeaderText2 As String
        Dim strHeaderText3 As String
        Dim strHeaderText4 As String


        Dim j As Short
        Dim MaxWidth As Short
        Dim Sum As Double, Amount As Double

        If Me.TDBGrid.Columns.Count > 0 Then
            For i = 0 To Me.TDBGrid.Splits(0).DisplayColumns.Count - 1
                If i > 2 Then
                    Sum = 0
                    MaxWidth = 0
                    For j = 0 To Me.TDBGrid.Splits(0).Rows.Count
                        If Double.TryParse(Me.TDBGrid.Splits(0).DisplayColumns(i).DataColumn.CellValue(j).ToString, Amount) Then
                            Sum = Sum + Amount
                            MaxWidth = Math.Max(MaxWidth, Amount.ToString("N").Length)
                        End If
                    Next

                    MaxWidth = Math.Max(MaxWidth, Sum.ToString("N").Length)

                    If UpgradeSupport.OpusLang = lan.Lan_Finsk Then
                        ' Finnish also fits the caption length.
                        MaxWidth = Math.Max(CShort(Math.Max(0, Me.TDBGrid.Splits(0).DisplayColumns(i).DataColumn.Caption.Length)), MaxWidth)
                    End If
                    ' Width is the font size in points times the character count of the widest
                    ' formatted amount or total, with a minimum of 8. Example: with comma
                    ' grouping, a total of 123456.78 formats as 123,456.78 (10 characters), so an
                    ' 8 pt column becomes 80 wide.
                    Me.TDBGrid.Splits(0).DisplayColumns(i).Width = Me.TDBGrid.Splits(0).DisplayColumns(i).Style.Font.SizeInPoints * Math.Max(8, MaxWidth)
                End If
            Next

        End If


        ' Printing needs rows from the last selection in tempDS. Before any selection, or after an
        ' empty one, only the message is shown.
        If tempDS Is Nothing Then
            MessageBox.Show(LoadResString("frmPaymentView_PrintError"))
            Exit Sub
        End If


        If tempDS.Tables Is Nothing Then
            MessageBox.Show(LoadResString("frmPaymentView_PrintError"))
            Exit Sub
        End If

        If tempDS.Tables.Count < 1 Then
            MessageBox.Show(LoadResString("frmPaymentView_PrintError"))
            Exit Sub
        End If

        If tempDS.Tables(0).Rows.Count < 1 Then
            MessageBox.Show(LoadResString("frmPaymentView_PrintError"))
            Exit Sub
        End If

        'Manipulating the grid to add to the report
        objRpt = New rptTurnover(Me.TDBGrid, "", "frmPaymentView")

        objRpt.HeaderHeight = 0.4F

        strHeaderText1 = LoadResString(2588) & " " & LoadResString("frmPaymentView_HeaderPrivate")

        If chkTOM.Checked Then
            strHeaderText2 = OPUS.UI.General.Properties.Resources.ResText_Date & ": " & cboDato0.Text & "  " & OPUS.UI.General.Properties.Resources.ResText_To & "  " & cboDato1.Text
        Else
            strHeaderText2 = LoadResString(9) & ": " & cboDato0.Text
        End If

        strHeaderText3 = LoadResString(777) & " " & VB6.Format(Now, "Short Date") & " " & VB6.Format(Now, "Short Time")
        If Me.EgetOpt.Checked Then
            With OpusGlobal.Instance.ActiveEmployee
                strHeaderText4 = LoadResString(3345) & ": " & .DisplayedEmployeeNo & " " & .DisplayedName
            End With
        ElseIf Me.FellesOpt.Checked Then
            With OpusGlobal.Instance.ActiveBusiness
                Dim FirmaText As String
                If (UpgradeSupport.OpusLang = lan.Lan_Finsk) Then
                    FirmaText = LoadResString(7170)
                Else
                    FirmaText = LoadResString(3347)
                End If
                strHeaderText4 = .DisplayedName & ", " & FirmaText & " " & .OrgNo
            End With
        ElseIf Me.KlinikkOpt.Checked Then
            With OpusGlobal.Instance.ActiveEnterprise
                ' With no active enterprise (ActorID 0 and an empty name), the header names the
                ' active business instead.
                If (.ActorID = 0 AndAlso .DisplayedName = "") Then
                    With OpusGlobal.Instance.ActiveBusiness
                        strHeaderText4 = LoadResString(3348) & ": " & .DisplayedName
                    End With
                Else
                    strHeaderText4 = LoadResString(3348) & ": " & .DisplayedName
                End If
            End With
        Else
            strHeaderText4 = ""
        End If

        objRpt.arlblHeaderText1.Text = strHeaderText1
        objRpt.arlblHeaderText2.Text = strHeaderText2
        objRpt.arlblHeaderText3.Text = strHeaderText3
        objRpt.arlblHeaderText4.Text = strHeaderText4

        OPUS.UI.General.PrintUI.PrintReport(OpusGlobal.Instance.ActiveComputer.ComputerID, objRpt, pcParam, OPUS.UI.General.PrintType.OpenDocument)

        Exit Sub
L0:
        VisErr("frmPaymentView, imgPrint_Click") : Err.Clear()
    End Sub
    ' From frmPaymentView.vb: cmdSettings_Click waits: AccountFrmSettings is not a member of SettingGroup.
    ''' <summary>
    ''' The dialog edits the flag string. On OK it is saved to the setting and applied to the
    ''' checkboxes at once.
    ''' </summary>
    Private Sub cmdSettings_Click(sender As System.Object, e As System.EventArgs) Handles cmdSettings.Click
        Dim fSettings As New frmPaymentViewSettings(_frmSetting)
        If fSettings.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Dim objSettingGroup As New Opus.Global.OpusSetting(False)
            Dim cSetting As Opus.General.GroupSetting = objSettingGroup.GetSettingGroup(Opus.Main.SettingGroup.AccountFrmSettings)
            _frmSetting = fSettings.FrmSettings
            cSetting(Opus.Main.OtherSettings.Value53).Value = _frmSetting
            Opus.Global.OpusGlobal.Instance.Setting.SaveSettingGroup(cSetting)
            SetChecked()
        End If
    End Sub
    ' From frmPaymentView.vb: HentData waits: EnPayment is not declared. It may be inaccessible due to its protection level.
    Private Sub HentData()

        Dim rs As ADODB.Recordset
        On Error GoTo L0
        Dim CashH1 As Double
        Dim CashK1 As Double
        Dim CashP As Double
        Dim CashH2 As Double
        Dim CashU1 As Double
        Dim CashI As Double
        Dim CashPayments As Double
        Dim CashS As Double
        Dim CashTechnical As Double
        Dim CashD As Double
        Dim CashX As Double
        Dim CashO As Double
        Dim CashL As Double
        Dim CashT As Double
        Dim CashF1 As Double
        Dim HentenValue As Double
        Dim LastPat As Long
        Dim LastPatName As String = ""
        Dim LastPatNo As String = ""
        Dim InnBet As Double
        Dim TotalCredits As Double
        Dim sFeil As String
        Dim sDateSelect As String
        Dim sDate As String
        Dim sDateSelectHonRed As String
        Dim LastDate As Date
        Dim sForst As String
        Dim sDato As String
        Dim sDateHonRed As String
        Dim sProvider As String = ""

        Dim CashBusinessF As Double, CashBusinessD As Double, CashBusinessG As Double, CashBusinessOther As Double
        Dim CareBusinessF As Double, CareBusinessD As Double, CareBusinessG As Double, CareBusinessOther As Double

        Dim UserPW_Type As OPUS_PW_Type
        Dim ok As Boolean

        Dim ExcludeHonID As New System.Collections.Generic.List(Of Integer)

        ' This must be a new list for every selection. GetTechnicalAmount skips every journal
        ' already in it, so reusing the old list would drop technical amounts on the next run.
        Me.TechnicalAmountIDs = New System.Collections.ArrayList

        ' The password asked for follows the report scope: own figures need the employee password,
        ' company or clinic the company password. If the check fails, the selection ends with the
        ' grid unchanged.
        If objNet.Utg1 = 2 Then 'Netto ut
            ok = True
            If Me.EgetOpt.Checked Then
                UserPW_Type = OPUS_PW_Type.cPW_CompanyWorker
            ElseIf Me.FellesOpt.Checked Then
                UserPW_Type = OPUS_PW_Type.cPW_Company
            Else 'KlinikkOpt.Checked
                UserPW_Type = OPUS_PW_Type.cPW_Company
            End If
            If ok Then
                If CheckPassword(UserPW_Type, -1, "-1", -1, "-1") Then
                    'OK!
                Else
                    Exit Sub
                End If
            End If
        Else
            ok = True
            ' With GlbSuperBin set no type is chosen, and UserPW_Type keeps its default value.
            If Not GlbSuperBin Then
                If Me.EgetOpt.Checked = True Then
                    UserPW_Type = OPUS_PW_Type.cPW_CompanyWorker
                ElseIf Me.FellesOpt.Checked = True Then
                    UserPW_Type = OPUS_PW_Type.cPW_Company
                ElseIf Me.KlinikkOpt.Checked = True Then
                    UserPW_Type = OPUS_PW_Type.cPW_Company
                End If

            End If
            '------------ CHECK USERS PASSWORD ------------------
            If ok = True Then
                If CheckPassword(UserPW_Type, -1, "-1", -1, "-1") Then
                    'OK!
                Else
                    Exit Sub
                End If
            End If

        End If

        rs = New ADODB.Recordset

        ' Without a range both bounds come from cboDato0. The end bound carries 23:59:59 so the
        ' whole day is included.
        If Me.chkTOM.CheckState = CheckState.Checked Then
            sDateSelect = sqlDato(Me.cboDato0.Value, False, "")
            sDate = sqlDato(Me.cboDato1.Value, False, "23:59:59")
            Me.TDBGrid.Caption = LoadResString(2588) & " " & cboDato0.Text & " " & LoadResString(3312) & " " & cboDato1.Text
        Else
            sDateSelect = sqlDato(Me.cboDato0.Value, False, "")
            sDate = sqlDato(Me.cboDato0.Value, False, "23:59:59")
            Me.TDBGrid.Caption = LoadResString(2588) & " " & cboDato0.Text
        End If

        Select Case True
            Case Me.EgetOpt.Checked = True
                Me.TDBGrid.Caption = Me.TDBGrid.Caption & " " & LoadResString(3345) & " " & objWkr.DisplayedEmployeeNo & " " & objWkr.Name

            Case Me.FellesOpt.Checked = True
                If (UpgradeSupport.OpusLang = lan.Lan_Finsk) Then
                    Me.TDBGrid.Caption = Me.TDBGrid.Caption & " " & LoadResString(3346) & pubC & " - " & LoadResString(7170) & objWkr.RFNo
                Else
                    Me.TDBGrid.Caption = Me.TDBGrid.Caption & " " & LoadResString(3346) & pubC & " - " & LoadResString(3347) & objWkr.RFNo
                End If

            Case Me.KlinikkOpt.Checked = True
                Me.TDBGrid.Caption = Me.TDBGrid.Caption & " " & LoadResString(3348)
        End Select

        ' These fragments are joined into the SQL text after the date predicate and depend on
        ' their surrounding spaces. Own filters on employee and company, company on company only,
        ' and clinic uses no filter.
        Select Case True
            Case Me.EgetOpt.Checked = True
                sProvider = " AND J1.BID = " & CStr(pubWID) & " AND J1.RID = " & CStr(pubCID) & " "
            Case Me.FellesOpt.Checked = True
                sProvider = " AND J1.RID = " & CStr(pubCID) & " "
            Case Me.KlinikkOpt.Checked = True
                sProvider = " "
        End Select

        ' Unchecked, rows are dated and filtered by RefDato, falling back to Dato; checked, by
        ' Dato only. The union rows use GetRefDateForHonRed either way. Style 126 cut to 10
        ' characters keeps only yyyy-mm-dd, so grouping by day ignores the time.
        If Me.chkEjRefDato.CheckState = CheckState.Unchecked Then
            sForst = " CONVERT(nchar(10), ISNULL(J3.RefDato,J3.Dato), 126) "
            sDateSelectHonRed = " CONVERT(nchar(10), dbo.GetRefDateForHonRed(J1.ID), 126) "
            sDato = " (ISNULL(J3.RefDato,J3.Dato) Between " & sDateSelect & " And " & sDate & ") "
            sDateHonRed = " (dbo.GetRefDateForHonRed(J1.ID) Between " & sDateSelect & " And " & sDate & ") "
        Else
            sForst = " CONVERT(nchar(10), J3.Dato, 126)  "
            sDateSelectHonRed = " CONVERT(nchar(10), dbo.GetRefDateForHonRed(J1.ID), 126) "
            sDato = " (J3.Dato Between " & sDateSelect & " And " & sDate & ") "
            sDateHonRed = " (dbo.GetRefDateForHonRed(J1.ID) Between " & sDateSelect & " And " & sDate & ") "
        End If
        
        sFeil = GetSqlStringNotFinland(sForst, sDato, sDateSelectHonRed, sDateHonRed, sProvider)

        If (UpgradeSupport.OpusLang = lan.Lan_Norsk) Then
            SetSwishLabel()
        End If

        ' Forward-only and read-only: the loop reads each row once, in order, and the first
        ' group's key is read before the loop starts.
        rs.Open(sFeil, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        tempDS.Tables.Add("temp")
        ' This runs the same SQL a second time. cmdPrint only checks that its first table has rows
        ' before printing.
        tempDS = BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(sFeil, Nothing, Nothing, Nothing, 30, CommandType.Text)

        Dim IDx As Long
        IDx = -1

        arrGrid.Clear()

        ' Day mode hides column 1 and uses column 2 for the date, since the day query has no
        ' patient columns.
        If (Me.chkVisDag.CheckState = CheckState.Checked) Then
            Me.TDBGrid.Columns.Item(2).Caption = LoadResString(9)
            Me.TDBGrid.Splits(0).DisplayColumns(2).Visible = True
            Me.TDBGrid.Splits(0).DisplayColumns(1).Width = 0
            Me.TDBGrid.Splits(0).DisplayColumns(1).Visible = False

            ' An empty result leaves the grid empty and every footer at 0.
            If Not rs.EOF Then
                LastDate = CDate(rs.Fields("dtmDate").Value)
            End If
        Else
            Me.TDBGrid.Columns.Item(2).Caption = LoadResString(3316)
            If Me.chkVisNavn.Checked = False Then
                Me.TDBGrid.Splits(0).DisplayColumns(2).Visible = False
            Else
                Me.TDBGrid.Splits(0).DisplayColumns(2).Visible = True
            End If
            Me.TDBGrid.Splits(0).DisplayColumns(1).Width = 1000
            Me.TDBGrid.Splits(0).DisplayColumns(1).Visible = True
            If Not rs.EOF Then
                LastPat = CLng(rs.Fields("ActorID").Value)
                LastPatName = BusinessLogic.Helpers.AddressProtection.GetPatientName(CStr(IkkeNull(rs.Fields("DisplayedName").Value)), CByte(IkkeNullTall(rs.Fields("AddressProtection").Value)))
                LastPatNo = CStr(IkkeNull(rs.Fields("CustomerNo").Value))
            End If
        End If

        ' Each pass of the outer loop builds one grid row. The inner loop takes consecutive rows
        ' with the same date (day mode) or the same ActorID (patient mode), so it depends on the
        ' query's ORDER BY keeping each group together. A group split by the sort would show as
        ' two rows.
        Do While Not rs.EOF ' klargjore beløp til rute 1-11
            If (Me.chkVisDag.CheckState = CheckState.Checked) Then
                ' The loop condition reads rs.Fields, which fails on EOF. The explicit EOF exit
                ' after MoveNext is what ends the last group.
                Do While LastDate = CDate(rs.Fields("dtmDate").Value)
                    InnBet = 0
                    ' Rows with Type enInvoice and ActorType 1 skip the Kode sums. InnBet stays 0,
                    ' so they add nothing to TotalCredits or to the paid groups.
                    If Not (rs.Fields("Type").Value = EnPayment.enInvoice And rs.Fields("ActorType").Value = 1) Then
                        Select Case rs.Fields("Kode").Value
                            Case 2000
                                CashH1 = CashH1 + CDbl(rs.Fields("Inbet").Value)
                                InnBet = CDbl(rs.Fields("Inbet").Value)
                            Case 2200
                                CashH2 = CashH2 + CDbl(rs.Fields("Inbet").Value) 'Toll
                                InnBet = CDbl(rs.Fields("Inbet").Value)
                            Case 2100
                                ' CodeX null or 0 counts as CashK1, and 1 counts as CashP. Any
                                ' other CodeX is added to neither, but still counts in InnBet.
                                If IsDBNull(rs.Fields("CodeX").Value) Or IkkeNullTall(rs.Fields("CodeX").Value) = 0 Then
                                    CashK1 = CashK1 + CDbl(rs.Fields("Inbet").Value)
                                ElseIf rs.Fields("CodeX").Value = 1 Then 'Særavtale
                                    CashP = CashP + CDbl(rs.Fields("Inbet").Value)
                                End If
                                InnBet = CDbl(rs.Fields("Inbet").Value)
                            Case 2300
                                CashU1 = CashU1 + CDbl(rs.Fields("Inbet").Value) 'Ortho
                                InnBet = CDbl(rs.Fields("Inbet").Value)
                            Case 2400
                                ' Code 2400 goes to CashI without setting InnBet, so it is not
                                ' part of TotalCredits.
                                CashI = CashI + CDbl(rs.Fields("Inbet").Value)
                        End Select
                    End If
                    TotalCredits = TotalCredits + InnBet
                    ' HentenValue is this row's technical amount only. It starts at zero so that
                    ' rows without one add nothing to the technical groups in GetPayedGroups.
                    HentenValue = 0
                    Select Case IkkeNullTall(rs.Fields("Type").Value)
                        Case EnPayment.enCash, EnPayment.enCredit 'Kontant innbetaling
                            CashPayments = CashPayments + CDbl(rs.Fields("Inbet").Value)
                        Case EnPayment.enTransfer 'Overf til annet journalføing
                            CashPayments = CashPayments + CDbl(rs.Fields("Inbet").Value)
                            ' A transfer counts as a payment and is also taken off CashI.
                            CashI = CashI - CDbl(rs.Fields("Inbet").Value)
                        Case EnPayment.enWriteoff 'bokført avskrivning
                            CashT = CashT + CDbl(rs.Fields("Inbet").Value)
                        Case EnPayment.enWriteOffTransFromNotPayed 'Avskrivn ikke innbet
                            CashI = CashI - CDbl(rs.Fields("Inbet").Value) 'ikke innbetalt
                        Case EnPayment.enCareBusinessTechnical 'Tekn andel pleiefirma
                            CashTechnical = CashTechnical + CDbl(rs.Fields("Inbet").Value)
                        Case 17
                            CashPayments = CashPayments + CDbl(rs.Fields("Inbet").Value)
                            CashTechnical = CashTechnical + CDbl(rs.Fields("Inbet").Value)
                    End Select
                    ' Codes from 10000 to 29999 qualify, except 27500 and 29397. Those two are
                    ' added through the JKode branch below, so leaving them out here keeps a
                    ' technical fee from being counted twice for the same row.
                    If rs.Fields("RecordKode").Value > 9999 And rs.Fields("RecordKode").Value < 30000 And Not IsDBNull(rs.Fields("TechnicanAmount").Value) And rs.Fields("RecordKode").Value <> 27500 And rs.Fields("RecordKode").Value <> 29397 Then
                        If IkkeNullTall(rs.Fields("OrgKode").Value) <= 0 Then
                            If CDbl(IkkeNullTall(rs.Fields("Inbet").Value)) <= 0 OrElse CDbl(IkkeNullTall(rs.Fields("TechnicanAmount").Value)) <> 0 Then
                                'This code is for patient last status. When you reverse the status in patient window the total amount comes to payed columns. Evaluates the Tech amount proportionally.
                                HentenValue = GetTechnicalAmount(CInt(rs.Fields("JournalID").Value), CInt(rs.Fields("BetID").Value), CDbl(rs.Fields("TechnicanAmount").Value))
                                CashTechnical = CashTechnical + HentenValue
                            End If
                        End If
                    End If

                    ' JKode comes from the CASE in the query. There, 3200 is folded into 2500, and
                    ' every code not listed becomes 0, which matches no case here. 3001 only
                    ' arrives through the Swedish union rows.
                    Select Case rs.Fields("JKode").Value
                        ' Add financial rounding to Treatment fee
                        Case 3000, 3001    'financial rounding
                            ' The sign is flipped when stored: an Inbet of -12.50 adds 12.50.
                            CashF1 = CashF1 + (CDbl(rs.Fields("Inbet").Value) * (-1))
                        Case 7500    'losses
                            CashO = CashO + CDbl(rs.Fields("Inbet").Value)
                        Case 7501    'temporary account, losses
                            CashL = CashL + CDbl(rs.Fields("Inbet").Value)
                        Case 2500    'hygience
                            CashS = CashS + CDbl(rs.Fields("Inbet").Value)
                        Case 27500, 29397   'Technical fee
                            CashTechnical = CashTechnical + CDbl(rs.Fields("Inbet").Value)
                            HentenValue = CDbl(rs.Fields("Inbet").Value)
                        Case 24300    'Deposit returned.
                            'Do not handle as payment.
                            CashD = CashD + CDbl(rs.Fields("Inbet").Value)
                        Case 25200    'Reduction
                            ' In Swedish mode the reduction is the journal's whole OrgHon, taken
                            ' once per JournalID. A journal paid in several parts returns several
                            ' rows with the same J1.Hon. The list lives for the whole run, not per
                            ' group, so a journal that appears in two groups is counted only in
                            ' the first.
                            If (UpgradeSupport.OpusLang = lan.Lan_Svensk) Then
                                Dim intID As Integer = CInt(rs.Fields("JournalID").Value)
                                If Not ExcludeHonID.Contains(intID) Then
                                    CashX = CashX + CDbl(rs.Fields("OrgHon").Value)
                                    ExcludeHonID.Add(intID)
                                End If
                            Else
                                CashX = CashX + CDbl(rs.Fields("Inbet").Value)
                            End If
                        Case 2700    'Kassering av betalningsmedel.
                            CashS = CashS + CDbl(rs.Fields("Inbet").Value)
                    End Select

                    ' InnBet and HentenValue are this row's paid and technical amounts. Age groups
                    ' are filled only in Swedish net-out mode, the same condition under which
                    ' IniTruDBGrid shows their columns.
                    If (UpgradeSupport.OpusLang = lan.Lan_Svensk And objNet.Utg1 = 2) Then 'Netto ut
                        GetPayedGroups(rs, InnBet, HentenValue, CashBusinessF, CashBusinessD, CashBusinessG, CashBusinessOther,
                                       CareBusinessF, CareBusinessD, CareBusinessG, CareBusinessOther)
                    End If

                    rs.MoveNext()
                    If rs.EOF Then
                        Exit Do
                    End If
                Loop
            Else 'if court by person
                ' The per-row rules are the same as in the day branch above. A change to one must
                ' be copied to the other, or day totals and patient totals for the same period
                ' stop matching.
                Do While LastPat = rs.Fields("ActorID").Value
                    InnBet = 0
                    If Not (rs.Fields("Type").Value = EnPayment.enInvoice And rs.Fields("ActorType").Value = 1) Then

                        Select Case rs.Fields("Kode").Value
                            Case 2000
                                CashH1 = CashH1 + CDbl(rs.Fields("Inbet").Value)
                                InnBet = CDbl(rs.Fields("Inbet").Value)
                            Case 2200
                                CashH2 = CashH2 + CDbl(rs.Fields("Inbet").Value) 'Toll
                                InnBet = CDbl(rs.Fields("Inbet").Value)
                            Case 2100
                                If IsDBNull(rs.Fields("CodeX").Value) Or IkkeNullTall(rs.Fields("CodeX").Value) = 0 Then
                                    CashK1 = CashK1 + CDbl(rs.Fields("Inbet").Value)
                                ElseIf rs.Fields("CodeX").Value = 1 Then 'Særavtale
                                    CashP = CashP + CDbl(rs.Fields("Inbet").Value)
                                End If
                                InnBet = CDbl(rs.Fields("Inbet").Value)
                            Case 2300
                                CashU1 = CashU1 + CDbl(rs.Fields("Inbet").Value) 'Ortho
                                InnBet = CDbl(rs.Fields("Inbet").Value)
                            Case 2400
                                CashI = CashI + CDbl(rs.Fields("Inbet").Value)
                        End Select
                    End If
                    TotalCredits = TotalCredits + InnBet
                    HentenValue = 0
                    Select Case IkkeNullTall(rs.Fields("Type").Value)
                        Case EnPayment.enCash, EnPayment.enCredit 'Kontant innbetaling
                            CashPayments = CashPayments + CDbl(rs.Fields("Inbet").Value)
                        Case EnPayment.enTransfer 'Overf til annet journalføing
                            CashPayments = CashPayments + CDbl(rs.Fields("Inbet").Value)
                            CashI = CashI - CDbl(rs.Fields("Inbet").Value)
                        Case EnPayment.enWriteoff 'bokført avskrivning
                            CashT = CashT + CDbl(rs.Fields("Inbet").Value)
                        Case EnPayment.enWriteOffTransFromNotPayed 'Avskrivn ikke innbet
                            CashI = CashI - CDbl(rs.Fields("Inbet").Value) 'ikke innbetalt
                        Case EnPayment.enCareBusinessTechnical 'Tekn andel pleiefirma
                            CashTechnical = CashTechnical + CDbl(rs.Fields("Inbet").Value)
                        Case 17
                            CashPayments = CashPayments + CDbl(rs.Fields("Inbet").Value)
                            CashTechnical = CashTechnical + CDbl(rs.Fields("Inbet").Value)
                    End Select

                    If rs.Fields("RecordKode").Value > 9999 And rs.Fields("RecordKode").Value < 30000 And Not IsDBNull(rs.Fields("TechnicanAmount").Value) And rs.Fields("RecordKode").Value <> 27500 And rs.Fields("RecordKode").Value <> 29397 Then
                        If IkkeNullTall(rs.Fields("OrgKode").Value) <= 0 Then
                            If CDbl(IkkeNullTall(rs.Fields("Inbet").Value)) <= 0 OrElse CDbl(IkkeNullTall(rs.Fields("TechnicanAmount").Value)) <> 0 Then
                                'This code is for patient last status. When you reverse the status in patient window the total amount comes to payed columns. Evaluates the Tech amount proportionally.
                                HentenValue = GetTechnicalAmount(CInt(rs.Fields("JournalID").Value), CInt(rs.Fields("BetID").Value), CDbl(rs.Fields("TechnicanAmount").Value))
                                CashTechnical = CashTechnical + HentenValue
                            End If
                        End If
                    End If

                    Select Case rs.Fields("JKode").Value
                        ' Add financial rounding to Treatment fee
                        Case 3000, 3001    'financial rounding
                            CashF1 = CashF1 + (CDbl(rs.Fields("Inbet").Value) * (-1))
                        Case 7500    'losses
                            CashO = CashO + CDbl(rs.Fields("Inbet").Value)
                        Case 7501    'temporary account, losses
                            CashL = CashL + CDbl(rs.Fields("Inbet").Value)
                        Case 2500    'hygience
                            CashS = CashS + CDbl(rs.Fields("Inbet").Value)
                        Case 27500, 29397   'Technical fee
                            CashTechnical = CashTechnical + CDbl(rs.Fields("Inbet").Value)
                            HentenValue = CDbl(rs.Fields("Inbet").Value)
                        Case 24300    'Deposit returned.
                            'Do not handle as payment.
                            CashD = CashD + CDbl(rs.Fields("Inbet").Value)
                        Case 25200    'Reduction
                            If (UpgradeSupport.OpusLang = lan.Lan_Svensk) Then
                                Dim intID As Integer = CInt(rs.Fields("JournalID").Value)
                                If Not ExcludeHonID.Contains(intID) Then
                                    CashX = CashX + CDbl(rs.Fields("OrgHon").Value)
                                    ExcludeHonID.Add(intID)
                                End If
                            Else
                                CashX = CashX + CDbl(rs.Fields("Inbet").Value)
                            End If
                        Case 2700    'Kassering av betalningsmedel.
                            CashS = CashS + CDbl(rs.Fields("Inbet").Value)
                    End Select

                    If (UpgradeSupport.OpusLang = lan.Lan_Svensk And objNet.Utg1 = 2) Then 'Netto ut
                        GetPayedGroups(rs, InnBet, HentenValue, CashBusinessF, CashBusinessD, CashBusinessG, CashBusinessOther,
                                       CareBusinessF, CareBusinessD, CareBusinessG, CareBusinessOther)
                    End If

                    rs.MoveNext()
                    If rs.EOF Then
                        Exit Do
                    End If
                Loop
            End If
            IDx = IDx + 1
            arrGrid.AppendRows()

            If (Me.chkVisDag.CheckState = CheckState.Checked) Then
                ' Store the finished group's key before reading the next one. At this point rs
                ' already sits on the first row of the next group, or at EOF.
                arrGrid.Item(IDx, CInt(opCols.colDate)) = LastDate
                If Not rs.EOF Then
                    LastDate = CDate(rs.Fields("dtmDate").Value)
                End If
            Else
                arrGrid.Item(IDx, CInt(opCols.colID)) = LastPat
                arrGrid.Item(IDx, CInt(opCols.colDate)) = LastPatName
                arrGrid.Item(IDx, CInt(opCols.colPatNo)) = CDbl(LastPatNo)
                If Not rs.EOF Then
                    LastPat = CLng(rs.Fields("ActorID").Value)
                    LastPatName = BusinessLogic.Helpers.AddressProtection.GetPatientName(CStr(IkkeNull(rs.Fields("DisplayedName").Value)), CByte(IkkeNullTall(rs.Fields("AddressProtection").Value)))
                    LastPatNo = CStr(IkkeNull(rs.Fields("CustomerNo").Value))
                End If
            End If
            arrGrid.Item(IDx, CInt(opCols.colBank)) = CashH2
            arrGrid.Item(IDx, CInt(opCols.colCard)) = CashK1
            arrGrid.Item(IDx, CInt(opCols.colCCard)) = CashP
            arrGrid.Item(IDx, CInt(opCols.colCash)) = CashH1
            arrGrid.Item(IDx, CInt(opCols.colLoss)) = CashI
            arrGrid.Item(IDx, CInt(opCols.colPost)) = CashU1
            arrGrid.Item(IDx, CInt(opCols.colInsurance)) = CashPayments
            arrGrid.Item(IDx, CInt(opCols.colFinancial)) = CashS
            arrGrid.Item(IDx, CInt(opCols.colTechnical)) = CashTechnical
            arrGrid.Item(IDx, CInt(opCols.colHygiene)) = CashD
            arrGrid.Item(IDx, CInt(opCols.colSale)) = CashX
            arrGrid.Item(IDx, CInt(opCols.colMVA1)) = CashO
            arrGrid.Item(IDx, CInt(opCols.colMVA2)) = CashL
            arrGrid.Item(IDx, CInt(opCols.colIndividualAdm)) = CashT
            arrGrid.Item(IDx, CInt(opCols.colPayed)) = TotalCredits
            arrGrid.Item(IDx, CInt(opCols.colPayedGroupF)) = CashBusinessF
            arrGrid.Item(IDx, CInt(opCols.colPayedGroupD)) = CashBusinessD
            arrGrid.Item(IDx, CInt(opCols.colPayedGroupG)) = CashBusinessG
            arrGrid.Item(IDx, CInt(opCols.colPayedGroupOther)) = CashBusinessOther
            arrGrid.Item(IDx, CInt(opCols.colTechnicalGroupF)) = CareBusinessF
            arrGrid.Item(IDx, CInt(opCols.colTechnicalGroupD)) = CareBusinessD
            arrGrid.Item(IDx, CInt(opCols.colTechnicalGroupG)) = CareBusinessG
            arrGrid.Item(IDx, CInt(opCols.colTechnicalGroupOther)) = CareBusinessOther
            arrGrid.Item(IDx, CInt(opCols.colReduction)) = CashF1

            ' Every accumulator written to the grid must be reset here. One that is left out would
            ' carry its sum into the next row.
            CashH1 = 0
            CashK1 = 0
            CashH2 = 0
            CashI = 0
            CashU1 = 0
            CashPayments = 0
            CashS = 0
            CashO = 0
            CashL = 0
            CashTechnical = 0
            CashD = 0
            CashX = 0
            TotalCredits = 0
            CashBusinessF = 0
            CashBusinessD = 0
            CashBusinessG = 0
            CashBusinessOther = 0
            CareBusinessF = 0
            CareBusinessD = 0
            CareBusinessG = 0
            CareBusinessOther = 0
            CashT = 0
            CashP = 0
            CashF1 = 0
        Loop

        rs.Close()
        rs = Nothing

        Me.TDBGrid.DataSource = arrGrid.DataTable

        Dim i As Integer
        Dim j As Integer
        Dim Sum As Double
        ' Footers are first set to 0 so a column with no rows still shows a total. Each is then
        ' the sum of all rows, skipping Nothing cells.
        For i = 3 To 26
            Me.TDBGrid.Columns.Item(i).FooterText = VB6.Format(0, "standard")
        Next i

        For i = 3 To 26
            Sum = 0
            For j = 0 To arrGrid.Count - 1
                If Not IsNothing(arrGrid.Item(j, i)) Then
                    Sum = Sum + arrGrid.Item(j, i)
                End If
            Next j
            Me.TDBGrid.Columns.Item(i).FooterText = VB6.Format(Sum, "standard")
        Next i
        ' Widths are reset after every selection, which also undoes widths changed by cmdPrint.
        With Me.TDBGrid
            .Splits(0).DisplayColumns(0).Width = 70
            .Splits(0).DisplayColumns(1).Width = 50
            If Me.chkVisDag.CheckState = CheckState.Checked Then
                .Splits(0).DisplayColumns(2).Width = 70
                .Columns.Item(2).NumberFormat = "Short Date"
            Else
                .Splits(0).DisplayColumns(2).Width = 180
                .Columns.Item(2).NumberFormat = String.Empty
            End If
            .Splits(0).DisplayColumns(3).Width = 70
            .Splits(0).DisplayColumns(4).Width = 70
            .Splits(0).DisplayColumns(5).Width = 70
            .Splits(0).DisplayColumns(6).Width = 70
            .Splits(0).DisplayColumns(7).Width = 70
            .Splits(0).DisplayColumns(8).Width = 70
            .Splits(0).DisplayColumns(9).Width = 70
            .Splits(0).DisplayColumns(10).Width = 70
            .Splits(0).DisplayColumns(11).Width = 70
            .Splits(0).DisplayColumns(12).Width = 70
            .Splits(0).DisplayColumns(13).Width = 70
            .Splits(0).DisplayColumns(14).Width = 70
            .Splits(0).DisplayColumns(15).Width = 70
            .Splits(0).DisplayColumns(16).Width = 70
            .Splits(0).DisplayColumns(17).Width = 70
            .Splits(0).DisplayColumns(18).Width = 70
            .Splits(0).DisplayColumns(19).Width = 70
            .Splits(0).DisplayColumns(20).Width = 70
            .Splits(0).DisplayColumns(21).Width = 70
            .Splits(0).DisplayColumns(22).Width = 70
            .Splits(0).DisplayColumns(23).Width = 70
            .Splits(0).DisplayColumns(24).Width = 70
            .Splits(0).DisplayColumns(25).Width = 70
            .Splits(0).DisplayColumns(26).Width = 70
        End With

        Exit Sub
L0:
        VisErr("frmPaymentView, HentData") : Err.Clear()

    End Sub
    ' From frmPaymentView.vb: GetCheckedSettings waits: AccountFrmSettings is not a member of SettingGroup.
    ''' <summary>
    ''' Reads the saved flags and applies them. This must run before HentData, which reads the
    ''' checkboxes.
    ''' </summary>
    Private Sub GetCheckedSettings()
        Dim objSetting As New Opus.Global.OpusSetting(False)
        Dim cSetting As Opus.General.GroupSetting = objSetting.GetSettingGroup(Opus.Main.SettingGroup.AccountFrmSettings)
        _frmSetting = cSetting.Item(OtherSettings.Value53).ValueToString
        SetChecked()
    End Sub
    ' From frmPaymentView.vb: frmPaymentView_Load waits: HentData is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' With On Error Resume Next, each setup step below still runs if an earlier one fails. A
    ''' failed step leaves its controls at designer defaults and shows no message.
    ''' </summary>
    Private Sub frmPaymentView_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            If Me.IsMdiChild Then
                Me.Left = 0
                Me.Top = 0
                Me.Width = Me.MdiParent.ClientSize.Width - 5
                Me.Height = Me.MdiParent.ClientSize.Height - 101
            End If
        End If
        Translate()
        SetPermissions()
        FormatMSDate(Me.cboDato0)
        FormatMSDate(Me.cboDato1)
        ' This must come before HentData, which fills arrGrid and sets captions by column index.
        IniTruDBGrid()
        GetCheckedSettings()

        ' Swedish and Danish installations never load data on opening; the user presses Select.
        ' Elsewhere data loads only under the same permission rule SetPermissions uses for
        ' cmdSelect, and HentData still asks for the password.
        If Not (UpgradeSupport.OpusLang = lan.Lan_Svensk Or UpgradeSupport.OpusLang = lan.Lan_Dansk) Then
            Dim HasFirmaAccess As Boolean = OPUSPermission.IsActiveBusinessConnectedToActiveUser
            Dim HasNotEgetAccess As Boolean = Me.PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.Regnskap, Permission.Endre)
            Dim HasAdminAccess As Boolean = Me.PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.Regnskap, Permission.Admin)
            If (HasNotEgetAccess And HasFirmaAccess) Or HasAdminAccess Then
                HentData()
            End If

        End If
    End Sub
    ' From frmPaymentView.vb: cmdSelect_Click waits: HentData is not declared. It may be inaccessible due to its protection level.
    Private Sub cmdSelect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelect.Click
        HentData()
    End Sub
End Class
