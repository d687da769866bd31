' Handles the user events of a journal-line form: tooth positions, subscription checks,
' reference-price and amount recalculation, file attachments, deflection reporting to an external
' service, and the layout and editing of the journal text. Most handlers read the selected journal
' row (_rowSelected, _selectedRow) or combo values, then call shared routines such as
' SettNoPriser, SetReferencePriceData, CheckKombinasjon and UpdateSio10T. The flags
' loadingSeTVR2008PriceList and bStartup keep list filling and form start-up from setting off
' reloads and price recalculation. Adding files opens a SQL transaction that fileController uses,
' and each saved file is gathered in _files through the FileSaved event.
Imports OPUS.UI
Imports OPUS.UI.General
Imports OPUS.UI.Main.Utility
Imports OPUS.Data.Main
Imports OPUS.Data.Main.MainActor
Imports OPUS.Global
Imports OPUS.Global.OpusGlobal
Imports Microsoft.VisualBasic.Compatibility.VB6


Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase


    ''' <summary>
    ''' Opened in cmdAddFile_Click and handed to fileController before any file is added. It is
    ''' rolled back there on failure, but only while it still has a connection.
    ''' </summary>
    Private _sqlTransaction As SqlClient.SqlTransaction
    ''' <summary>
    ''' While True, selection changes in cboAlternateTreatment and cboDiagnose skip reloading
    ''' reference-price data.
    ''' </summary>
    Private loadingSeTVR2008PriceList As Boolean
    ' Grupp (avdrag, kontroll, osv..)
    Dim bStartup As Boolean
    ''' <summary>
    ''' Item data of the selected cboRef entry. It is refreshed on every cboTid selection change,
    ''' even during start-up.
    ''' </summary>
    Private m_lNoRefSats As Integer


    ''' <summary>
    ''' Result of the dental care contract window opened from _chk_0. Any result other than OK
    ''' clears the checkbox again.
    ''' </summary>
    Private opusDlg As OpusDialogResult
    ''' <summary>
    ''' Passed to service.GetSessionId when a deflection session is opened.
    ''' </summary>
    Private testMode As Boolean
    ''' <summary>
    ''' Address given to the external service factory in btnReportDeflection_Click.
    ''' </summary>
    Dim serviceurl As String


    ''' <summary>
    ''' Set only by CheckDentalCareContract, when a contract belongs to the active business and
    ''' lists diagnoses. It is True when the selected diagnosis is among them.
    ''' </summary>
    Private _diagnosisIsInContract As Boolean

    Public WithEvents cboRef As System.Windows.Forms.ComboBox
    Public WithEvents cboRefOrto As System.Windows.Forms.ComboBox
    Public WithEvents lblRefusjon As System.Windows.Forms.Label
    Public WithEvents Line7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Holds the tariff code as text. cboTid_SelectedIndexChanged compares it against the 501
    ''' family of codes, and it is appended to or passed into SettNoPriser.
    ''' </summary>
    Public WithEvents lblRefTakstVerdi As System.Windows.Forms.Label
    Public WithEvents HonFrame As System.Windows.Forms.GroupBox
    Public WithEvents txtTerapi As System.Windows.Forms.TextBox
    Public WithEvents frameTerapi As System.Windows.Forms.GroupBox
    Public WithEvents DebiteringsFrame As System.Windows.Forms.GroupBox
    Public WithEvents _chk_0 As System.Windows.Forms.CheckBox
    Public WithEvents lTn As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPricelist As System.Windows.Forms.Label
    Friend WithEvents lblInsurancelist As System.Windows.Forms.Label
    Friend WithEvents frameText As System.Windows.Forms.GroupBox

    Public WithEvents grpSeTVR2008 As System.Windows.Forms.GroupBox
    Public WithEvents optTVR2008Patient As System.Windows.Forms.RadioButton
    Public WithEvents cboAlternateTreatment As OPUS.UI.General.OpusComboBox
    Public WithEvents cboTid As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAddFile As OPUS.UI.General.OpusButton






    ''' <summary>
    ''' The tooth-position window opens only when cboTn has items and the selected item's displayed
    ''' name differs from resource string 322. In every other case the user gets an information
    ''' message instead.
    ''' </summary>
    Private Sub cmdToothPosition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdToothPosition.Click
        If cboTn.Items.Count > 0 Then

            ' Each item in cboTn must be a comboItemMarkedTeeth, or this cast throws.
            Dim selectedItemText As String = CType(cboTn.Items(cboTn.SelectedIndex), comboItemMarkedTeeth).Displayedname

            If selectedItemText <> LoadResString(322) Then
                ' The current table goes into the window's event args. The table that comes back
                ' replaces it, and UpdateSio10T then recalculates from the new positions.
                _dtTVR2008ToothPostition = OpusGlobal.Instance().OpenSeTVR2008ToothPosition(sender, New OpusSeTVR2008ToothPositionEventArgs(_dtTVR2008ToothPostition))
                UpdateSio10T()
            Else
                UserMessage.ShowInformation("Det markerades inga tänder i journalen")
            End If
        Else
            UserMessage.ShowInformation("Det markerades inga tänder i journalen")
        End If

    End Sub

    ''' <summary>
    ''' Acts only when a row is selected, the box is being checked, and the row's EventValue is
    ''' group code 512. The subscription must validate and the contract window must return OK. The
    ''' patient's subscription risk for today and the calculated risk group are then refreshed.
    ''' </summary>
    Private Sub _chk_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' OM DETTA ÄR KONTROLL 
        Try
            If _rowSelected Then

                If _chk_0.Checked Then

                    Dim nGrpCode As Short = DataKonv.IkkeNullTall(_selectedRow("EventValue"))

                    ' Är det Kontrollgrupp
                    If nGrpCode = 512 Then
                        ' ... kolla giltigheten
                        If Svensk.SeValidateSubscription(iRisiko, Me) Then
                            'OK
                            opusDlg = OpusGlobal.Instance.OpenSeDentalCareContractWindow(sender)
                            If Not opusDlg.dialogResult = DialogResult.OK Then
                                ' Clearing the box raises this handler again. With Checked False
                                ' the body is skipped, so the handler does not loop.
                                _chk_0.Checked = False
                            Else
                                Dim lPatientID As Integer = OpusGlobal.Instance().ActiveCustomer.ActorID
                                subscriptionRisk = Svensk.GetSubscriptionRisk(lPatientID, Today)

                                ' Both risk values are computed for the active customer's ActorID,
                                ' the same patient whose contract window was just confirmed.
                                kptaRisk = Svensk.CalculateRiskGroup(lPatientID)

                            End If
                        Else
                            'Givit avslag
                            _chk_0.Checked = False
                        End If
                    End If

                End If
            End If

        Catch ex As Exception
            ' Any failure in validation, the dialog or the risk lookup is shown to the user rather
            ' than passed on.
            ErrMod.VisErr(Me, ex, ex.Message)
        End Try


    End Sub

    
    ''' <summary>
    ''' Reloads reference prices from the "ReferencePrice" column unless the price list is still
    ''' being filled.
    ''' </summary>
    Private Sub cboAlternateTreatment_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAlternateTreatment.SelectedValueChanged
        If Not loadingSeTVR2008PriceList Then
            SetReferencePriceData("ReferencePrice")
        End If


    End Sub


    ''' <summary>
    ''' Turns the text in tBel into an amount and calls SettNoPriser. A lone "-" or an empty box
    ''' gives amount 0 and tariff 0. A numeric text gives its value and the tariff from
    ''' lblRefTakstVerdi. Any other text, such as "abc", is reset to "0", priced as 0 with the
    ''' tariff, and then selected so the user can retype it.
    ''' </summary>
    Private Sub SettNoNavPriser()

        Dim dBelL As Double
        ' Tested before IsNumeric, so a minus typed as the start of a negative number is never
        ' overwritten with 0 by the non-numeric branch.
        If Len(tBel.Text) = 1 And (tBel.Text = "-") Then
            dBelL = 0
            SettNoPriser(dBelL, 0)
        ElseIf IsNumeric(tBel.Text) Then

            dBelL = CDbl(tBel.Text)
            SettNoPriser(dBelL, (BStr(lblRefTakstVerdi.Text)))

        ElseIf tBel.Text <> "" Then
            ' The integer 0 is turned into the text "0", so the CDbl on the next line always
            ' succeeds.
            tBel.Text = 0
            dBelL = CDbl(tBel.Text)
            SettNoPriser(dBelL, BStr(lblRefTakstVerdi.Text))
            tBel.Focus()
            tBel.SelectAll()
        Else
            dBelL = 0
            SettNoPriser(dBelL, 0)
        End If

    End Sub

    ''' <summary>
    ''' Recalculates with SettFiPriser only when tBel holds a number. Otherwise the date change
    ''' leaves the prices as they are.
    ''' </summary>
    Private Sub cboPrescrDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If IsNumeric(tBel.Text) Then

            Dim dBel As Double = CDbl(tBel.Text)



            SettFiPriser(dBel)

        End If

    End Sub

    ''' <summary>
    ''' Sends the active patient's data and the selected treatment and diagnosis to the external
    ''' deflection service. The service's answer opens in a browser window, and the feedback text
    ''' replaces the journal text. Customers that are not patients are ignored.
    ''' </summary>
    Private Sub btnReportDeflection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReportDeflection.Click

        Dim service As OPUS.DataAccess.Main.ExternalService.LANVIVIOExternalService
        Dim patient As New DataAccess.Main.LANVIVIO.Patient
        Dim customer As Customer
        Dim deflectionData As New DataAccess.Main.LANVIVIO.DeflectionData
        Try

            ' Gets the list of dental external services, which GetSessionId needs to choose the
            ' session.
            Dim externalServicesView As DataSet = OpusGlobal.Instance().MainWebService.GetExternalServices(Main.ExternalServiceValidFor.Dental, -1)
            ' The factory returns a general service instance, cast here to the LANVIVIO type so
            ' the deflection calls are available.
            service = CType(OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.Instance(DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID.PatientTransaksjonsJournal, Me.serviceurl), OPUS.DataAccess.Main.ExternalService.LANVIVIOExternalService)
            customer = OpusGlobal.Instance().ActiveCustomer

            ' Check that info is patient
            If customer.ActorType = OPUS.Data.Main.ActorType.Patient Then
                CreateExtServicePatientFromCustomer(customer, patient)
                If Not cboTreatment.SelectedValue = Nothing Then
                    deflectionData.DeflectionCategory = cboTreatment.SelectedValue.ToString
                End If
                If Not cboDiagnose.SelectedValue = Nothing Then
                    deflectionData.DeflectionType = cboDiagnose.SelectedValue.ToString
                End If

                ' The session is keyed on the responsible employee, business and cost center that
                ' CreateExtServicePatientFromCustomer filled in. That call must therefore come
                ' first.
                Dim selectedSessionID As String = service.GetSessionId(patient.RespEmployee, patient.RespBusiness, patient.CostCenter, externalServicesView, Me.testMode)
                OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.CreateBrowserWindow(service.SendDataForDeflection(selectedSessionID, patient, deflectionData))

                ' Feedback is read on the same session that received the data.
                Dim responseMessage As DataAccess.Main.LANVIVIO.ResponseMessage = service.GetFeedback(selectedSessionID)


                tTekst.Text = responseMessage.TextForDentalRecord
            End If

        Catch ex As System.Exception
            ' Any failure, including a patient with no CostCenter row, ends up in HandleError.
            HandleError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the customer's details into the external-service patient object. The cost center and
    ''' the responsible business and employee come from other sources: the web service and the
    ''' active session.
    ''' </summary>
    Private Sub CreateExtServicePatientFromCustomer(ByRef customer As Customer, ByRef patient As DataAccess.Main.LANVIVIO.Patient)

        patient.Active = customer.Active
        patient.Adress1 = customer.Address1
        patient.Adress2 = customer.Address2
        patient.City = customer.City

        Dim dsPatients As DataSet = OpusGlobal.Instance().MainWebService.GetPatientsForExternalService
        ' Loads every patient available to the external service and takes the CostCenter of the
        ' first row matching the ActorID. If no row matches, indexing (0) throws.
        patient.CostCenter = dsPatients.Tables("Patient").Select("PatientID = " & customer.ActorID.ToString)(0)("CostCenter").ToString

        patient.FirstName = customer.FirstName
        patient.LastName = customer.LastName
        patient.PatientId = customer.ActorID
        patient.PostalCode = customer.PostalCode
        ' Date.MinValue counts as no date. For example, a RegDeceased equal to Date.MinValue gives
        ' an empty Nullable rather than that date. The same rule applies to RegMoved and
        ' RegQuitted.
        patient.RegDeceased = If(IsDate(customer.RegDeceased) AndAlso customer.RegDeceased <> Date.MinValue, New Nullable(Of Date)(customer.RegDeceased), New Nullable(Of Date)())
        patient.RegMoved = If(IsDate(customer.RegMoved) AndAlso customer.RegMoved <> Date.MinValue, New Nullable(Of Date)(customer.RegMoved), New Nullable(Of Date)())
        patient.RegQuitted = If(IsDate(customer.RegQuitted) AndAlso customer.RegQuitted <> Date.MinValue, New Nullable(Of Date)(customer.RegQuitted), New Nullable(Of Date)())
        patient.SSN = customer.DisplayedPersonalNo
        patient.Sex = customer.Sex
        patient.BirthDate = customer.BirthDate
        patient.RespBusiness = OpusGlobal.Instance().ActiveBusiness.DisplayedName
        patient.RespEmployee = OpusGlobal.Instance().ActiveEmployee.DisplayedName

    End Sub


    Private Sub cboTid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTid.Click
    End Sub

    ''' <summary>
    ''' Stores the cboRef item data, then recalculates unless the form is starting up. For tariff
    ''' codes 501, 50130, 50120, 50115 and 50110, the rate is fetched again with "501" followed by
    ''' cboTid's item data. For example, item data 20 gives "50120". Each branch of tBel (numeric,
    ''' other text, empty) mirrors SettNoNavPriser.
    ''' </summary>
    Private Sub cboTid_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTid.SelectedIndexChanged

        m_lNoRefSats = GetItemData(Me.cboRef, Me.cboRef.SelectedIndex)

        If Not bStartup Then

            Dim dBelL As Double
            Dim sSQL As String

            If IsNumeric(tBel.Text) Then

                If lblRefTakstVerdi.Text = "501" Or lblRefTakstVerdi.Text = "50130" Or lblRefTakstVerdi.Text = "50120" Or lblRefTakstVerdi.Text = "50115" Or lblRefTakstVerdi.Text = "50110" Then

                    sSQL = "501" & GetItemData(cboTid, cboTid.SelectedIndex)
                    HentNoTrRef(sSQL)

                End If

                ' In the numeric branch only, refund prices are recalculated first. Then cboTid's
                ' item data is appended to the tariff text, and the layout switches to show the
                ' time-use combo in place of cboRef and cboRefOrto.
                SettNoRefusjonPriser()

                dBelL = CDbl(tBel.Text)
                SettNoPriser(dBelL, BStr(lblRefTakstVerdi.Text) & GetItemData(cboTid, cboTid.SelectedIndex))
                Line7.Visible = True
                lblRefusjon.Visible = True
                cboRef.Visible = False
                cboRefOrto.Visible = False
                cboTid.Visible = True
                lblRefusjon.Text = "Tidsbruk"

            ElseIf tBel.Text <> "" Then

                If lblRefTakstVerdi.Text = "501" Or lblRefTakstVerdi.Text = "50130" Or lblRefTakstVerdi.Text = "50120" Or lblRefTakstVerdi.Text = "50115" Or lblRefTakstVerdi.Text = "50110" Then

                    sSQL = "501" & GetItemData(cboTid, cboTid.SelectedIndex)
                    HentNoTrRef(sSQL)

                End If

                ' Non-numeric text is replaced by 0 and priced with the bare tariff, without the
                ' time suffix. The text is then selected for retyping.
                tBel.Text = 0

                dBelL = CDbl(tBel.Text)
                SettNoPriser(dBelL, BStr(lblRefTakstVerdi.Text))

                tBel.Focus()
                selText(tBel)


            Else

                If lblRefTakstVerdi.Text = "501" Or lblRefTakstVerdi.Text = "50130" Or lblRefTakstVerdi.Text = "50120" Or lblRefTakstVerdi.Text = "50115" Or lblRefTakstVerdi.Text = "50110" Then

                    sSQL = "501" & GetItemData(cboTid, cboTid.SelectedIndex)
                    HentNoTrRef(sSQL)

                End If

                ' An empty amount is priced as 0 with tariff 0, after any 501 rate refresh.
                dBelL = 0
                SettNoPriser(dBelL, 0)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Starts a transaction, gives it to fileController, then lets the user add files. Once at
    ''' least one file has been collected, the button is disabled.
    ''' </summary>
    Private Sub cmdAddFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddFile.Click
        Try

            If fileController.UsingStreamingAccess Then
                ' Streaming file access needs a transaction opened with integrated security. Other
                ' modes use the default connection.
                _sqlTransaction = BusinessLogic.Facade.Connection.StartTransactionIntegratedSecurity
            Else
                _sqlTransaction = BusinessLogic.Facade.Connection.StartTransaction()
            End If

            ' Must come before AddFiles so that every file save runs inside this transaction.
            fileController.SetTransactionContext(_sqlTransaction)

            fileController.AddFiles()

            ' _files is filled by FileSaved while AddFiles runs, so the count reflects this call's
            ' saves.
            If _files.Count > 0 Then
                cmdAddFile.Enabled = False
            End If
        Catch ex As Exception
            ' The rollback runs only while the transaction still has a connection. After a commit
            ' or rollback, the connection is Nothing. The exception is then shown to the user.
            If Not _sqlTransaction Is Nothing Then
                If Not _sqlTransaction.Connection Is Nothing Then
                    _sqlTransaction.Rollback()
                End If
            End If
            ErrMod.VisErr(Me, ex, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Collects the data of each file the controller reports as saved. cmdAddFile_Click uses the
    ''' count.
    ''' </summary>
    Private Sub FileSaved(ByVal eventSender As Object, ByVal eventArgs As BusinessLogic.EventArg.FileChangeEventArgs) Handles fileController.FileSaved
        _files.Add(eventArgs.FileData)
    End Sub

    ''' <summary>
    ''' When False, tTekst_KeyPress guards the leading _tempText against Backspace.
    ''' </summary>
    Public Property AllowDeleteTextInTextBox() As Boolean
        Get
            Return _allowDeleteTextInTextbox
        End Get
        Set(ByVal value As Boolean)
            _allowDeleteTextInTextbox = value
        End Set
    End Property

    ''' <summary>
    ''' For example, if _tempText is 10 characters long and the caret is at 5, Backspace is
    ''' swallowed. Keys other than Backspace are not blocked; only the caret is moved.
    ''' </summary>
    Private Sub tTekst_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Not AllowDeleteTextInTextBox Then
            ' _tempText must be set whenever deleting is disallowed. Backspace is swallowed here,
            ' and the Delete key in the tTekst_KeyDown of
            ' frmJrLinje.SettAvListe.vb, while the caret is inside that leading text.
            ' The caret is then moved to the end, so new typing is appended.
            If tTekst.SelectionStart <= _tempText.Length Then
                Select Case e.KeyChar
                    Case Chr(8)
                        e.Handled = True
                End Select
                tTekst.SelectionStart = tTekst.Text.Length
            End If
        End If

    End Sub

    ''' <summary>
    ''' Ties cmdAddFile to the journal-entry entity and the file-create permission, then applies all
    ''' registered permissions. The button's state then follows the user's rights.
    ''' </summary>
    Private Sub SetPermissions()
        PermissionProvider.SetEntity(cmdAddFile, Main.Entity.JournalEntry)
        PermissionProvider.SetPermission(cmdAddFile, Main.Permission.FileCreate)
        PermissionProvider.SetState(cmdAddFile, True)

        PermissionProvider.ApplyPermissions()

    End Sub

    

    ''' <summary>
    ''' Toggles the text frame between collapsed (frame 82, text 64) and expanded. The expanded size
    ''' is 440/420 when GrpCode is 24600, otherwise 525/505. The text box stays 20 pixels shorter
    ''' than its frame in every state.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Any height at or below 82 counts as collapsed, so the next click expands.
        If Me.frameText.Height <= 82 Then
            frameText.BringToFront()
            If GrpCode = 24600 Then
                frameText.Height = 440
                Me.tTekst.BringToFront()
                Me.tTekst.Height = 420
            Else
                frameText.Height = 525
                Me.tTekst.BringToFront()
                Me.tTekst.Height = 505
            End If
        Else
            frameText.Height = 82
            tTekst.Height = 64
        End If
    End Sub

    ''' <summary>
    ''' Always uses the larger expanded size, whatever the GrpCode.
    ''' </summary>
    Private Sub setTekstWindow()
        frameText.BringToFront()
        frameText.Height = 525
        tTekst.BringToFront()
        tTekst.Height = 505
    End Sub

    ''' <summary>
    ''' Creates a new Arial 11 font on each call and assigns it to the journal text.
    ''' </summary>
    Private Sub setTekstFont()
        Dim fnt As New Drawing.Font("Arial", 11)
        tTekst.Font = fnt
    End Sub

    ''' <summary>
    ''' Hides the fee, debit, subscription, therapy, price-list, insurance-list, printout-text,
    ''' high-reference-price and tooth controls.
    ''' </summary>
    Private Sub HideKI()

        HonFrame.Visible = False

        DebiteringsFrame.Visible = False

        grpSeTVR2008.Visible = False

        frameTerapi.Visible = False

        txtTerapi.Visible = False

        lblPricelist.Visible = False

        cboPricelist.Visible = False

        lblInsurancelist.Visible = False

        cboInsurancelist.Visible = False

        Label3.Visible = False

        txtUtskTekst.Visible = False

        cbUseHighRefPrice.Visible = False

        lTn.Visible = False

        cboTn.Visible = False

    End Sub

    ''' <summary>
    ''' Applies only to patients connected to a county. Hygienists and dentists get their own county
    ''' treatment list, and other employee types keep the current one. The county price list is set
    ''' in every case. The cast requires ActiveCustomer to be a Patient.
    ''' </summary>
    Private Sub SetCountyLists()
        Dim c As OPUS.Data.Main.Patient = CType(OpusGlobal.Instance().ActiveCustomer, OPUS.Data.Main.Patient)

        If c.ConnectedToCounty Then
            Dim e As Employee = OpusGlobal.Instance().ActiveEmployee
            Dim g As Guid
            If e.EmployeeType = Main.EmployeeType.Hygienist Then
                g = c.CountySetting.CountyTreatmentListHygienist_GUID
                SetTreatmentListToCounty(g)
            ElseIf e.EmployeeType = Main.EmployeeType.Dentist Then
                g = c.CountySetting.CountyTreatmentListDentist_GUID
                SetTreatmentListToCounty(g)
            End If

            SetPriceListToCounty(c.CountySetting.CountyPriceList_GUID)

        End If

    End Sub


    ''' <summary>
    ''' Scans every item. If several GUIDs match, the last one stays selected. If none match, the
    ''' selection is unchanged.
    ''' </summary>
    Private Sub SetTreatmentListToCounty(ByVal guid As Guid)
        For Each item As Object In cboTreatmentlist.Items
            If (CType(item, CboItemOpus).GUID = guid) Then
                cboTreatmentlist.SelectedItem = item
            End If
        Next
    End Sub


    ''' <summary>
    ''' Items are DataRowViews whose first column holds a Guid. A match is selected through
    ''' SelectedValue.
    ''' </summary>
    Private Sub SetPriceListToCounty(ByVal guid As Guid)
        For Each item As System.Data.DataRowView In cboPricelist.Items
            If (CType(item.Item(0), Guid) = guid) Then
                cboPricelist.SelectedValue = item.Item(0)
            End If
        Next
    End Sub

    ''' <summary>
    ''' A checked box switches the reference prices to the "ReferencePrice2" column.
    ''' </summary>
    Private Sub cbUseHighRefPrice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If cbUseHighRefPrice.Checked Then
            SetReferencePriceData("ReferencePrice2")
        Else
            SetReferencePriceData("ReferencePrice")
        End If
    End Sub

    ''' <summary>
    ''' A new tariff code reruns CheckKombinasjon.
    ''' </summary>
    Private Sub lblRefTakstVerdi_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckKombinasjon()
    End Sub

    ''' <summary>
    ''' A new treatment date rechecks insurance and combinations. The coverage lock is applied only
    ''' when OpusLang is 0.
    ''' </summary>
    Private Sub dtpBehDato_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckInsurance()
        CheckKombinasjon()
        If OpusLang = 0 Then
            ApplyCoverageLock()
        End If
    End Sub




    ''' <summary>
    ''' Strips dashes and spaces from the active business's org number; for example, "12-34 56"
    ''' becomes "123456". It then compares that number with the contract's. For another business's
    ''' contract, a listed diagnosis gives a warning and forces the patient option. For the
    ''' business's own contract, the option and _diagnosisIsInContract follow whether the diagnosis
    ''' is listed. A contract with no diagnoses changes nothing. The return value depends only on
    ''' the creation type.
    ''' </summary>
    Private Function CheckDentalCareContract(ByVal dr As DataRow, ByVal _drDiagnosisArray() As DataRow) As Boolean
        Dim orgNumber As String = OpusGlobal.Instance().ActiveBusiness.OrgNo
        orgNumber = orgNumber.Replace("-", "")
        orgNumber = orgNumber.Replace(" ", "")

        If dr("OrganizationNumber") <> orgNumber.Trim Then
            If _drDiagnosisArray.Length <> 0 Then
                For Each subDr As DataRow In _drDiagnosisArray
                    If subDr("diagnosisCode") = cboDiagnose.SelectedValue Then
                        UserMessage.ShowWarning("Denna diagnosen ingår i ett abonnemang hos en annan tandläkare." & vbNewLine & "Behandlingen sätts automatiskt till Patient 100%")
                        optTVR2008Patient.Checked = True
                    End If
                Next
            End If
        Else
            If _drDiagnosisArray.Length <> 0 Then
                Dim foundDiagnosis = False
                For Each subDr As DataRow In _drDiagnosisArray
                    If subDr("diagnosisCode") = cboDiagnose.SelectedValue Then
                        foundDiagnosis = True
                    End If
                Next
                If foundDiagnosis Then
                    optTVR2008Subscription.Checked = True
                    _diagnosisIsInContract = True
                Else
                    optTVR2008Patient.Checked = True
                    _diagnosisIsInContract = False
                End If

            End If
        End If

        ' True only for contracts created the simplified way. The caller uses this to stop
        ' checking further contracts.
        If dr("CreationType") = Main.DentalCareContractCreationType.SimplifiedCreation Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Unless lists are loading, reloads treatment reference prices for the selected treatment GUID
    ''' (empty when none is selected). When a row is selected, it also reloads alternate-treatment
    ''' prices from the row's Insurance3_GUID. Once the combo is bound, it checks the patient's
    ''' dental care contracts for a nonzero diagnosis and always calls UpdateSio10T.
    ''' </summary>
    Private Sub cboDiagnose_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDiagnose.SelectedValueChanged

        If Not loadingSeTVR2008PriceList Then

            Dim selectedtreatment_GUID As String = ""
            If cboTreatment.SelectedValue IsNot Nothing Then selectedtreatment_GUID = cboTreatment.SelectedValue

            LoadReferencepriseListTreatment(selectedtreatment_GUID)

            If _rowSelected Then
                LoadReferencepriseListAlternateTreatment(DataKonv.IkkeNull(_selectedRow("Insurance3_GUID")))
            End If
        End If

        ' SelectedValue is compared with 0 only after both DisplayMember and ValueMember are set.
        If cboDiagnose.DisplayMember <> "" And cboDiagnose.ValueMember <> "" Then
            If cboDiagnose.SelectedValue <> 0 Then

                Dim ds As DataSet
                ds = OpusGlobal.Instance().DentalWebService.GetSeDentalCareContractByActorID_V3(OpusGlobal.Instance().ActiveCustomer.ActorID)

                If ds.Tables("SeDentalcareContract").Rows.Count <> 0 Then
                    Dim found As Boolean = False
                    Dim dr As DataRow
                    For Each dr In ds.Tables("SeDentalcareContract").Rows
                        ' After a simplified-creation contract is found, later rows are skipped,
                        ' so they cannot change the option buttons again.
                        If found = False Then
                            found = CheckDentalCareContract(dr, dr.GetChildRows("SeDentalcareContractDiagnosis"))
                        End If
                    Next
                End If

            End If
            UpdateSio10T()
        End If


    End Sub

    ''' <summary>
    ''' Builds label/code pairs for the information box. The alternate treatment takes precedence
    ''' over the treatment, and the diagnosis is added when nonzero. Nothing is shown if the list is
    ''' empty. Any result other than "Cancel" or an empty string is passed to Process.Start.
    ''' </summary>
    Private Sub cmdInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInfo.Click

        Dim sxList As New List(Of Tuple(Of String, String))

        If cboAlternateTreatment.SelectedValue > 0 Then
            sxList.Add(New Tuple(Of String, String)("Åtgärd", cboAlternateTreatment.SelectedValue.ToString))
        ElseIf IsNumeric(cboTreatment.SelectedValue) AndAlso cboTreatment.SelectedValue > 0 Then
            sxList.Add(New Tuple(Of String, String)("Åtgärd", cboTreatment.SelectedValue.ToString))
        End If

        If cboDiagnose.SelectedValue > 0 Then
            sxList.Add(New Tuple(Of String, String)("Tillstånd", cboDiagnose.SelectedValue.ToString))
        End If

        If sxList.Count > 0 Then
            Dim f As New OPUS.UI.Main.frmMessageBox(OPUS.UI.Main.MessageBoxMessageType.Information, sxList)
            f.ShowDialog()
            If f.Result <> "Cancel" And f.Result <> "" Then
                Process.Start(f.Result)
            End If
        End If

    End Sub
End Class
