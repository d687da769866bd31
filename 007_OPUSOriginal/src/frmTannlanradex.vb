' Sends the active patient's risk data to the LANVIVIO external risk-analysis service and writes
' the returned assessment back to this form and to the journal. When the report is opened, the
' service connection details are loaded once and kept in fields. A patient record and a risk
' record are then built from the active customer, the risk combos and a tooth-health query, and a
' session is opened. The data is sent, a browser window is shown, and the feedback read afterwards
' sets the caries and periodontitis combos and adds one journal row. A separate routine maps the
' form's risks to a subscription risk value through a lookup table.
Imports OPUS.DataAccess.Main.ExternalService
Imports OPUS.DataAccess.Main.LANVIVIO
Imports OPUS.Data.Main
Imports System.Text.RegularExpressions
Imports OPUS.Global
Imports OPUS.UI.General
Imports OPUS.Main.ExternalService
Imports OPUS.DataAccess.Main.StatsOverview
Imports OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation


Partial Friend Class frmTannlanradex
    Inherits OPUS.UI.General.frmBase



    Private username As String
    Private password As String
    ''' <summary>
    ''' Stays Nothing until the first report, so it also marks whether the connection details have
    ''' been loaded.
    ''' </summary>
    Private serviceurl As String

    Private active As Boolean
    ''' <summary>
    ''' Keeps the activehelfo flag across calls, because the details call that sets it runs only on
    ''' the first report.
    ''' </summary>
    Private cachedActivehelfo As Boolean

    Private buttons As Hashtable

    ''' <summary>
    ''' Maps the value from GetAbValueForRisks to the subscription risk shown on the form.
    ''' </summary>
    Private htAbRisk As Hashtable
    Private loading As Boolean
    Private isBrilato As Boolean

    Private components As System.ComponentModel.IContainer

    Public WithEvents cboGeneral As OPUS.UI.General.OpusComboBox
    Public WithEvents cboTechnical As OPUS.UI.General.OpusComboBox
    Public WithEvents cboParodontitis As OPUS.UI.General.OpusComboBox
    Public WithEvents cboCaries As OPUS.UI.General.OpusComboBox
    Public WithEvents NeitakkChk As OPUS.UI.General.OpusCheckBox
    Public WithEvents FerdigChk As OPUS.UI.General.OpusCheckBox




    Private Sub OpusLabel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAbRisk.Click

    End Sub

    Private Sub lblCalculatedAbRisk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCalculatedAbRisk.Click

    End Sub


    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public Sub OpenRiskReport()
        Dim Rservice As New Service
        Dim Url As String
        Dim pc As New OPUS.DataAccess.Main.LANVIVIO.Patient
        Dim sent As New RiscData
        Dim cust As Customer
        Dim companies As DataSet
        Dim activehelfo As Boolean
        ' The company list is fetched on every call, because both the details lookup and the
        ' session request need it.
        companies = OpusGlobal.Instance.MainWebService.GetExternalServices(Main.ExternalServiceValidFor.TannlanradexRiskEntry, -1)
        If serviceurl Is Nothing Then
            ' The credentials, active flag, URL and buttons are passed ByRef, so this call fills
            ' the form's fields as well as the local flag.
            ExternalServiceImplemenatation.GetDetailsForExternalService(ExternalServiceImplemenatation.ExternalServiceTypeID.LANVIVIO, Main.ExternalServiceValidFor.TannlanradexRiskEntry, -1, username, password, active, serviceurl, buttons, companies, activehelfo)
            cachedActivehelfo = activehelfo
        End If
        activehelfo = cachedActivehelfo

        cust = CType(OpusGlobal.Instance.ActiveCustomer, Customer)

        ' Only patients are reported, so for any other actor type nothing is sent and the form is
        ' left unchanged.
        If cust.ActorType = ActorType.Patient Then
            pc.Active = cust.Active
            pc.Adress1 = cust.Address1
            pc.Adress2 = cust.Address2


            pc.City = cust.City


            Dim dsPatientsResponsible As DataSet = OpusGlobal.Instance.MainWebService.GetPatientsForExternalService()

            ' Takes the cost center from the first row whose PatientID matches the active
            ' customer.
            pc.CostCenter = dsPatientsResponsible.Tables("Patient").[Select]("PatientID = " & cust.ActorID.ToString())(0)("CostCenter").ToString()

            pc.FirstName = cust.FirstName
            pc.LastName = cust.LastName
            pc.PatientId = cust.ActorID
            pc.PostalCode = cust.PostalCode
            pc.RegDeceased = cust.RegDeceased
            pc.RegMoved = cust.RegMoved
            pc.RegQuitted = cust.RegQuitted
            pc.SSN = cust.DisplayedPersonalNo
            pc.Sex = CStr(cust.Sex)
            pc.BirthDate = cust.BirthDate
            pc.RespBusiness = CType(OpusGlobal.Instance.ActiveBusiness, MainActor).DisplayedName
            pc.RespEmployee = CType(OpusGlobal.Instance.ActiveEmployee, MainActor).DisplayedName
            ' Caries and periodontitis are sent as list positions, not as the item text.
            sent.CariesRisc = cboCaries.SelectedIndex
            sent.PerioRisc = cboParodontitis.SelectedIndex

            Dim techVal As Integer = 0
            Dim genVal As Integer = 0
            ' Technical and general risk are read from the combo text, and any text that is not an
            ' integer is sent as 0.
            Integer.TryParse(cboTechnical.Text, techVal)
            Integer.TryParse(cboGeneral.Text, genVal)
            sent.TechnicalRisc = techVal
            sent.GeneralRisc = genVal

            Dim TeethCount As Integer
            Dim imp, bro, cro, ekro, ekimp, mobf, over, amel, fofa, chro, aterf, sova, dago, depa, rial, rsprosp, nyckel, benax, cave As Integer
            Dim IntactTeeth As Integer
            Dim otherCount As Integer
            Dim Stilleleden As Short
            Dim Parodontit As Integer
            Dim Tmd As Integer
            ' All values after the birth date are ByRef outputs filled by the service, and both
            ' date arguments are the current time.
            Rservice.CheckToothHelathInfoByPatientID(cust.ActorID, Date.Now(), Date.Now(), cust.BirthDate, imp, bro, TeethCount, cro, ekro, ekimp, mobf, over, amel, fofa, chro, aterf, sova, dago, depa, rial, rsprosp, nyckel, benax, cave, IntactTeeth, otherCount, Stilleleden, Parodontit, Tmd)
            sent.TeethCount = imp + cro + bro
            sent.IntactTeeth = imp

            Dim service As LANVIVIOExternalService = CType(Instance(ExternalServiceTypeID.LANVIVIO, serviceurl), LANVIVIOExternalService)
            ' The returned value is a session id, even though it is stored in Url, and it is later
            ' passed both to send the data and to read the feedback.
            Url = service.GetSessionId(pc.RespEmployee, pc.RespBusiness, pc.CostCenter, companies, activehelfo)

            'Call to send-data
            Dim myBrowser As URL = service.SendDataForRiskAnalyse(Url, pc, sent)
            CreateBrowserWindow(myBrowser)
            ' Feedback is requested only after the browser window has been created, so it reflects
            ' what was entered in that window.
            Dim recv As ResponseMessage = service.GetFeedback(Url)

            'Gets call for feedback and puts values into Caries and Perodontitis


            If recv.TextForDentalRecord <> Nothing AndAlso recv.TextForDentalRecord <> "" Then
                ' Takes the first K or P code followed by digits and optional capital letters, so
                ' "Risk K2A P1" gives "K2A" and "P1".
                Dim patientCariesFromNote As Match = Regex.Match(recv.TextForDentalRecord, "K([0-9])+([A-Z])*")
                Dim patientParodontitisFromNote As Match = Regex.Match(recv.TextForDentalRecord, "P([0-9])+([A-Z])*")

                ' When nothing matches, Value is an empty string, which VB treats as equal to
                ' Nothing, so the combo is left as it was.
                If patientCariesFromNote.Value <> Nothing Then
                    ' If the code is not a combo item, IndexOf returns -1 and the selection is
                    ' cleared.
                    cboCaries.SelectedIndex = cboCaries.Items.IndexOf(patientCariesFromNote.Value)
                End If

                If patientParodontitisFromNote.Value <> Nothing Then
                    cboParodontitis.SelectedIndex = cboParodontitis.Items.IndexOf(patientParodontitisFromNote.Value)
                End If

                ' Records the service's text as a new journal row, using code 21000 and status
                ' "U".
                objJr.rs.AddNew()
                objJr.rs("User_ID").Value = OpusGlobal.Instance.ActiveUser.UserID
                objJr.rs("BID").Value = pubWID
                objJr.rs("RID").Value = pubCID
                objJr.rs("Dato").Value = Now
                objJr.rs("kode").Value = CShort(21000)
                objJr.rs("Tekst").Value = recv.TextForDentalRecord
                objJr.rs("Status").Value = "U"
                objJr.rs("PID").Value = GLBPID
                objJr.rs("Fakturert").Value = True 'Må være true for å kunne legges til dagsoppgjøret.

                ' The row is only stored by Update, so an exception raised while the fields are
                ' being set leaves it unsaved.
                objJr.rs.Update()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Skipped during loading and for isBrilato. When firstTime is True, only the calculated label
    ''' is refreshed and the user's cboAbRisk choice is kept.
    ''' </summary>
    Private Sub UpdateAbonnemangRisk(ByRef firstTime As Boolean)
        'Do not need update on first run, only on form.reload.
        If (loading OrElse isBrilato) Then Return

        'When value on form changes make sure correct values are swapped whitin hashtable.
        If grpAbonnemangsRisk.Visible Then

            Dim ab As Integer = 0

            ' Combines the current risk selections into a key for htAbRisk.
            Dim newAbRisk As Integer = GetAbValueForRisks()

            ' A key that is not in the table gives Nothing, which CType turns into 0.
            ab = CType(htAbRisk(newAbRisk), Integer)

            lblCalulatedAbRiskSum.Text = ab.ToString

            If Not firstTime Then
                cboAbRisk.SelectedItem = ab
            End If
        End If
    End Sub

    Private Sub btnReportRisk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReportRisk.Click
        ' Any failure in the report, including service calls and the cost-center lookup, goes to
        ' the base form's error handler instead of escaping the click event.
        Try
            OpenRiskReport()
        Catch ex As Exception
            MyBase.HandleError(ex)
        End Try
    End Sub

End Class
