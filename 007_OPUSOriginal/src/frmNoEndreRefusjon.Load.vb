' Prepares the refund-editing form for the journal record in objJr.rs, using patient data from
' objPas and worker data from objWkr. The Load handler first picks an insurance system from the
' record's dates and selects it in cboNoTrygdetakst. It then shows or hides controls and fills and
' preselects the refund, time, coverage, minute and count lists. Once the form is filled, it
' computes prices from tBel and applies an edit lock for newer systems. The bStartup and bSaveMode
' flags are shared with the rest of the class and frame this setup. Any exception disables OKPB
' and is shown to the user.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmNoEndreRefusjon
	Inherits OPUS.UI.General.frmBase
    Public WithEvents chkBrukFulltHon As OPUS.UI.General.OpusCheckBox
    Public WithEvents tBel As OPUS.UI.General.OpusTextBox
    ' ******************************************* GLOBALS ***************************************************
    Public DatoTid As Date
    ''' <summary>
    ''' True only while the Load handler is filling controls; it is cleared just before prices are
    ''' computed.
    ''' </summary>
    Dim bStartup As Boolean
    Dim bSaveMode As Boolean
    ''' <summary>
    ''' Set during load when neither the worker nor the patient handles insurance; chkDirekte is
    ''' checked at the same time.
    ''' </summary>
    Dim m_bDirekte As Boolean 'ota dirktehon nr endre
    ''' <summary>
    ''' Set during load when the record's kode is 27500 or 29397; chkBrukFulltHon is shown at the
    ''' same time.
    ''' </summary>
    Dim m_bTekniker As Boolean
    ''' <summary>
    ''' Snapshot of objPas.Refusjon taken at load, kept apart from PasProsent, which is later
    ''' overwritten from the refund list.
    ''' </summary>
    Dim PasProsent2 As Integer
    ''' <summary>
    ''' Result of CheckEditMode for the current record; it is only assigned when the insurance
    ''' system value is at least 201401.
    ''' </summary>
    Private editMode As _editMode



    Private Sub frmNoEndreRefusjon_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        Dim lRef As Integer
        Dim sTrygdeTakstDato As String = ""

        bStartup = True
        bSaveMode = False
        Try

            'Galbemex Link
            If objJr.rs.Fields("ForhojdErs").Value <> 0 Then
                PasProsent = 100
            Else
                PasProsent = 0
            End If
            PasProsent2 = objPas.Refusjon

            Dim oRs As New ADODB.Recordset
            oRs.Open("Select Name,InsuranceSystem From PriceList Where Type=2 Order By Name", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
            oRs.Close()
            ' The insurance system is only derived here when Fordeling is zero; otherwise
            ' InsuranceSystem keeps whatever value it already had.
            If BNum(objJr.rs.Fields("Fordeling").Value) = 0 Then
                ' For status P, a missing or invalid BehDato is filled from Dato and saved, so the
                ' BehDato checks below have a date. For other statuses, a null BehDato makes CDate
                ' throw, and control goes to the Catch.
                If objJr.rs.Fields("Status").Value = "P" AndAlso (IsDBNull(objJr.rs.Fields("BehDato").Value) Or Not IsDate(objJr.rs.Fields("BehDato").Value)) Then
                    objJr.rs.Fields("BehDato").Value = objJr.rs.Fields("Dato").Value
                    objJr.rs.Update()
                End If
                ' These checks are independent, and each later match overwrites the one before.
                ' Years up to 2010 are taken from Dato, and 2011 on from BehDato. For example,
                ' Dato 20.12.2010 with BehDato 05.01.2011 first gives IS2010 and ends as IS2011.
                ' Any BehDato from 2026 on gives IS2026.
                If CDate(objJr.rs.Fields("Dato").Value).Date < CDate("01.01.2008").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2007
                If CDate(objJr.rs.Fields("Dato").Value).Date >= CDate("01.01.2008").Date And CDate(objJr.rs.Fields("Dato").Value).Date <= CDate("31.12.2008").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2008
                If CDate(objJr.rs.Fields("Dato").Value).Date >= CDate("01.01.2009").Date And CDate(objJr.rs.Fields("Dato").Value).Date <= CDate("31.12.2009").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2009
                If CDate(objJr.rs.Fields("Dato").Value).Date >= CDate("01.01.2010").Date And CDate(objJr.rs.Fields("Dato").Value).Date <= CDate("31.12.2010").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2010
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2011").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2011").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2011
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2012").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2012").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2012
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2013").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2013").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2013
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2014").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2014").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2014
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2015").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2015").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2015
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2016").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2016").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2016
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2017").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2017").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2017
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2018").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2018").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2018 '20181008
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2019").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2019").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2019
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2020").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2020").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2020
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2021").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2021").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2021
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2022").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2022").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2022 ' 20211019
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2023").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2023").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2023 ' 20221101
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2024").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2024").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2024 ' 20231116
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2025").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2025").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2025
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2026").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2026 ' 20251031
            End If
            FillcboNOInsuranceSystem(cboNoTrygdetakst)
            ' Selects the list entry whose item data equals InsuranceSystem; if none matches, the
            ' selection is left unchanged.
            For i = 0 To cboNoTrygdetakst.Items.Count - 1
                If GetItemData(cboNoTrygdetakst, CInt(i)) = InsuranceSystem Then
                    cboNoTrygdetakst.SelectedIndex = i
                    Exit For
                End If
            Next i
            ' Every case except IS2007 hides Line3 and Line6 and clears and hides chkNoArbTid.
            ' Each band from 2011 calls its own VisFrikort variant with m_lNoRefType cast to that
            ' variant's enum.
            Select Case InsuranceSystem
                Case OpusNInsuranceSystem.IS2008, OpusNInsuranceSystem.IS2009, OpusNInsuranceSystem.IS2010
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                Case OpusNInsuranceSystem.IS2011, OpusNInsuranceSystem.IS2012, OpusNInsuranceSystem.IS2013 ' 2011-2013

                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    VisFrikort09(CType(m_lNoRefType, OpusNRefType09))
                Case OpusNInsuranceSystem.IS2014
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    VisFrikort14(CType(m_lNoRefType, OpusNRefType09))
                Case OpusNInsuranceSystem.IS2015, OpusNInsuranceSystem.IS2016, OpusNInsuranceSystem.IS2017, OpusNInsuranceSystem.IS2018, OpusNInsuranceSystem.IS2019, OpusNInsuranceSystem.IS2020, OpusNInsuranceSystem.IS2021, OpusNInsuranceSystem.IS2022, OpusNInsuranceSystem.IS2023
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    VisFrikort15(CType(m_lNoRefType, OpusNRefType15))
                Case OpusNInsuranceSystem.IS2024, OpusNInsuranceSystem.IS2025, OpusNInsuranceSystem.IS2026
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    VisFrikort24(CType(m_lNoRefType, OpusNRefType15))
                Case OpusNInsuranceSystem.IS2007
            End Select

            ' Both conditions must hold for direct mode: the worker does not deal with insurance,
            ' and the patient's HandleInsurance is 0.
            If Not objWkr.PatDealsWithInsurance And objPas.HandleInsurance = 0 Then '20050921
                m_bDirekte = True '20070606
                chkDirekte.CheckState = System.Windows.Forms.CheckState.Checked
            End If

            ' The first refund entry is selected by default; the patient's Refusjon may replace it
            ' further down.
            FillcboNRefusion(cboRefOrto, False)
            cboRefOrto.SelectedIndex = 0

            FillcboNTimeTillegg((cboTimeTillegg))


            FillcboNODekning(cboDekning, InsuranceSystem)

            ' Codes 27500 and 29397 mark the technician case checked just below.
            lRef = DataKonv.IkkeNullTall(objJr.rs.Fields("kode").Value)
            FillcboNRef09(cboTid, OpusNRefType09.Ingen, "501", 0)

            If lRef = 27500 OrElse lRef = 29397 Then
                m_bTekniker = True
                chkBrukFulltHon.Visible = True
            End If

            VisNoTrRef(False)

            If objWkr.KjOrt Then
                chkTilleggSpesialist.CheckState = System.Windows.Forms.CheckState.Checked
            End If

            ' A nonzero Refusjon selects the matching entry and overrides PasProsent: 100 when
            ' that entry's item data is 3, else 0. If nothing matches, index 0 from above and the
            ' ForhojdErs percentage both stay.
            If objPas.Refusjon = 0 Then
                cboRefOrto.SelectedIndex = 0
            Else
                For i = 0 To cboRefOrto.Items.Count - 1
                    If GetItemData(cboRefOrto, CInt(i)) = objPas.Refusjon Then
                        cboRefOrto.SelectedIndex = i
                        PasProsent = VB.IIf(GetItemData(cboRefOrto, CInt(i)) = 3, 100, 0)
                        Exit For
                    End If
                Next i
            End If

            ' cboTid is only preselected from the record's Refusjon when the reference tariff
            ' label reads 501.
            If lblRefTakstVerdi.Text = "501" Then
                For i = 0 To cboTid.Items.Count - 1
                    If GetItemData(cboTid, CInt(i)) = objJr.rs.Fields("Refusjon").Value Then
                        cboTid.SelectedIndex = i
                        Exit For
                    End If
                Next i
            End If

            'sjekk om pasienten har frikort flik
            sTrygdeTakstDato = PasHarFrikort()
            ' A nonempty result from PasHarFrikort is appended to the checkbox caption.
            If sTrygdeTakstDato <> "" Then chkFrikort.Text = "Frikort - " & sTrygdeTakstDato

            'Fyll minuttlisten
            For i = 5 To 120 Step 5
                txtMin.Items.Add(CStr(i))
            Next i
            txtMin.SelectedIndex = 5

            cboAntall.Items.Clear()
            ' Adds "1" to "99", and index 0 selects "1".
            For i = 1 To 99
                cboAntall.Items.Add(CStr(i))
            Next i
            cboAntall.SelectedIndex = 0
            '20160222
            FillcboTime(cboBehTime, 5, DatoTid)
            VisRegBehTid()
            isDirtyDatoTid = False
            VisData()
            ' With bStartup now False, the price block below runs on every load that gets this
            ' far.
            bStartup = False
            bSaveMode = False
            If Not bStartup Then
                SettDeb()
                ' A numeric amount is priced as entered. Text that is not numeric, such as "abc",
                ' is reset to 0, priced as 0, then focused and selected for correction. An empty
                ' box is priced with 0 and tariff "0".
                If IsNumeric(tBel.Text) Then
                    SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                ElseIf tBel.Text <> "" Then
                    tBel.Text = CStr(0)
                    SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    selText(tBel)
                Else
                    SettNoPriser(CDbl(0), CStr(0))
                End If
            End If

            ' Relies on the numeric value of the insurance system enum; only values from 201401 up
            ' get an edit-mode check, keyed on the record ID.
            If InsuranceSystem >= 201401 Then
                editMode = CheckEditMode(objJr.rs.Fields("ID").Value)
                LockEditMode(editMode)
            End If
            ' With both the tariff and coverage lists empty, the form cannot be confirmed.
            If cboNoTrygdetakst.Items.Count = 0 And cboDekning.Items.Count = 0 Then OKPB.Enabled = False
        Catch myEx As Exception
            ' Any failure during load leaves the form open but with OK disabled, and the exception
            ' message is shown.
            OKPB.Enabled = False
            MsgBox(myEx.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

End Class
