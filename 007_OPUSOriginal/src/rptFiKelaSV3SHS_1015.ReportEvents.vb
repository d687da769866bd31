' Fills in a Finnish or Swedish-language form for mouth hygienist treatment from two recordsets.
' Each page holds up to fifteen treatment rows and three visit rows, followed by a deductible and,
' on the last page, the totals. When any of four insurance conditions holds, ReportStart marks the
' form as page 1 of 2 and picks an SV127 report by CreatedDate. Each Detail_Format then passes
' patient, contact and customer data into that report, which is shown as a subreport on page 2.
' Detail_Format blanks the rows with ClearDetails and ClearControls before filling them, so values
' from an earlier pass are not carried over.
Option Strict Off
Option Explicit On

#Region "Namespaces"
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
#End Region

Partial Public Class rptFiKelaSV3SHS_1015
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region "Designer Generated Code"
#End Region

#Region "Variables"

    'Shows if insurance should be handled in Fi and if
    'there should be a SV127 appended at page two and three
#End Region

#Region "Properties"
    Public Property TelePhoneNumber() As String
        Get
            Return _TelePhoneNumber
        End Get
        Set(ByVal Value As String)
            _TelePhoneNumber = Value
        End Set
    End Property

    Public Property DateCity1() As String
        Get
            Return _DateCity1
        End Get
        Set(ByVal Value As String)
            _DateCity1 = Value
        End Set
    End Property

    Private _PageNumber As Integer
    ''' <summary>
    ''' Printed in the page label. ReportStart sets it to 1 only when the SV127 page is appended;
    ''' otherwise the caller's value, or 0 if never set, is shown.
    ''' </summary>
    Public Property PageNumber() As Integer
        Get
            Return _PageNumber
        End Get
        Set(ByVal Value As Integer)
            _PageNumber = Value
        End Set
    End Property

    Private _NumberOfPages As Integer
    ''' <summary>
    ''' Set to 2 in ReportStart when the SV127 page follows, and also handed to that subreport so
    ''' both pages show the same total.
    ''' </summary>
    Public Property NumberOfPages() As Integer
        Get
            Return _NumberOfPages
        End Get
        Set(ByVal Value As Integer)
            _NumberOfPages = Value
        End Set
    End Property

    'Used only if page is second page SV127 is appended
    Public Property CreatedDate() As Date
        Get
            Return _CreatedDate
        End Get
        Set(ByVal Value As Date)
            _CreatedDate = Value
        End Set
    End Property

#End Region

#Region "Report events"
    ''' <summary>
    ''' Runs before any section formats, so the secondPage flag and page numbers set here are in
    ''' place when Detail_Format reads them.
    ''' </summary>
    Private Sub rptFiKelaSV3SHS_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        'Second page contains SV127
        secondPage = objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Dentist Or Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Hygienist Or objWkr.PatDealsWithInsurance And Not objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Dentist And Not objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Hygienist Or intHandleInsurance = 1
        ' Not binds tighter than And, and And tighter than Or. The flag is therefore true in any
        ' of four cases: an insurance-dealing patient with a dentist, a patient not excluded from
        ' hygienist insurance with a hygienist, an insurance-dealing patient with any other
        ' employee type, or intHandleInsurance equal to 1.
        If secondPage Then
            PageNumber = 1
            NumberOfPages = 2
            ' The SV127 layout is chosen by the form's creation date.
            reportSV127 = modFinsk.GetCorrectFiKelaSV127ReportVersion(CreatedDate)
        End If
        ' The Swedish path writes its own "Sida" page label, so the Finnish "Sivu" label is set
        ' only on the other branch.
        If bShowInSwedish = True Then
            TranslateToSwedish()
        Else
            lblPageNumber.Text = "Sivu " & PageNumber & " (" & NumberOfPages & ")"
        End If

    End Sub
#End Region

