' Fills a multi-page report from three recordsets (treatments, visits and x-rays), plus a
' second-page subreport that is attached only when the insurance condition holds. ReportStart runs
' first. It decides that condition, sets page 1 of 2, picks the second-page report by CreatedDate
' and either translates the labels to Swedish or writes the default page label. Each Detail_Format
' pass clears every row control, writes at most 16 treatments, 3 visits and 2 x-rays, and leaves
' the remaining records for later passes. The totals are printed only on the pass where all three
' recordsets reach EOF.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class rptFiKelaSV126_1015
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Stays 0 unless ReportStart or a caller sets it. ClearControls reads it to decide whether the
    ''' page-one-only fields are cleared.
    ''' </summary>
    Private _PageNumber As Integer
    Private _NumberOfPages As Integer

    ''' <summary>
    ''' Passed unchanged to the second-page report as its PhoneNumber.
    ''' </summary>
    Public Property TelePhoneNumber() As String
        Get
            Return _TelePhoneNumber
        End Get
        Set(ByVal value As String)
            _TelePhoneNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Passed unchanged to the second-page report as its DateAndCity.
    ''' </summary>
    Public Property DateCity1() As String
        Get
            Return _DateCity1
        End Get
        Set(ByVal value As String)
            _DateCity1 = value
        End Set
    End Property

    Public Property PageNumber() As Integer
        Get
            Return _PageNumber
        End Get
        Set(ByVal value As Integer)
            _PageNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Forwarded to the second-page report, whose own PageNumber is fixed at 2.
    ''' </summary>
    Public Property NumberOfPages() As Integer
        Get
            Return _NumberOfPages
        End Get
        Set(ByVal value As Integer)
            _NumberOfPages = value
        End Set
    End Property

    ''' <summary>
    ''' Passed to GetCorrectFiKelaSV127ReportVersion to choose the second-page report, so it must be
    ''' set before ReportStart runs.
    ''' </summary>
    Public Property CreatedDate() As DateTime
        Get
            Return _CreatedDate
        End Get
        Set(ByVal value As DateTime)
            _CreatedDate = value
        End Set
    End Property

    Private Sub rptFiKelaSV126_1015_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' And binds tighter than Or, so this is true in four cases: insurance is handled and the
        ' employee is a Dentist; PatDoNotDealWithHygInc is False and the employee is a Hygienist;
        ' insurance is handled and the employee is neither type; or intHandleInsurance is 1. For
        ' example, a Hygienist with PatDoNotDealWithHygInc False gives True. VB And/Or do not
        ' short-circuit, so every operand is evaluated.
        secondPage = UpgradeSupport.objWkr.PatDealsWithInsurance And UpgradeSupport.objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Dentist Or Not UpgradeSupport.objWkr.PatDoNotDealWithHygInc And UpgradeSupport.objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Hygienist Or UpgradeSupport.objWkr.PatDealsWithInsurance And Not UpgradeSupport.objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Dentist And Not UpgradeSupport.objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Hygienist Or Me.intHandleInsurance = 1

        ' The page numbers are set here, before the label text below is built from them.
        If secondPage = True Then
            PageNumber = 1
            NumberOfPages = 2
            reportSV127 = GetCorrectFiKelaSV127ReportVersion(CreatedDate)
        End If

        ' The Swedish branch writes the page label itself, using the page values just set.
        If bShowInSwedish Then
            TranslateToSwedish()
        Else
            LabelPageNumber.Text = "Sivu " & PageNumber & " (" & NumberOfPages & ")"
        End If
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Any failing statement, including one inside a called Sub, is skipped. Execution resumes
        ' at the next statement of this handler, so the rest of that Sub does not run.
        On Error Resume Next

        Dim varCount As Short
        Dim varTreatmentCount As Double
        Dim varXrayCount As Double
        Dim var As Short
        Dim var2 As Short
        Dim dblCompAmountHelp As Double
        Dim dblSum As Double
        Dim dblDif As Double
        Dim objCustomer As OPUS.Data.Main.Customer

        objCustomer = OPUS.Global.OpusGlobal.Instance.ActiveCustomer

        ' The subreport is reconfigured on every Detail pass from the current name and
        ' birth-number text. It is always labelled as page 2.
        If secondPage = True Then
            With reportSV127
                .PatientName = txtName.Text
                .BirthDateString = txtPersNumber.Text
                .PhoneNumber = TelePhoneNumber
                .DateAndCity = DateCity1
                .ShowInSwedish = bShowInSwedish
                .PageNumber = 2
                .NumberOfPages = NumberOfPages
                .PostalCode = objCustomer.PostalCode
                .City = objCustomer.City
            End With
            SubReport1.Report = reportSV127
        End If

        ' Nothing is left to print, so the handler leaves without clearing the controls or setting
        ' LayoutAction.
        If rsTreatment.EOF = True And rsVisit.EOF = True And rsXRay.EOF = True Then
            Exit Sub
        End If

        'Clear the detail area before use
        ClearDetails()
        'Clear the other controls on the report before use
        ClearControls()

        'Write Specialization treatments
        varCount = 1
        ' The cap of 16 matches the sixteen numbered rows that ClearDetails empties. For example,
        ' 20 treatments give 16 rows on this pass and 4 on the next.
        Do Until rsTreatment.EOF = True Or varCount > 16
            PrintTreatment(varCount)
            rsTreatment.MoveNext()
        Loop

        'Write visits
        var = 1
        Do Until rsVisit.EOF = True Or var > 3
            PrintVisit(var)
            rsVisit.MoveNext()
        Loop

        'Write xreys
        var2 = 1
        ' The amount that PrintXRay returns through varXrayCount is added to both running sums.
        ' Only dblCompAmountHelp is shown afterwards.
        Do Until rsXRay.EOF = True Or var2 > 2
            PrintXRay(var2, varXrayCount)
            dblCompAmountHelp += varXrayCount
            varTreatmentCount += varXrayCount
            rsXRay.MoveNext()
        Loop

        ' This is the same condition as in ReportStart. When it is True, the examination
        ' compensation stays blank. Otherwise a non-zero sum is shown in "Standard" format, for
        ' example 1234.5 becomes 1,234.50 under culture-dependent separators.
        If UpgradeSupport.objWkr.PatDealsWithInsurance And UpgradeSupport.objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Dentist Or Not UpgradeSupport.objWkr.PatDoNotDealWithHygInc And UpgradeSupport.objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Hygienist Or UpgradeSupport.objWkr.PatDealsWithInsurance And Not UpgradeSupport.objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Dentist And Not UpgradeSupport.objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Hygienist Or Me.intHandleInsurance = 1 Then
            txtUSCompensation.Text = ""
        Else
            If dblCompAmountHelp <> 0 Then
                txtUSCompensation.Text = VB6.Format(dblCompAmountHelp, "Standard")
            Else
                txtUSCompensation.Text = ""
            End If
        End If

        ' dblSum takes the total cost accumulated outside this handler.
        dblSum = dblTotalCost
        dblCompAmount = dblCompAmount

        ' This test runs after the loops, so it is True only on the pass that consumed the last
        ' record of all three recordsets.
        If rsTreatment.EOF = True And rsVisit.EOF = True And rsXRay.EOF = True Then
            'Print the total cost and compensation
            txtSumCost.Text = VB6.Format(dblSum, "Standard")

            If UpgradeSupport.objWkr.PatDealsWithInsurance And UpgradeSupport.objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Dentist Or Not UpgradeSupport.objWkr.PatDoNotDealWithHygInc And UpgradeSupport.objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Hygienist Or UpgradeSupport.objWkr.PatDealsWithInsurance And Not UpgradeSupport.objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Dentist And Not UpgradeSupport.objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Hygienist Or Me.intHandleInsurance = 1 Then
                txtSumCompensation.Text = ""
                txtExcess.Text = ""
            Else
                txtSumCompensation.Text = VB6.Format(dblCompAmount, "Standard")
                ' The excess is derived from the formatted text parsed back with CDbl. For
                ' example, a cost of 120.00 minus a compensation of 45.50 gives 74.50.
                If txtSumCost.Text <> "" Then
                    dblDif = dblDif + CDbl(txtSumCost.Text)
                End If
                If txtSumCompensation.Text <> "" Then
                    dblDif = dblDif - CDbl(txtSumCompensation.Text)
                End If
                txtExcess.Text = VB6.Format(dblDif, "Standard")
            End If
        End If

        ' Each pass prints the section, moves the layout on and advances the record, so the
        ' section is formatted again for the records that remain.
        Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
    End Sub

    ''' <summary>
    ''' Only the label text changes. The page label reads PageNumber and NumberOfPages, so they must
    ''' be set before this call; ReportStart does that.
    ''' </summary>
    Private Sub TranslateToSwedish()

        Label20.Text = "Utredning om tandläkarvård/specialtandläkarvård"
        Label21.Text = "och uttagna arvoden"
        lblTitle1.Text = "*) Fyll i vid direktersättningsförfarande"
        DayOfBirthTextLabel.Text = "Personbeteckning"
        lblNamePat.Text = "Patientens namn"
        FrontveteranTextLabel.Text = "Frontvetaran eller minröjare"
        lblTreatment.Text = "Behandling som undantagsvis ersätts"
        lblTreatment1.Text = "Tandreglering"
        lblTreatment2.Text = "Byte av tandvårdsmaterial"
        lblDiagnose.Text = "Sjukdomsdiagnos, också ICD-kod"
        OperationSectionTextLabel.Text = "Åtgärder"
        Label15.Text = "1) Specialtand- läkaren antäcknar sina initialer när åtgärden hör till hans eller hennes område."
        EntryDateTextLabel.Text = "Besöksdatum"
        KelaCodeTextLabel.Text = "Kod"
        OperationTextLabel.Text = "Åtgärd"
        TeethTitleTextLabel.Text = "Tand"
        SpecialistInitialsLabel.Text = "1)"
        CostTextLabel.Text = "Kostnad"
        CompensationTextLabel.Text = "Ersättning *)"
        DeviantTimeTextLabel.Text = "Avvikande besökstid"
        lblDivergent1.Text = "Vardag kl. 21-7"
        lblDivergent2.Text = "Lördag eller dag före " & vbNewLine & "helg efter kl. 18"
        lblDivergent3.Text = "Söndag eller annan helgdag"
        ExaminationTextLabel.Text = "Undersökning"
        lblItsAbout1.Text = "Det är fråga om undersökning för konstaterande av sjukdom"
        ExaminationDayTitleLabel.Text = "Besöksdatum"
        ExaminationKelacodeLabel.Text = "Kod"
        lblUS.Text = "Undersökning"
        lblOrd.Text = "Ordinationsdatum"
        lblCost.Text = "Kostnad"
        lblCompUS.Text = "Ersättningar för undersökningar " & vbNewLine & "totalt *)"
        OtherPlaceTextLabel.Text = "Den analyserande enhetens namn om provet har skickats någon annanstans för analys"
        TotalCostLabel.Text = "Kostnader" & vbNewLine & "totalt"
        RefundTotalLabel.Text = "Ersättningar" & vbNewLine & "totalt *)"
        OtherPaymentsLabel.Text = "Ytterliga uppgifter"
        PatientPartLabel.Text = "Självriskandel *)"
        Label24.Text = "Tandläkare och tandläkarstation"
        Signature1Label.Text = "Tandläkarens stämpel eller namn, identifikationskod och specialitet; tandläkarstationens namn eller stämpel och telefonnummer"
        SignatureTextLabel.Text = "Underskrift"
        DentistSignatureTextLabel.Text = "Ort och datum. Tandläkarens underskrift eller tandläkarstationens företrädares underskrift och namnförtydligande"
        Label17.Text = "SV 126r 10.15 Av FPA godkänd blankett 1318"
        ' With PageNumber 1 and NumberOfPages 2 this gives "Sida 1 (2)".
        LabelPageNumber.Text = "Sida " & PageNumber & " (" & NumberOfPages & ")"
        Label2.Text = "Undersökning av munnen" & vbNewLine & "och tänderna en gång" & vbNewLine & "vartannat kalenderår"
        Label3.Text = "På grund av hälsotillståndet behov" & vbNewLine & "att undersöka munnen och tänderna" & vbNewLine & "en gång per kalenderår"
    End Sub

    ''' <summary>
    ''' Controls are looked up by name, for example "txtDate1" to "txtCompensation16", so all seven
    ''' names must exist in Detail for each index 1–16. A missing name raises an error, and the
    ''' caller's Resume Next then skips the rest of this loop.
    ''' </summary>
    Private Sub ClearDetails()
        Dim varCount As Short
        For varCount = 1 To 16
            With Detail
                CType(.Controls.Item("txtDate" & varCount), DataDynamics.ActiveReports.TextBox).Text = ""
                CType(.Controls.Item("txtInitial" & varCount), DataDynamics.ActiveReports.TextBox).Text = ""
                CType(.Controls.Item("txtTeeth" & varCount), DataDynamics.ActiveReports.TextBox).Text = ""
                CType(.Controls.Item("txtText" & varCount), DataDynamics.ActiveReports.TextBox).Text = ""
                CType(.Controls.Item("txtMeasure" & varCount), DataDynamics.ActiveReports.TextBox).Text = ""
                CType(.Controls.Item("txtPrice" & varCount), DataDynamics.ActiveReports.TextBox).Text = ""
                CType(.Controls.Item("txtCompensation" & varCount), DataDynamics.ActiveReports.TextBox).Text = ""
            End With
        Next varCount

    End Sub

    ''' <summary>
    ''' Empties the two US rows and the three visit rows every pass, so values from an earlier pass
    ''' do not stay on the next.
    ''' </summary>
    Private Sub ClearControls()
        txtDateUS1.Text = ""
        txtDateOrdUS1.Text = ""
        txtTextUs1.Text = ""
        txtTextUs1.Text = ""
        txtMeasureUS1.Text = ""
        txtUSCost1.Text = ""

        txtDateUS2.Text = ""
        txtDateOrdUS2.Text = ""
        txtTextUs2.Text = ""
        txtTextUs2.Text = ""
        txtMeasureUS2.Text = ""
        txtUSCost2.Text = ""
        txtUSCompensation.Text = ""

        ' These images are reset to hidden each pass so a mark from an earlier pass does not carry
        ' over.
        imgDivergent1.Visible = False
        imgDivergent2.Visible = False
        imgDivergent3.Visible = False

        ' On page 1 the examination mark, the other-information text and the other-place text keep
        ' their values. On any other page number, including 0, they are cleared.
        If Me.PageNumber <> 1 Then
            imgItsAbout1.Visible = False
            txtOtherInformation.Text = ""
            txtUSOtherPlace.Text = ""
        End If

        txtVisitDate1.Text = "" : txtVisitInitial1.Text = "" : txtVisitTeeth1.Text = ""
        txtVisitText1.Text = "" : txtVisitMeasure1.Text = "" : txtVisitPrice1.Text = "" : txtVisitCompensation1.Text = ""
        txtVisitDate2.Text = "" : txtVisitInitial2.Text = "" : txtVisitTeeth2.Text = ""
        txtVisitText2.Text = "" : txtVisitMeasure2.Text = "" : txtVisitPrice2.Text = "" : txtVisitCompensation2.Text = ""
        txtVisitDate3.Text = "" : txtVisitInitial3.Text = "" : txtVisitTeeth3.Text = ""
        txtVisitText3.Text = "" : txtVisitMeasure3.Text = "" : txtVisitPrice3.Text = "" : txtVisitCompensation3.Text = ""

    End Sub

    ''' <summary>
    ''' The comparison ignores case through ToUpper, so "saa01" gives True and "SAA03" gives False.
    ''' A Nothing argument throws NullReferenceException.
    ''' </summary>
    Private Function IsSAA(ByVal treatmentCode As String) As Boolean
        Return treatmentCode.ToUpper = "SAA01" OrElse treatmentCode.ToUpper = "SAA02"
    End Function

End Class
