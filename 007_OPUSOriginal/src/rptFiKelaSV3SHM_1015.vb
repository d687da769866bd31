' Fills a printable examination and treatment order form from one stored examination record. The
' constructor hides every checkbox image and keeps the record id. When the report starts, it can
' relabel the form in Swedish, fills the patient fields from the active customer, then loads the
' record through the dental web service and sets images and text from each row. The visit-range
' images are only ever switched on, so they depend on HideImages having hidden them first.
#Region " Imports "
Imports OPUS.Global

#End Region
Partial Public Class rptFiKelaSV3SHM_1015
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Stored by the constructor and read only when the report starts, where it selects the record
    ''' to load.
    ''' </summary>
    Dim _examFormId As Integer
    Dim _dsExamForm As DataSet

    ''' <summary>
    ''' Read at ReportStart, so it must be set before the report runs to get the Swedish labels.
    ''' </summary>
    Public bShowInSwedish As Boolean

    Public Sub New(ByRef examFormId As Integer)
        MyBase.New()

        'This call is required by the ActiveReports Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.HideImages()
        _examFormId = examFormId
    End Sub


#Region " Private Methods "
    Private Sub rptFiKelaSV3SHM_1015_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        If Me.bShowInSwedish Then
            TranslateToSwedish()
        End If

        ' Name and personal number are filled only for a patient; for any other actor type these
        ' boxes keep their designer text.
        If CType(OpusGlobal.Instance().ActiveCustomer, Data.Main.Actor).ActorType = Data.Main.ActorType.Patient Then
            txtName.Text = CType(OpusGlobal.Instance().ActiveCustomer, Data.Main.MainActor).DisplayedName
            txtPersNumber.Text = CType(OpusGlobal.Instance().ActiveCustomer, Data.Main.MainActor).DisplayedPersonalNo
        End If

        _dsExamForm = OpusGlobal.Instance().DentalWebService.GetDentalExaminationFIById(_examFormId)

        Dim row As DataRow
        ' Every row overwrites the same text boxes, so with several rows the last one's text is
        ' shown, while range images switched on by earlier rows stay visible.
        For Each row In _dsExamForm.Tables("FiExaminationForm").Rows

            ' Each flag must read as True or False; an empty or other value makes Boolean.Parse
            ' throw and stops the fill.
            imgFrontierVeteran.Visible = Boolean.Parse(row("FrontVeteran").ToString)
            imgCareTaking.Visible = Boolean.Parse(row("TreatmentOfGum").ToString)
            imgAdditionalInfo.Visible = Boolean.Parse(row("AdditionalInformationAttached").ToString)
            imgTreatmentAtHome.Visible = Boolean.Parse(row("ExaminationAtHome").ToString)
            Dim dtDate As DateTime = CType(row("ExaminationDate"), DateTime)
            txtDateOfTreatment.Text = dtDate.ToShortDateString

            txtReasonForTreatment.Text = row("ReasonForVisit").ToString
            txtAdditionalInfo.Text = row("ToObserveInExamination").ToString


            ' Only the first number of each range ticks a box, e.g. 7 shows the 7–9 image, while 8
            ' or 16 shows none.
            Select Case Integer.Parse(row("SuggestedExaminationOccasions").ToString)
                Case 1
                    imgTimes1To3.Visible = True
                Case 4
                    imgTimes4To6.Visible = True
                Case 7
                    imgTimes7To9.Visible = True
                Case 10
                    imgTimes10To12.Visible = True
                Case 13
                    imgTimes13To15.Visible = True
            End Select

            ' Determine what to print. Dentists home phone or work phone
            Dim printTel As String = CType(OpusGlobal.Instance().ActiveBusiness, Data.Main.Actor).PhoneWork
            ' A non-empty phone on the row replaces the active business's work phone.
            If Not (row("Phone").ToString = "") Then
                printTel = row("Phone").ToString
            End If

            ' When no ordination date is stored, the printout date is used, giving text such as
            ' "date, city" followed by a new line.
            If IsDBNull(row("OrdinationDate")) Then
                txtSignatureDentist.Text = row("PrintOutDate").ToShortDateString & ", " & row("City").ToString & System.Environment.NewLine
            Else
                txtSignatureDentist.Text = row("OrdinationDate").ToShortDateString & ", " & row("City").ToString & System.Environment.NewLine
            End If


            ' Appends the dentist's name and chosen phone on the second line of the signature.
            txtSignatureDentist.Text = _
                txtSignatureDentist.Text + row("DentistName").ToString() & ", " & printTel

            ' The trailing ", SFnr" part is added only when the row has a value for it.
            If row("SFnr").ToString.Length > 0 Then
                txtSignatureDentist.Text += (", " & row("SFnr").ToString() & "")
            End If


        Next

    End Sub

    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Errors raised while formatting the detail section are ignored.
        On Error Resume Next

    End Sub


    Private Sub TranslateToSwedish()
        ' A failing label assignment is skipped and the rest are still set.
        On Error Resume Next
        With Me.lblTopCornerHeader
            .Text = "Undersöknings- och behandlingsordination" & vbNewLine
            .Text += ("för behandling som ges av munhygienist")
        End With

        ' The Swedish form prints no separate header text.
        Me.txtHeader.Text = ""

        Me.DayOfBirthTextLabel.Text = "Personbeteckning"
        Me.lblNamePatient.Text = "Patientens namn"
        Me.lblFrontierVeteran.Text = "Frontveteran eller minröjare"
        Me.lblDateOfTreatment.Text = "Datum för den tandläkarundersökning som ordinationen grundar sig på"
        Me.lblCaretaking.Text = "Behandling av sjukdom i tandköttet eller stödjevävnaderna"
        Me.lblHygienistResearch.Text = "Syftet med undersökningen eller behandlingen"
        Me.lblMoreInformation.Text = "Ytterligare uppgifter i en separat bilaga"
        Me.lblPleaseNote.Text = "Att beakta i samband med behandlingen: exempelvis pacemaker, antibiotikaskydd, tandimplantat eller något annat; vad?"
        Me.lblResearchInfo.Text = "Undersökningen ska utföras eller behandlingen ges hemma hos patienten (motiveras, vid behov i en bilaga)"
        Me.lblResearchTime.Text = "Behandling som getts av en munhygienist ersätts på basis av en och samma ordination för högst 15 undersöknings- och behandlingstillfällen när undersökningen har utförts eller behandlingen getts inom två år från det att den ordinerades." & vbNewLine & "Av tandläkaren ordinerade undersöknings- och behandlingstillfällen"
        Me.lblTimes1To3.Text = "1–3 besök"
        Me.lblTimes4To6.Text = "4–6 besök"
        Me.lblTimes7To9.Text = "7–9 besök"
        Me.lblTimes10To12.Text = "10–12 besök"
        Me.lblTimes13To15.Text = "13–15 besök"
        Me.lblSignature.Text = "Ort och datum. Tandläkarens underskrift och stämpel eller namnförtydligande och identifikationskod samt telefonnummer"
        Me.lblMarkDates.Text = "Om ersättning söks för en del av de ordinerade besöken ska vårdgivaren anteckna besöksdatum i kolumnerna nedan." & vbNewLine & "Undersöknings- och behandlingsordinationen i original ska fogas till den första ansökan."

        Me.lblReportName.Text = "SV 3SHMr 10.15 Av FPA godkänd blankett 1855r"

        Me.LabelPageNumber.Text = "Sida 1 (1)"
    End Sub

    ''' <summary>
    ''' Called from the constructor, so every checkbox image starts hidden before the record decides
    ''' which to show.
    ''' </summary>
    Private Sub HideImages()
        Me.imgCareTaking.Visible = False
        Me.imgFrontierVeteran.Visible = False
        Me.imgAdditionalInfo.Visible = False
        Me.imgTreatmentAtHome.Visible = False
        Me.imgTimes1To3.Visible = False
        Me.imgTimes4To6.Visible = False
        Me.imgTimes7To9.Visible = False
        Me.imgTimes10To12.Visible = False
        Me.imgTimes13To15.Visible = False
    End Sub

    ''' <summary>
    ''' Puts the barcode near the left edge with its bottom at 11.4166, e.g. top = 11.4166 − 2.3333
    ''' = 9.0833.
    ''' </summary>
    Private Sub SetupBarCode()
        Me.Barcode1.Height = 2.3333
        Me.Barcode1.Width = 0.3937
        Me.Barcode1.Top = 11.4166 - Me.Barcode1.Height
        Me.Barcode1.Left = 0.2778
    End Sub

#End Region

End Class