#Region "Detail events"
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Any runtime error in this handler is skipped, and execution continues with the next
        ' statement.
        On Error Resume Next
        Dim lngCounter As Short
        Dim dblFinalCost As Double

        ' The subreport is refilled on every Detail pass from the name and personal number text
        ' boxes on the form, fixed as page 2.
        If secondPage Then
            With reportSV127
                reportSV127.PatientName = txtName.Text
                reportSV127.BirthDateString = txtPersNumber.Text
                reportSV127.PhoneNumber = TelePhoneNumber
                reportSV127.DateAndCity = DateCity1
                reportSV127.ShowInSwedish = bShowInSwedish
                reportSV127.PageNumber = 2
                reportSV127.NumberOfPages = NumberOfPages
                reportSV127.PostalCode = OPUS.Global.OpusGlobal.Instance().ActiveCustomer.PostalCode
                reportSV127.City = OPUS.Global.OpusGlobal.Instance().ActiveCustomer.City
            End With
            SubReport1.Report = reportSV127
        End If

        ' When both recordsets are exhausted, nothing is cleared or filled.
        If rsTreatment.EOF And rsVisit.EOF Then Exit Sub

        'First clear the Detail Section
        ClearDetails()

        'Clear the controls
        ClearControls()

        'Add treatments until no more treatments or no more space
        lngCounter = 1
        ' At most fifteen treatment rows fit, matching the fifteen rows ClearDetails blanks. The
        ' counter is passed to PrintTreatment and is not changed within this loop.
        Do Until rsTreatment.EOF Or lngCounter > 15
            PrintTreatment(lngCounter)
            rsTreatment.MoveNext()
        Loop

        'Add visits until no more visits or no more space
        lngCounter = 1
        ' Only three visit rows exist on the form, the txtVisit controls numbered 1 to 3.
        Do Until rsVisit.EOF Or lngCounter > 3
            PrintVisit(lngCounter)
            rsVisit.MoveNext()
        Loop

        'The summary part
        dblFinalCost = dblTotalCost
        ' The deductible is total cost minus compensation: 120.50 minus 40 gives 80.50, shown in
        ' the "Standard" format with thousand separators and two decimals. It is written on every
        ' page.
        txtDeductable.Text = VB6.Format(dblFinalCost - dblCompAmount, "Standard")

        'Print the last sum only when it is the last page
        If rsTreatment.EOF And rsVisit.EOF Then
            ' Both recordsets are at EOF here, so this is the last page and the totals are final.
            txtTotalExpenses.Text = VB6.Format(dblFinalCost, "Standard")
            'When the refundamount moves down we have to redesign the layout of the FiKela version 2
            If objWkr.PatDealsWithInsurance And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Dentist Or Not objWkr.PatDoNotDealWithHygInc And objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Hygienist Or objWkr.PatDealsWithInsurance And Not objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Dentist And Not objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Hygienist Or intHandleInsurance = 1 Then
                ' Under the same condition that appends SV127, the compensation total stays blank;
                ' otherwise it shows dblCompAmount.
                txtSumCompensation.Text = ""
            Else
                txtSumCompensation.Text = VB6.Format(dblCompAmount, "Standard")
            End If
        End If

        ' 7 combines the ActiveReports MoveLayout (1), NextRecord (2) and PrintSection (4) flags.
        LayoutAction = 7

    End Sub
#End Region

