Imports OPUS.Data.Main
Imports OPUS.Global
Imports OPUS.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
''' <summary>
''' Payment report with one grid row per patient or per day, one column per payment kind, and footer
''' totals. Rows come from a single SQL query read in order, and the column indexes are fixed by
''' opCols.
''' </summary>
Friend Class frmPaymentView
    Inherits OPUS.UI.General.frmBase

    Private arrGrid As OPUS.Rome.Service.OPUSXarrayDB = New OPUS.Rome.Service.OPUSXarrayDB()
    ''' <summary>
    ''' Filled by HentData and used only by cmdPrint, to check that the selection returned rows.
    ''' </summary>
    Dim tempDS As New DataSet

    ''' <summary>
    ''' Highest column index. The loops use the literal 26, which must stay equal to it.
    ''' </summary>
    Const maxCol As Short = 26
    Private Enum opCols
        colID = 0
        colPatNo = 1
        colDate = 2
        colCash = 3
        colCard = 4
        colCCard = 5
        colBank = 6
        colPost = 7
        colPayed = 8
        colPayedGroupF = 9
        colPayedGroupD = 10
        colPayedGroupG = 11
        colPayedGroupOther = 12
        colTechnicalGroupF = 13
        colTechnicalGroupD = 14
        colTechnicalGroupG = 15
        colTechnicalGroupOther = 16
        colLoss = 17
        colFinancial = 18
        colTechnical = 19
        colHygiene = 20
        colSale = 21
        colReduction = 22
        colMVA1 = 23
        colMVA2 = 24
        colInsurance = 25
        colIndividualAdm = 26
    End Enum

    Public IsStartedFromElderix As Boolean
    Private _frmSetting As String
    Private TechnicalAmountIDs As System.Collections.ArrayList

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Permissions are checked again whenever the active employee changes while the form is
        ' open.
        AddHandler OpusGlobal.Instance.ActiveEmployeeChanged, AddressOf ActiveEmployeeChanged
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub



    ''' <summary>
    ''' _frmSetting holds one character per checkbox, with '1' meaning checked: position 0 is
    ''' chkEjRefDato, 1 chkVisNavn, 2 chkVisDag. Example: "101" checks the first and third. A string
    ''' shorter than three characters throws from Chars.
    ''' </summary>
    Private Sub SetChecked()
        chkEjRefDato.Checked = (CStr(_frmSetting.Chars(0)) = "1")
        chkVisNavn.Checked = (CStr(_frmSetting.Chars(1)) = "1")
        chkVisDag.Checked = (CStr(_frmSetting.Chars(2)) = "1")
    End Sub

    ''' <summary>
    ''' Columns are appended in opCols order. The enum values are the column indexes used throughout
    ''' this form, so a column may only be added or moved together with the enum and every
    ''' hard-coded index (0 To 26, 3 To 26).
    ''' </summary>
    Private Sub IniTruDBGrid()

        On Error GoTo L0
        arrGrid.AppendColumn("PID", Type.GetType("System.Int32"), 0)
        arrGrid.AppendColumn(LoadResString(3378), Type.GetType("System.Int32"), 50)
        arrGrid.AppendColumn(LoadResString(3316), Type.GetType("System.String"), 180)
        arrGrid.AppendColumn(LoadResString(3318), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(8209), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(8208), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3321), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3322), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3393) + vbNewLine + LoadResString(3391), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3387) + vbNewLine + LoadResString(3388) + vbNewLine + " V", Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3387) + vbNewLine + LoadResString(3388) + vbNewLine + " D1", Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3387) + vbNewLine + LoadResString(3388) + vbNewLine + " D2/D3", Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3387) + vbNewLine + LoadResString(3388) + vbNewLine + " ABCEFGT", Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3389) + vbNewLine + LoadResString(3388) + vbNewLine + " V", Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3389) + vbNewLine + LoadResString(3388) + vbNewLine + " D1", Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3389) + vbNewLine + LoadResString(3388) + vbNewLine + " D2/D3", Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3389) + vbNewLine + LoadResString(3388) + vbNewLine + " ABCEFGT", Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3324), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3323), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3325), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(9063), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3326), Type.GetType("System.Decimal"), 100)

        ' Column 22 has a different caption in Danish, but its position must stay the same.
        If (UpgradeSupport.OpusLang = lan.Lan_Dansk) Then
            arrGrid.AppendColumn(LoadResString(3327), Type.GetType("System.Decimal"), 100)
        Else
            arrGrid.AppendColumn(LoadResString(3394) + vbNewLine + LoadResString(3383), Type.GetType("System.Decimal"), 100)
        End If

        arrGrid.AppendColumn(LoadResString(3334), Type.GetType("System.Decimal"), 100)
        arrGrid.AppendColumn(LoadResString(3335), Type.GetType("System.Decimal"), 100)
        If (UpgradeSupport.OpusLang = lan.Lan_Svensk Or UpgradeSupport.OpusLang = lan.Lan_Dansk) Then
            arrGrid.AppendColumn(LoadResString(3329), Type.GetType("System.Decimal"), 100)
        ElseIf (UpgradeSupport.OpusLang = lan.Lan_Norsk) Then
            arrGrid.AppendColumn(LoadResString(3329), Type.GetType("System.Decimal"), 100)
        ElseIf (UpgradeSupport.OpusLang = lan.Lan_Engelsk) Then
            arrGrid.AppendColumn(LoadResString(7003), Type.GetType("System.Decimal"), 100)
        Else
            arrGrid.AppendColumn(LoadResString(4138), Type.GetType("System.Decimal"), 100)
        End If

        arrGrid.AppendColumn(LoadResString(3342), Type.GetType("System.Decimal"), 100)

        With Me.TDBGrid

            .DataSource = arrGrid.DataTable
            .Splits.Item(0).ColumnCaptionHeight = 40

            Dim i As Integer
            For i = 0 To 26
                .Splits(0).DisplayColumns(i).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            Next i

            ' Column 0 holds the patient ActorID used by double-click and stays hidden.
            .Splits(0).DisplayColumns(0).Visible = False

            ' Columns 8 to 16, 22 and 26 are hidden by default. The language block below shows
            ' some of them again.
            .Splits(0).DisplayColumns(8).Visible = False
            .Splits(0).DisplayColumns(10).Visible = False
            .Splits(0).DisplayColumns(9).Visible = False
            .Splits(0).DisplayColumns(11).Visible = False
            .Splits(0).DisplayColumns(12).Visible = False
            .Splits(0).DisplayColumns(22).Visible = False
            .Splits(0).DisplayColumns(14).Visible = False
            .Splits(0).DisplayColumns(13).Visible = False
            .Splits(0).DisplayColumns(15).Visible = False
            .Splits(0).DisplayColumns(16).Visible = False
            .Splits(0).DisplayColumns(26).Visible = False ' Skjul Individuell Adm kolonnen default

            If (UpgradeSupport.OpusLang = lan.Lan_Svensk) Then
                .Splits(0).DisplayColumns(23).Visible = True
                .Splits(0).DisplayColumns(24).Visible = True
                .Splits(0).DisplayColumns(5).Visible = False
                ' The age-group columns appear only in Swedish net-out mode, the same condition
                ' under which HentData fills them.
                If (objNet.Utg1 = 2) Then 'Netto ut
                    .Splits(0).DisplayColumns(8).Visible = True
                    .Splits(0).DisplayColumns(10).Visible = True
                    .Splits(0).DisplayColumns(9).Visible = True
                    .Splits(0).DisplayColumns(11).Visible = True
                    .Splits(0).DisplayColumns(12).Visible = True
                    .Splits(0).DisplayColumns(22).Visible = True
                    .Splits(0).DisplayColumns(14).Visible = True
                    .Splits(0).DisplayColumns(13).Visible = True
                    .Splits(0).DisplayColumns(15).Visible = True
                    .Splits(0).DisplayColumns(16).Visible = True
                End If
            ElseIf (UpgradeSupport.OpusLang = lan.Lan_Norsk) Then
                .Splits(0).DisplayColumns(23).Visible = True
                .Splits(0).DisplayColumns(24).Visible = True
                .Splits(0).DisplayColumns(5).Visible = True
            ElseIf (UpgradeSupport.OpusLang = lan.Lan_Engelsk) Then
                .Splits(0).DisplayColumns(26).Visible = True
            ElseIf (UpgradeSupport.OpusLang = lan.Lan_Dansk) Then
                .Splits(0).DisplayColumns(22).Visible = True
                .Splits(0).DisplayColumns(23).Visible = False
                .Splits(0).DisplayColumns(24).Visible = False
            End If

            .Splits(0).DisplayColumns(1).Width = 70
            .Splits(0).DisplayColumns(8).Width = 70
            .Splits(0).DisplayColumns(10).Width = 70
            .Splits(0).DisplayColumns(9).Width = 70
            .Splits(0).DisplayColumns(11).Width = 70
            .Splits(0).DisplayColumns(12).Width = 70
            .Splits(0).DisplayColumns(22).Width = 70
            .Splits(0).DisplayColumns(14).Width = 70
            .Splits(0).DisplayColumns(13).Width = 70
            .Splits(0).DisplayColumns(15).Width = 70
            .Splits(0).DisplayColumns(16).Width = 70
            .Splits(0).DisplayColumns(0).Width = 70
            .Splits(0).DisplayColumns(26).Width = 70
            .Splits(0).DisplayColumns(23).Width = 70
            .Splits(0).DisplayColumns(24).Width = 70

            For i = 0 To 26
                .Splits(0).DisplayColumns(i).AllowSizing = False
                ' Multi-line group captions are shown only in Swedish net-out mode, so headers are
                ' centred vertically only then.
                If (UpgradeSupport.OpusLang = lan.Lan_Svensk And objNet.Utg1 = 2) Then 'Netto ut
                    .Splits(0).DisplayColumns(i).HeadingStyle.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Center
                End If
            Next i

            .AllowColMove = False
            .AllowColSelect = False
            .AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
            .AlternatingRows = True
            .ColumnFooters = True
            .FooterStyle.BackColor = System.Drawing.Color.Yellow
            .Columns(1).FooterText = LoadResString(3341)

        End With

        Dim x As Integer
        For x = 3 To 26
            ' Amount columns only; columns 0 to 2 hold the ID, patient number, and name or date.
            Me.TDBGrid.Columns(x).NumberFormat = "## ### ##0.00"
        Next x

        Exit Sub
L0:
        VisErr("frmPaymentView, IniTruDBGrid") : Err.Clear()
    End Sub

    Private Sub ResizeColumns(ByRef bPrint As Boolean)

    End Sub

    ''' <summary>
    ''' Returns Amount at most once per JournalID per selection. It counts only for the payment
    ''' whose ID the TOP 1 query returns for that journal, and the journal is then remembered. Any
    ''' other payment of the same journal returns 0. Example: two payment rows of one journal, each
    ''' with TechnicanAmount 400, add 400 in total, not 800.
    ''' </summary>
    Private Function GetTechnicalAmount(ByVal JournalID As Integer, ByVal BetID As Integer, ByVal Amount As Double) As Double

        'If this list contains JournalID skip processing...
        If TechnicalAmountIDs.Contains(JournalID) Then
            Return 0
        End If

        If BusinessLogic.DA.DatabaseFactory.ExecuteScalar("SELECT TOP 1 Payment_ID FROM Payments WHERE Journal_ID =" & JournalID.ToString, Nothing, Nothing) = BetID Then
            TechnicalAmountIDs.Add(JournalID)
            Return Amount
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Adds one row's paid and technical amounts to the age-group totals. The group comes from the
    ''' stored HealthGroup when there is one, otherwise from age. A row with no group, no birth date
    ''' and a negative customer number adds nothing. Any other row without a birth date goes to
    ''' Other.
    ''' </summary>
    Private Sub GetPayedGroups(ByRef rs As ADODB.Recordset, ByVal dblPayed As Double, ByVal dblTechnical As Double,
                               ByRef dblPayedGroupF As Double, ByRef dblPayedGroupD As Double,
                               ByRef dblPayedGroupG As Double, ByRef dblPayedGroupOther As Double,
                               ByRef dblTechnicalGroupF As Double, ByRef dblTechnicalGroupD As Double,
                               ByRef dblTechnicalGroupG As Double, ByRef dblTechnicalGroupOther As Double)

        Dim strHealthGroup As String = ""
        Dim strActorHealtGroup As String = CStr(IkkeNull(rs.Fields("HealthGroup").Value))
        Dim objBirthdate = rs.Fields("Birthdate").Value
        Dim objRefDate = rs.Fields("RefDato").Value
        Dim dtmDate As Date = CDate(rs.Fields("dtmDate").Value)
        Dim lngCustomerNo As Long = CLng(IkkeNullTall(rs.Fields("CustomerNo").Value))
        Dim dtmRecordBehDato As Date = CDate(rs.Fields("RecordBehDato").Value)

        'If we have a special health group then use it 
        If Not strActorHealtGroup = "" Then
            If Strings.Left(strActorHealtGroup, 1) = "G" Then
                strActorHealtGroup = ""
            Else
                strHealthGroup = Strings.Left(strActorHealtGroup, 1)
            End If
        ElseIf Not IsDBNull(objBirthdate) Then 'else define it
            Dim intBirthYear As Integer = CType(objBirthdate, Date).Year
            Dim intDateYear As Integer
            If Not IsDBNull(objRefDate) Then
                intDateYear = CType(objRefDate, Date).Year
            Else
                intDateYear = dtmDate.Year
            End If
            ' Age is treatment year minus birth year, ignoring month and day. Someone born in the
            ' last days of one year and treated early the next year counts as age 1.
            Dim intAge As Integer = dtmRecordBehDato.Year - intBirthYear
            ' A1 and A2 have no column of their own. They fall into Case Else and are added to the
            ' Other totals.
            If intAge <= 2 Then
                strHealthGroup = "A1"
            ElseIf intAge <= 18 Then
                strHealthGroup = "A2"
            ElseIf intAge <= 20 Then
                strHealthGroup = "D"
            ElseIf intAge <= GetMaxAgeD3(dtmRecordBehDato) Then
                strHealthGroup = "G"
            Else
                strHealthGroup = "V"
            End If
        ElseIf lngCustomerNo < 0 Then
            Exit Sub 'Do nothing
        End If
        ' D and G take a quarter of the technical amount; V and Other take all of it. Example: a
        ' technical amount of 800 adds 200 to D. In Swedish mode a technical-fee row (27500/29397)
        ' uses OrgHon instead, so OrgHon 1000 adds 250.
        Select Case strHealthGroup
            Case "D"
                dblPayedGroupD = dblPayedGroupD + dblPayed
                If (UpgradeSupport.OpusLang = lan.Lan_Svensk) Then
                    Select Case CInt(rs.Fields("JKode").Value)
                        Case 27500, 29397
                            dblTechnicalGroupD = dblTechnicalGroupD + CDbl(rs.Fields("OrgHon").Value) * 0.25
                        Case Else
                            dblTechnicalGroupD = dblTechnicalGroupD + (dblTechnical * 0.25)
                    End Select
                Else
                    dblTechnicalGroupD = dblTechnicalGroupD + (dblTechnical * 0.25)
                End If
            Case "G"
                dblPayedGroupG = dblPayedGroupG + dblPayed
                If (UpgradeSupport.OpusLang = lan.Lan_Svensk) Then
                    Select Case CInt(rs.Fields("JKode").Value)
                        Case 27500, 29397
                            dblTechnicalGroupG = dblTechnicalGroupG + CDbl(rs.Fields("OrgHon").Value) * 0.25
                        Case Else
                            dblTechnicalGroupG = dblTechnicalGroupG + (dblTechnical * 0.25)
                    End Select
                Else
                    dblTechnicalGroupG = dblTechnicalGroupG + (dblTechnical * 0.25)
                End If
            Case "V"
                dblPayedGroupF = dblPayedGroupF + dblPayed
                dblTechnicalGroupF = dblTechnicalGroupF + dblTechnical
            Case Else 'Uberörd patient
                dblPayedGroupOther = dblPayedGroupOther + dblPayed
                dblTechnicalGroupOther = dblTechnicalGroupOther + dblTechnical
        End Select

    End Sub

    Public Overrides Sub Translate()
        Me.Text = LoadResString(2588)
        Me.cmdSelect.Text = LoadResString(5)
        Me.cmdClose.Text = LoadResString(4)
        Me.chkTOM.Text = LoadResString(3365)
        Me.lbl1.Text = LoadResString(9) & ":"
        Me.chkEjRefDato.Text = LoadResString(3362)
        Me.chkVisDag.Text = LoadResString(3366)
        Me.chkVisNavn.Text = LoadResString(3367)
        Me.KlinikkOpt.Text = LoadResString(3368)
        Me.FellesOpt.Text = LoadResString(3369)
        Me.EgetOpt.Text = LoadResString(3370)
    End Sub

    Private Sub cmdExcel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcel.Click
        TDBExportExcel(Me.TDBGrid)
    End Sub


    Private Sub ResiseGrid()
        With TDBGrid

            .Splits(0).DisplayColumns(0).Width = 70
            .Splits(0).DisplayColumns(1).Width = 50
            .Splits(0).DisplayColumns(2).Width = 180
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
            .Splits(0).DisplayColumns(21).Width = 70
            .Splits(0).DisplayColumns(22).Width = 70
            .Splits(0).DisplayColumns(23).Width = 70
            .Splits(0).DisplayColumns(24).Width = 70
            .Splits(0).DisplayColumns(25).Width = 70
            .Splits(0).DisplayColumns(26).Width = 70

        End With

    End Sub

    ''' <summary>
    ''' Choosing an end date switches to range mode.
    ''' </summary>
    Private Sub cboDato1_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDato1.ValueChanged
        Me.chkTOM.CheckState = CheckState.Checked
    End Sub

    Private Sub TDBGrid_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TDBGrid.Resize
        Dim bPrint As Boolean
        bPrint = False
        ResizeColumns(bPrint)
    End Sub

    ''' <summary>
    ''' Day sums have no patient, so the name option is cleared and locked while they are on.
    ''' </summary>
    Private Sub chkVisDag_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkVisDag.Click
        If Me.chkVisDag.CheckState = CheckState.Checked Then
            Me.chkVisNavn.CheckState = CheckState.Unchecked
            Me.chkVisNavn.Enabled = False
        Else
            Me.chkVisNavn.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Only patient rows carry an ActorID in column 0. Rows with 0 and day rows open nothing, and
    ''' errors are ignored.
    ''' </summary>
    Private Sub TDBGrid_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TDBGrid.DoubleClick
        On Error Resume Next
        If Me.chkVisDag.CheckState = CheckState.Unchecked Then
            If Me.TDBGrid.Item(Me.TDBGrid.Row, CInt(opCols.colID)) <> 0 Then
                PasVelg(CInt(Me.TDBGrid.Item(Me.TDBGrid.Row, CInt(opCols.colID))), False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Select is allowed with change rights on Regnskap for a business connected to the user, or
    ''' with admin rights.
    ''' </summary>
    Private Sub SetPermissions()
        'Can we select?
        Dim HasFirmaAccess As Boolean = OPUSPermission.IsActiveBusinessConnectedToActiveUser
        Dim HasNotEgetAccess As Boolean = Me.PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.Regnskap, Permission.Endre)
        Dim HasAdminAccess As Boolean = Me.PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.Regnskap, Permission.Admin)
        If (HasNotEgetAccess And HasFirmaAccess) Or HasAdminAccess Then
            Me.cmdSelect.Enabled = True
            cmdSelect.Locked = False
        Else
            Me.cmdSelect.Enabled = False
            cmdSelect.Locked = True
        End If
        'Can we Edit User Settings?
        Me.PermissionProvider.SetEntity(cmdSettings, CType(Entity.Bruker, Int64))
        Me.PermissionProvider.SetPermission(Me.cmdSettings, CType(Permission.EndreBrukerinstillinger, Int64))
        Me.PermissionProvider.SetState(Me.cmdSettings, True)
    End Sub
    Private Sub ActiveEmployeeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        SetPermissions()
    End Sub

    ''' <summary>
    ''' The query and its Swedish union part must return the same columns in the same order. The
    ''' result must be sorted by the key HentData groups on: dtmDate in day mode, and DisplayedName
    ''' then ActorID per patient, so two patients with the same name still form separate, contiguous
    ''' groups. UNION also drops rows that are exact duplicates.
    ''' </summary>
    Private Function GetSqlStringNotFinland(ByVal strSelectDate As String, ByVal strDate As String, ByVal strSelectDateHonRed As String, ByVal strDateHonRed As String, ByVal strProvider As String) As String

        ' The day query has no ActorID or name columns. HentData reads those only when chkVisDag
        ' is unchecked, so both places must see the same checkbox state.
        If chkVisDag.CheckState = CheckState.Checked Then
            GetSqlStringNotFinland = "Select JKODE = CASE J1.KODE WHEN 2500 THEN 2500 WHEN 3200 THEN 2500 WHEN 3000 THEN 3000 WHEN 7500 THEN 7500 WHEN 7501 THEN 7501 WHEN 24300 THEN 24300 WHEN 25200 THEN 25200 WHEN 27500 THEN 27500 WHEN 29397 THEN 29397 ELSE 0 END," & _
            strSelectDate & _
            " As dtmDate, CustomerNO, P.BirthDate, HealthGroup,J3.RefDato, J2.Kode,J2.CodeY,J2.CodeX,Payments.Type,sum(Payments.Hon) as Inbet, sum(J1.TechnicanAmount) as TechnicanAmount," & _
            " J1.Hon as OrgHon, J1.OrgKode, J1.Kode as RecordKode, ISNULL(J1.BehDato, J1.Dato) AS RecordBehDato, J1.ID AS JournalID, J2.ID AS BetID, M.ActorType " & _
            "from (((Journal J1 inner join Payments on J1.ID = Journal_ID) inner join Journal J2 on Payment_ID = J2.ID ) inner join Journal J3 on Trigger_ID = J3.ID) " & _
            "INNER JOIN Patient P ON J1.PID = P.ActorID " & _
            "INNER JOIN MainActor M ON J2.PID = M.ActorID " & _
            "Where " & strDate & strProvider & _
            "Group by CASE J1.KODE WHEN 2500 THEN 2500 WHEN 3200 THEN 2500 WHEN 3000 THEN 3000 WHEN 7500 THEN 7500 WHEN 7501 THEN 7501 WHEN 24300 THEN 24300 WHEN 25200 THEN 25200 WHEN 27500 THEN 27500 WHEN 29397 THEN 29397 ELSE 0 END, Payments.Type, CustomerNo, P.BirthDate, HealthGroup, J3.RefDato, J2.Kode, J2.CodeY, J2.CodeX, J1.TechnicanAmount, J1.Hon, J1.Kode, J1.OrgKode, J1.Dato, J1.BehDato, J1.ID, J2.ID, M.ActorType," & strSelectDate

            ' The Swedish union rows are journals with code 3000/3001, dated by
            ' GetRefDateForHonRed. They have Type 0, BetID equal to JournalID, and Inbet equal to
            ' the sum of J1.Hon.
            If UpgradeSupport.OpusLang = lan.Lan_Svensk Then
                GetSqlStringNotFinland = GetSqlStringNotFinland +
                    " union Select JKODE = CASE J1.KODE WHEN 3000 THEN 3000 WHEN 3001 THEN 3001 ELSE 0 END, " & _
                          strSelectDateHonRed & " As dtmDate, CustomerNo, P.BirthDate, HealthGroup, " &
                          "dbo.GetRefDateForHonRed(J1.ID) As RefDato, J1.Kode, J1.CodeY, J1.CodeX, 0 As [Type], sum(J1.Hon) As Inbet, sum(J1.TechnicanAmount) as TechnicanAmount, J1.Hon as OrgHon, J1.OrgKode, J1.Kode as RecordKode, ISNULL(J1.BehDato, J1.Dato) AS RecordBehDato, J1.ID AS JournalID, J1.ID AS BetID, M.ActorType from Journal J1 inner join Patient P ON J1.PID = P.ActorID INNER JOIN MainActor M ON J1.PID = M.ActorID"
                GetSqlStringNotFinland = GetSqlStringNotFinland + _
                   " WHERE J1.KODE IN (3000, 3001) AND (dbo.GetRefDateForHonRed(J1.ID) is not null) and " & strDateHonRed & strProvider & _
                  "GROUP BY CASE J1.KODE WHEN 3000 THEN 3000 WHEN 3001 THEN 3001 ELSE 0 END, CustomerNo, P.BirthDate, HealthGroup, J1.RefDato, J1.Kode, J1.OrgKode," & _
                  " J1.Dato, J1.BehDato, J1.CodeY, J1.CodeX, J1.TechnicanAmount, J1.Hon, J1.ID, M.ActorType, " & strSelectDateHonRed
            End If
            
            ' ORDER BY applies to the whole union.
            GetSqlStringNotFinland += "Order by dtmDate"
        Else

            GetSqlStringNotFinland = "Select JKODE = CASE J1.KODE WHEN 2500 THEN 2500 WHEN 3200 THEN 2500 WHEN 3000 THEN 3000 WHEN 7500 THEN 7500 WHEN 7501 THEN 7501 WHEN 24300 THEN 24300 WHEN 25200 THEN 25200 WHEN 27500 THEN 27500 WHEN 29397 THEN 29397 ELSE 0 END," & _
            strSelectDate & _
            " As dtmDate,P.ActorID, P.DisplayedName, P.AddressProtection, CustomerNo, P.BirthDate, HealthGroup,J3.RefDato, J2.Kode,J2.CodeY,J2.CodeX,Payments.Type," & _
            "sum(Payments.Hon) as Inbet, sum(J1.TechnicanAmount) as TechnicanAmount, J1.Hon as OrgHon, J1.OrgKode, J1.Kode as RecordKode, " & _
            "ISNULL(J1.BehDato, J1.Dato) AS RecordBehDato, J1.ID AS JournalID, J2.ID AS BetID, M.ActorType " & _
            "from (((Journal J1 inner join Payments on J1.ID = Journal_ID) inner join Journal J2 on Payment_ID = J2.ID) inner join Journal J3 on Trigger_ID = J3.ID) " & _
            "Inner join Patient P ON J1.PID = P.ActorID " & _
            "INNER JOIN MainActor M ON J2.PID = M.ActorID " & _
            "Where " & strDate & strProvider & _
            "Group by CASE J1.KODE WHEN 2500 THEN 2500 WHEN 3200 THEN 2500 WHEN 3000 THEN 3000 WHEN 7500 THEN 7500 WHEN 7501 THEN 7501 WHEN 24300 THEN 24300 WHEN 25200 THEN 25200 WHEN 27500 THEN 27500 WHEN 29397 THEN 29397 ELSE 0 END," & _
            "Payments.Type,J3.dato, J3.RefDato, j2.Kode,J2.CodeY,J2.CodeX, J1.TechnicanAmount, J1.Hon, J1.Kode, J1.OrgKode, J1.BehDato, J1.Dato, P.ActorID, P.DisplayedName, " & _
            "P.AddressProtection, CustomerNo, P.BirthDate, HealthGroup, J1.ID, J2.ID, M.ActorType "
            If UpgradeSupport.OpusLang = lan.Lan_Svensk Then
                GetSqlStringNotFinland = GetSqlStringNotFinland + _
                    " union Select JKODE = CASE J1.KODE WHEN 3000 THEN 3000 WHEN 3001 THEN 3001 ELSE 0 END, " & _
                        strSelectDateHonRed & " As dtmDate, P.ActorID, P.DisplayedName, P.AddressProtection, CustomerNo, " &
                    "P.BirthDate, HealthGroup, dbo.GetRefDateForHonRed(J1.ID) As RefDato, J1.Kode, J1.CodeY, J1.CodeX, 0 As [Type], sum(J1.Hon) as Inbet, sum(J1.TechnicanAmount) as TechnicanAmount, J1.Hon as OrgHon, J1.OrgKode, J1.Kode as RecordKode, ISNULL(J1.BehDato, J1.Dato) AS RecordBehDato, J1.ID AS JournalID, J1.ID AS BetID, M.ActorType from Journal J1 inner join Patient P ON J1.PID = P.ActorID INNER JOIN MainActor M ON J1.PID = M.ActorID"
                GetSqlStringNotFinland = GetSqlStringNotFinland + _
                   " WHERE J1.KODE IN (3000, 3001) AND (dbo.GetRefDateForHonRed(J1.ID) is not null) and " & strDateHonRed & strProvider & _
                  "GROUP BY CASE J1.KODE WHEN 3000 THEN 3000 WHEN 3001 THEN 3001 ELSE 0 END, J1.Dato, J1.BehDato, J1.RefDato, J1.Kode, J1.OrgKode, " & _
                  "J1.CodeY, J1.CodeX, J1.TechnicanAmount, J1.Hon, P.ActorID, P.DisplayedName, P.AddressProtection, CustomerNo, P.BirthDate, " & _
                  "HealthGroup, J1.ID, M.ActorType "
            End If

            GetSqlStringNotFinland += "Order by P.DisplayedName,P.ActorID"
        End If

    End Function
    Private Sub frmPaymentView_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Opus.Global.OpusGlobal.Instance.ElderixMinimizeOpusToTaskBar(IsStartedFromElderix)
    End Sub

    ''' <summary>
    ''' The caption of column 5 depends on the year of the last selected day: the end date when a
    ''' range is used, otherwise the single date. It is set before each Norwegian selection so the
    ''' caption follows the chosen period.
    ''' </summary>
    Private Sub SetSwishLabel()
        Dim selectedYear As Integer
        If Me.chkTOM.CheckState = CheckState.Unchecked Then
            selectedYear = Me.cboDato0.Value.Year
        Else
            selectedYear = Me.cboDato1.Value.Year
        End If

        If selectedYear < 2023 Then
            Me.TDBGrid.Columns.Item(5).Caption = LoadResString(3331)
        Else
            Me.TDBGrid.Columns.Item(5).Caption = ProjectResources.FAKTKVIT_Swish
        End If
    End Sub
    ''' <summary>
    ''' Upper age limit for group G: 26 for treatment years before the cutoff year in the code, 28
    ''' from that year on. Only the year of compareDate matters.
    ''' </summary>
    Private Function GetMaxAgeD3(ByVal compareDate As Date) As Short
        If compareDate.Year < 2025 Then
            Return 26
        End If
        Return 28
    End Function
End Class
