Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
' Members that LoadForm, OKPB_Click, Lagre and SaveData call.
Partial Public Class frmJrLinje

    ' OKPB_Click saves the line through this and then closes the form unless the save left DoUnload False; nothing else
    ' sets DoUnload, and Lagre (and SaveData) clear it when the save fails or is cancelled.
    Private Sub OKLagre()
        DoUnload = True
        Lagre()
    End Sub

    ' The treatment date and time pickers of a U/P line (LoadForm: "own lists of start and stop times for registering the
    ' working time when the treatment is saved"), shown as frmNoEndreRefusjon (a copy of this editor) shows them: today's
    ' date and the time list of now, in five-minute steps (FillcboTime). That copy edits a saved Norwegian row and keeps
    ' the date within its tariff year; a new line has no row yet, and its insurance system follows the date chosen
    ' (dtpBehDato_ValueChanged).
    Private Sub VisRegBehTid()
        dtpBehDato.Value = Today
        dtpBehDato.Visible = True
        cboBehTime.Visible = True
        cmdFinnBehTid.Visible = True
        Call FillcboTime(cboBehTime, 5, Now)
    End Sub

    ' LoadForm selects the patient's Icelandic patient class (SikringsType1) among the classes FillcboIsRef put in cboRefIs.
    Private Sub SelectItemInCboRefIs(ByVal RefClass As Integer)
        For n As Integer = 0 To cboRefIs.Items.Count - 1
            If VB6.GetItemData(cboRefIs, n) = RefClass Then
                cboRefIs.SelectedIndex = n
                Exit Sub
            End If
        Next
    End Sub

    ' SaveData (Norway): the public refund of the line, as frmNoEndreRefusjon.LagreNorsk/LagreNorsk08 write it from the same
    ' controls (coverage, tariff number, price level, minutes, technician amount, refund group, free-card/direct debit,
    ' surcharge); the amounts follow the amount-only-once rule of the other languages' branches (tooth item i).
    Private Sub LagreNorsk(ByVal i As Short)
        Dim rs As ADODB.Recordset = MainOpus.objJr.rs
        If cboDekning.SelectedIndex > 0 Then
            rs.Fields("InsuranceSystem").Value = InsuranceSystem
            If lblRefTakstVerdi.Text <> "" Then
                rs.Fields("TakstIDRef").Value = lblRefTakstVerdi.Text
            Else
                UserMessage.ShowWarning(Me, "Off. takstnummer må angis")
                Exit Sub
            End If
            Select Case True
                Case optPriceType1.Checked
                    rs.Fields("Takst").Value = "H"
                Case optPriceType2.Checked
                    rs.Fields("Takst").Value = "M"
                Case optPriceType3.Checked
                    rs.Fields("Takst").Value = "L"
                Case optPriceType4.Checked
                    rs.Fields("Takst").Value = "E"
                Case optPriceType0.Checked
                    rs.Fields("Takst").Value = "T"
            End Select
            If optPriceType0.Checked Then
                If txtMin.Text <> "" Then rs.Fields("TidsDebTid").Value = CShort(txtMin.Text)
            Else
                rs.Fields("TidsDebTid").Value = DBNull.Value
            End If
            ' A technician amount typed replaces RefHon (0 stores none).
            If txtTandTeknik.Visible AndAlso Trim(txtTandTeknik.Text) <> "" Then
                rs.Fields("RefHon").Value = IIf(CDbl(Trim(txtTandTeknik.Text)) <> 0, CDbl(Trim(txtTandTeknik.Text)), DBNull.Value)
            End If
            If cboAntall.Text <> "" And IsNumeric(cboAntall.Text) Then rs.Fields("CodeX").Value = cboAntall.Text
            rs.Fields("Fordeling").Value = VB6.GetItemData(cboDekning, cboDekning.SelectedIndex)
            Select Case VB6.GetItemData(cboDekning, cboDekning.SelectedIndex)
                Case 7
                    rs.Fields("Refusjon").Value = VB6.GetItemData(cboRefOrto, cboRefOrto.SelectedIndex)
                Case Else
                    rs.Fields("Refusjon").Value = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
            End Select
            ' Free-card debit "F" only for the coverages that allow it (frmNoEndreRefusjon: 1 and 9-12 under IS2007, 11, 12
            ' and 18 from 2008), before direct debit "D".
            Dim frikortCoverages() As Integer = IIf(InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2007, New Integer() {1, 9, 10, 11, 12}, New Integer() {11, 12, 18})
            If chkFrikort.CheckState = CheckState.Checked AndAlso Array.IndexOf(frikortCoverages, CInt(VB6.GetItemData(cboDekning, cboDekning.SelectedIndex))) >= 0 Then
                rs.Fields("Debitering").Value = "F"
            ElseIf chkDirekte.CheckState = CheckState.Checked Then
                rs.Fields("Debitering").Value = "D"
            Else
                rs.Fields("Debitering").Value = DBNull.Value
            End If
            rs.Fields("ForhojdErs").Value = (chkNoArbTid.CheckState = CheckState.Checked)
            Dim iTTillegg As Integer = 0
            If optPriceType0.Checked Then
                If m_lNoOffTimeTakst > 0 Then rs.Fields("FkHonTime").Value = m_lNoOffTimeTakst
                If cboTimeTillegg.SelectedIndex > 0 Then
                    iTTillegg = cboTimeTillegg.SelectedIndex
                    If chkTilleggSpesialist.CheckState = CheckState.Checked Then iTTillegg = iTTillegg + 2
                ElseIf chkTilleggSpesialist.CheckState = CheckState.Checked Then
                    iTTillegg = 5
                End If
            End If
            rs.Fields("AdditionalCharge").Value = CStr(iTTillegg)
            If chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0 Or chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then
                rs.Fields("FKHon").Value = DBNull.Value
                rs.Fields("FKHon1").Value = DBNull.Value
                If IsNumeric(txtDKSFU.Text) Then
                    rs.Fields(IIf(chkDirekte.CheckState = CheckState.Checked, "FKHon", "FKHon1")).Value = Val(txtDKSFU.Text)
                End If
                rs.Fields("FKHon2").Value = IIf(IsNumeric(txtDKdanmark.Text), Val(txtDKdanmark.Text), DBNull.Value)
            End If
        Else
            For Each f As String In New String() {"Fordeling", "TakstIDRef", "Refusjon", "AdditionalCharge", "FKHon", "FKHon1", "FKHon2", "FkHonTime"}
                rs.Fields(f).Value = DBNull.Value
            Next
            rs.Fields("ForhojdErs").Value = False
        End If
    End Sub

    ' SaveData (Finland): the Kela refund SettFiPriser put in txtDKSFU goes to FKHon (amount-only-once rule) with the Kela
    ' insurance type it priced by (Fordeling: the checked optFiKela, else the patient's, as SettFiPriser chooses; the journal
    ' shows 0/1 as private, 2 as insured, 3 as veteran). The Kela code and the opening-hours charge SaveData writes itself.
    Private Sub LagreFinsk(ByVal i As Short)
        Dim rs As ADODB.Recordset = MainOpus.objJr.rs
        Dim kelaType As Integer = UpgradeSupport.objPas.SikringsType1
        For n As Short = 3 To 0 Step -1
            If optFiKela(n).Checked Then kelaType = n
        Next
        rs.Fields("Fordeling").Value = CStr(kelaType)
        If chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0 Or chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then
            rs.Fields("FKHon").Value = IIf(IsNumeric(txtDKSFU.Text), Val(txtDKSFU.Text), DBNull.Value)
        End If
    End Sub

    ' SaveData (Iceland): the Sjukra refund SettIsPriser worked out, written as IcelandChangeReimbursementForm writes a
    ' row's refund: FkHon and FkHon1 the refund, FkHon2 the reference amount, Refusjon the patient class; Fordeling the
    ' coverage (0 general, 1 orthodontic: JOURNAL1.ShowFordelningText reads them so), TakstIDRef the Sjukra code, direct
    ' debit "D". The amounts follow the amount-only-once rule.
    Private Sub LagreIslandsk(ByVal i As Short)
        Dim rs As ADODB.Recordset = MainOpus.objJr.rs
        rs.Fields("Fordeling").Value = CStr(cboDekningIs.SelectedIndex)
        If cboRefIs.SelectedIndex <> -1 Then rs.Fields("Refusjon").Value = VB6.GetItemData(cboRefIs, cboRefIs.SelectedIndex)
        If lblRefTakstVerdiIs.Text <> "" Then rs.Fields("TakstIDRef").Value = lblRefTakstVerdiIs.Text
        rs.Fields("Debitering").Value = IIf(chkDirekteIs.CheckState = CheckState.Checked, "D", DBNull.Value)
        If chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0 Or chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then
            rs.Fields("FKHon").Value = IIf(IsNumeric(txtDKSFU.Text), Val(txtDKSFU.Text), DBNull.Value)
            rs.Fields("FKHon1").Value = rs.Fields("FKHon").Value
            rs.Fields("FKHon2").Value = IIf(IsNumeric(txtDKdanmark.Text), Val(txtDKdanmark.Text), DBNull.Value)
        End If
    End Sub

    ' SettAvListe (Denmark): the amount fields of a subsidised line are open only for a free-rate number, a rate the chosen
    ' price row gives no fixed public amount for (none of the RateDK1/2/5 columns SettDkPriser prices from).
    Private Function DKIsFreeRateNo(ByVal RateNo As Double) As Boolean
        If RateNo = 0 OrElse Not _rowSelected Then Return False
        For Each c As String In New String() {"RateDK1", "RateDK2", "RateDK5"}
            If _selectedRow.Table.Columns.Contains(c) AndAlso Not IsDBNull(_selectedRow(c)) Then Return False
        Next
        Return True
    End Function

    ' SaveData (Finland): the SF number shown in txtSFNo (CustomerController.GetAlternativeId pads it to six digits) goes
    ' back to the journal's AlternativeId, an int column; text that is no number stores nothing.
    Private Function ParseAlternativeId(ByVal text As String) As Object
        Dim id As Integer
        If Integer.TryParse(Trim(text), id) Then Return id
        Return DBNull.Value
    End Function

    ' cmdFinnRefTakst: the public tariff numbers of the line's insurance list for its coverage, in a plain list; the
    ' chosen number becomes the line's tariff number, priced again as the refund handlers price a changed number.
    Private Sub VelgNoTrRef(ByVal refType As Integer)
        If cboInsurancelist.SelectedValue Is Nothing Then Exit Sub
        Dim parameters As New List(Of System.Data.SqlClient.SqlParameter)
        parameters.Add(New System.Data.SqlClient.SqlParameter("@PriceList", cboInsurancelist.SelectedValue.ToString))
        parameters.Add(New System.Data.SqlClient.SqlParameter("@Type", refType))
        Dim ds As DataSet = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT InsuranceCode, InsuranceName FROM NoInsuranceRates WHERE PriceListGUID = @PriceList AND InsuranceType = @Type ORDER BY SortIndex", Nothing, parameters)
        Using f As New Form(), lst As New ListBox()
            f.Text = lblTakstNr.Text
            f.StartPosition = FormStartPosition.CenterParent
            lst.Dock = DockStyle.Fill
            For Each r As DataRow In ds.Tables(0).Rows
                lst.Items.Add(New VB6.ListBoxItem(CStr(r("InsuranceCode")) & " " & DataKonv.IkkeNull(r("InsuranceName")), 0))
            Next
            AddHandler lst.DoubleClick, Sub() f.DialogResult = DialogResult.OK
            f.Controls.Add(lst)
            If f.ShowDialog(Me) <> DialogResult.OK OrElse lst.SelectedIndex = -1 Then Exit Sub
            lblRefTakstVerdi.Text = CStr(ds.Tables(0).Rows(lst.SelectedIndex)("InsuranceCode"))
        End Using
        HentNoTrRef(lblRefTakstVerdi.Text)
        PrisNoIgjen()
    End Sub

End Class

' pbTimetakster_Click opens the diagnosis chooser as the diagnosis form, the type the other callers open it with (0,
' cmdSaveClose shown).
Friend Enum FormType
    Diagnosis = 0
End Enum