#Region "Functions"

    Private Sub TranslateToSwedish()
        On Error Resume Next
        'This method handles the translation

        picFPA.Visible = True
        ' The FPA logo replaces the KELA logo on the Swedish form.
        picKELA.Visible = False

        txtTopHeader1.Text = "Utredning om munhygienistbehandling och uttagna arvoden"
        txtTopHeader2.Text = "(Fylls i av vårdgivaren)"
        lblFillOnDirectCompensation.Text = "*) Fyll i vid direktersättningsförfarande."

        lblPatientName.Text = "Patientens namn"
        lblPersonalNumber.Text = "Personbeteckning"
        lblFrontVeteran.Text = "Frontveteran elle minröjare"

        lblDentistID.Text = "Den ordinarie tandläkarens identifikationskod"
        lblDentistName.Text = "Tandläkarens namn"
        lblDecisionDate.Text = "Ordinationsdatum"
        lblDecisionTimes.Text = "Antal ordinerade " & vbCrLf & "behandlingstillfällen"

        lblEntryDate.Text = "Besöksdatum"
        lblKelaCode.Text = "Kod"
        lblOperation.Text = "Åtgärd"
        lblTeethTitle.Text = "Tand"
        lblCost.Text = "Kostnad"
        lblCompensation.Text = "Ersättning *)"
        lblDeviantTime.Text = "Avvikande besökstid"
        lblDivergent1.Text = "Vardag kl. 21–7"
        lblDivergent2.Text = "Lördag eller dag före helg efter kl. 18"
        lblDivergent3.Text = "Söndag eller annan helgdag"
        lblOtherInfo.Text = "Ytterligare " & vbCrLf & "uppgifter"
        lblCostsTotal.Text = "Kostnader totalt"
        RefundTotalLabel.Text = "Ersättningar totalt *)"
        lblMouthHygienist.Text = "Munhygienist " & vbCrLf & "och " & vbCrLf & "service- " & vbCrLf & "producent"
        lblSignature.Text = "Underskrift"
        lblSignature1.Text = "Munhygienistens namn och registreringsnummer; serviceproducentens namn eller stämpel, telefonnummer"

        lblDentistSignature.Text = "Ort och datum. Munhygienistens underskrift eller serviceproducentens företrädares underskrift samt namnförtydligande"

        lblDeductable.Text = "Självriskandel *)"
        lblKelaAcceptedForm.Text = "SV 3SHSr 10.15 Av FPA godkänd blankett XXXXr"

        ' Reads the page values set in ReportStart, which calls this method only after setting
        ' them.
        lblPageNumber.Text = "Sida " & PageNumber & " (" & NumberOfPages & ")"
    End Sub

    Private Sub ClearDetails()
        'Clear the Detail Section
        Dim intCounter As Short  'Help counter
        Dim secDetail As DataDynamics.ActiveReports.Detail
        secDetail = Detail
        ' Controls are looked up by name plus a row index from 1 to 15, so each row needs all six
        ' text boxes named this way.
        For intCounter = 1 To 15
            CType(secDetail.Controls("txtDate" & intCounter), DataDynamics.ActiveReports.TextBox).Text = "" 'Date
            CType(secDetail.Controls("txtTeeth" & intCounter), DataDynamics.ActiveReports.TextBox).Text = "" 'Teeth
            CType(secDetail.Controls("txtText" & intCounter), DataDynamics.ActiveReports.TextBox).Text = "" 'Text
            CType(secDetail.Controls("txtMeasure" & intCounter), DataDynamics.ActiveReports.TextBox).Text = "" 'Measure
            CType(secDetail.Controls("txtPrice" & intCounter), DataDynamics.ActiveReports.TextBox).Text = "" 'Price
            CType(secDetail.Controls("txtCompensation" & intCounter), DataDynamics.ActiveReports.TextBox).Text = "" 'Compensation
        Next intCounter
    End Sub

    Private Sub ClearControls()
        'Clear the controls
        imgDivergent1.Visible = False
        imgDivergent2.Visible = False
        imgDivergent3.Visible = False

        ' The other-information box keeps its text on page 1 and is blanked on any other page
        ' number.
        If PageNumber <> 1 Then 'Also clear the other information
            txtOtherInformation.Text = ""
        End If
        ' Blanks all three visit rows before PrintVisit refills them.
        txtVisitDate1.Text = ""
        txtVisitTeeth1.Text = ""
        txtVisitText1.Text = ""
        txtVisitMeasure1.Text = ""
        txtVisitPrice1.Text = ""
        txtVisitCompensation1.Text = ""
        txtVisitDate2.Text = ""
        txtVisitTeeth2.Text = ""
        txtVisitText2.Text = ""
        txtVisitMeasure2.Text = ""
        txtVisitPrice2.Text = ""
        txtVisitCompensation2.Text = ""
        txtVisitDate3.Text = ""
        txtVisitTeeth3.Text = ""
        txtVisitText3.Text = ""
        txtVisitMeasure3.Text = ""
        txtVisitPrice3.Text = ""
        txtVisitCompensation3.Text = ""

    End Sub
#End Region


End Class
