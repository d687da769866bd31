' Handlers and helpers on the Journal form for Sjukra compensation claims, Sv3 examination forms,
' technician amount corrections and image and delete events. Most methods start from the current
' journal record in objJr.rs and read IDs such as RefTBID, TVRID or Sv3TreatmentId from it. The
' Sv3 methods load DataSets through DentalWebService, change or delete rows, and send the same
' DataSet back through the matching Insert call. The Sjukra restore path goes through
' RestoreIsSjukraRow, GetTreatments, CreateSjukraClaim, the reversal submit and then
' RestoreIsClaimMessage. Technician corrections add new Journal rows through ADO recordsets, and
' several menu handlers reset GLBLong to 0 when they finish.
Imports vb = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.ComponentModel
Imports System.Globalization
Imports OPUS.Data.Main
Imports System.Data.SqlClient
Imports log4net
Imports OPUS.Data
Imports OPUS.Data.Main.DocumentType
Imports OPUS.[Global]
Imports OPUS.UI.General
Imports OPUS.UI.Main

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Adds the given amount to RestBel of the one Betaling row with this id, using a single SQL
    ''' statement. The amount is formatted with the invariant culture, so 12.5 is written as 12.5
    ''' and not as 12,5 under a culture that uses a decimal comma.
    ''' </summary>
    Private Sub UpdateInvoiceAmount(ByVal affectedInvoiceId As Integer, ByVal amountToSubtract As Double)

        Dim SQL As String = String.Format("UPDATE Betaling SET RestBel = RestBel + {0} WHERE id = {1};",
           amountToSubtract.ToString(CultureInfo.InvariantCulture), CStr(affectedInvoiceId))
        AdoCon.Execute(SQL)

    End Sub




    ''' <summary>
    ''' Builds a claim from one claim row and the active customer. Business and dentist details come
    ''' from the row, and patient details come from OpusGlobal. When reverse is True the invoice
    ''' number gets a minus prefix, so row No 1234 becomes "-1234".
    ''' </summary>
    Private Function CreateSjukraClaim(ByVal row As DataRow, ByVal sjukraTreatments As List(Of BusinessLogic.Entities.Sjukra.SjukraTreatment), ByVal reverse As Boolean) As BusinessLogic.Entities.Sjukra.SjukraClaim
        Dim Claim As New BusinessLogic.Entities.Sjukra.SjukraClaim
        ' Declared as Object, so the ActiveCustomer members below are resolved late, at run time.
        Dim globals As Object = OpusGlobal.Instance
        Claim.BusinessName = CStr(row("BusinessName"))
        Claim.BusinessSSN = CStr(row("OrgNo"))
        Claim.DentistName = CStr(row("EmployeeName"))
        Claim.DentistSSN = CStr(row("EmployeeSSN"))
        Claim.PatientName = CStr(globals.ActiveCustomer.DisplayedName)
        Claim.PatientSSN = CStr(globals.ActiveCustomer.DisplayedPersonalNo)
        Claim.PatientId = CInt(globals.ActiveCustomer.ActorID)
        Claim.Treatments = sjukraTreatments
        If reverse Then
            Claim.InvoiceNumber = "-" & row("No")
        Else
            Claim.InvoiceNumber = CStr(row("No"))
        End If


        Claim.RecordId = CInt(row("ID"))
        ' Treatments are filtered before the total is read on the next line, so
        ' OriginalTotalCompensationAmount covers only the treatments that remain.
        Claim.RemoveNoSjukraTreatments()
        Claim.OriginalTotalCompensationAmount = Claim.TotalCompensationAmount
        ' A missing or null JournalDato falls back to the current date and time.
        If row("JournalDato") IsNot Nothing AndAlso Not IsDBNull(row("JournalDato")) Then
            Claim.JournalDate = CDate(row("JournalDato"))
        Else

            Claim.JournalDate = Date.Now
        End If

        Return Claim

    End Function


    ''' <summary>
    ''' Each received image adds its file name without the folder and counts RemainingFiles down by
    ''' one. The thumbnails are refreshed at 120 by 120 only when the count reaches exactly zero.
    ''' </summary>
    Private Sub VisiQuickImageReceived(ByVal sender As Object, ByVal e As OpusVisiQuickImageReceivedEventArgs)
        BitmapViewer1.Files.Add(IO.Path.GetFileName(e._fileName))
        BitmapViewer1.RemainingFiles -= 1
        If BitmapViewer1.RemainingFiles = 0 Then
            'All files received
            BitmapViewer1.RefreshImages(120, 120)
        End If
    End Sub

    ''' <summary>
    ''' Deletion goes ahead only when the frmBackupError dialog reports okContinue. In every other
    ''' case the event is cancelled. Refresh repaints the form after the modal dialog closes.
    ''' </summary>
    Private Sub DeleteReqeusted(ByVal sender As Object, ByVal e As CancelEventArgs)
        Dim fBackupError As New frmBackupError(CType(6, Short))
        fBackupError.ShowDialog()
        Refresh()
        If fBackupError.okContinue Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub




    ''' <summary>
    ''' Unlinks the current journal record from its Sv3 treatment, but only when all three
    ''' conditions hold: the record's Dato is today, and FaktID and BetID are both null. Dates are
    ''' compared as short-date strings, so the time of day is ignored. Returns True after saving,
    ''' False when the conditions fail, and False after showing the error on any exception.
    ''' </summary>
    Private Function RemoveSv3Connection() As Boolean
        Try
            If VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(vb.Now, "Short Date") _
      AndAlso IsDBNull(objJr.rs.Fields("FaktID").Value) _
      AndAlso IsDBNull(objJr.rs.Fields("BetID").Value) Then
                'Only deletes a sv3 treatment connection. Does not delete the form. Deletion only allowed on same day as RegDate
                Dim opg As OpusGlobal = OpusGlobal.Instance
                Dim sv3TreatmentId As Integer = CInt(objJr.rs.Fields("Sv3TreatmentId").Value)
                ' The treatment is looked up here by the first argument. RemoveExaminationFormSv3
                ' instead passes 0 first and RefTBID second.
                Dim ds As DataSet = opg.DentalWebService.GetSv3TreatmentFiById(sv3TreatmentId, 0)
                ' An empty result throws at this line, and the Catch turns that into False.
                Dim treatmentRow As DataRow = ds.Tables(0).Rows(0)
                treatmentRow("Journal_ID") = DBNull.Value
                treatmentRow("VisitDate") = DBNull.Value
                treatmentRow("ExaminationProvider") = DBNull.Value
                treatmentRow("ExaminationDate") = DBNull.Value
                treatmentRow("ExaminationLocation") = DBNull.Value
                treatmentRow("AnalyzingUnitName") = DBNull.Value
                treatmentRow("AnalyzingUnitIsPublicProvider") = DBNull.Value
                ds = opg.DentalWebService.InsertSv3TreatmentFi(ds)

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            VisErr(Me, ex, "Journal.RemoveSv3Connection")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes every Sv3 treatment row for RefTBID and then the form itself. It returns False
    ''' without deleting anything while any of those rows still has a Journal_ID, so each connection
    ''' must first be removed, for example through RemoveSv3Connection.
    ''' </summary>
    Private Function RemoveExaminationFormSv3() As Boolean
        Try
            Dim opg As OpusGlobal = OpusGlobal.Instance

            Dim treatmentId As Integer = CInt(objJr.rs.Fields("RefTBID").Value)

            Dim ds As DataSet = opg.DentalWebService.GetSv3TreatmentFiById(0, treatmentId)
            For Each row As DataRow In ds.Tables(0).Rows
                If Not IsDBNull(row("Journal_ID")) Then
                    Return False
                End If
            Next
            ' This loop runs only after the first loop has found no linked row, so either none of
            ' the rows are deleted or all of them are.
            For Each row As DataRow In ds.Tables(0).Rows
                row.Delete()
            Next
            ' With no treatment rows there are no changes, and the service call is skipped.
            If ds.HasChanges() Then
                ds = opg.DentalWebService.InsertSv3TreatmentFi(ds)
                ds.AcceptChanges()
            End If

            Dim dsForm As DataSet = opg.DentalWebService.GetSv3FormFiById(treatmentId)
            ' Rows(0) expects the form to exist. An empty result throws, and the Catch returns
            ' False.
            dsForm.Tables(0).Rows(0).Delete()
            dsForm = opg.DentalWebService.InsertSv3FormFi(dsForm)
            dsForm.AcceptChanges()

            Return True
        Catch ex As Exception
            VisErr(Me, ex, "Journal.RemoveExaminationFormSv3")
            Return False
        End Try
    End Function



    Private Sub mnuPrintSv3FormFi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPrintSv3FormFi.Click
        Try
            Dim treatmentId As Integer = CInt(objJr.rs.Fields("RefTBID").Value)

            ' True only when the UI language code is "sv". A Finnish UI ("fi") prints with
            ' modernReports set to False.
            Dim modernReports As Boolean = Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName.Equals("sv")

            PrintSv3Reports(treatmentId, modernReports, Nothing, Nothing)
            GLBLong = 0
        Catch ex As Exception
            VisErr(Me, ex, "Journal.mnuPrintSv3FormFi_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the examination form only when OpusLang is Finnish, passing True as the second
    ''' argument. The edit handler below is the same except that it passes False.
    ''' </summary>
    Private Sub mnuGetSv3FormFi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGetSv3FormFi.Click
        Try
            Dim treatmentId As Integer = CInt(objJr.rs.Fields("RefTBID").Value)
            If OpusLang = OpusLanguage.Finnish Then
                Dim fExaminationFi As New frmExaminationRptFiSv3(treatmentId, True)
                fExaminationFi.ShowDialog()
            End If
            GLBLong = 0
        Catch ex As Exception
            VisErr(Me, ex, "Journal.mnuGetSv3FormFi_Click")
        End Try
    End Sub

    Private Sub mnuEditSv3FormFi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditSv3FormFi.Click
        Try
            Dim treatmentId As Integer = CInt(objJr.rs.Fields("RefTBID").Value)
            If OpusLang = OpusLanguage.Finnish Then
                Dim fExaminationFi As New frmExaminationRptFiSv3(treatmentId, False)
                fExaminationFi.ShowDialog()
            End If
            GLBLong = 0
        Catch ex As Exception
            VisErr(Me, ex, "Journal.mnuGetSv3FormFi_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Checks the active customer's uninvoiced lines against Sjukra. It stops with a message when
    ''' there are no lines or when the connection check fails. Matching rows are adjusted
    ''' automatically, while other mismatched rows are adjusted only when the user confirms.
    ''' </summary>
    Private Sub ValidateIsCompensation()

        Dim opg As OpusGlobal = OpusGlobal.Instance()
        Dim Adjuster As New BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra.SjukraCompensationAdjuster(opg.LoginInfo.ConnectionString)

        Dim rows = Adjuster.GetUnInvoicedLines(opg.ActiveCustomer.ActorID, opg.ActiveBusiness.BLID)

        If Not rows.Any Then
            OPUS.UI.General.UserMessage.ShowInformation(Me, "No lines to validate")
            Exit Sub
        End If
        Dim sjukraService = New BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra.SjukraService(OpusGlobal.Instance().ActiveBusiness.ActorID, 600)

        If Not sjukraService.CheckSjukraConnection() Then
            OPUS.UI.General.UserMessage.ShowInformation(Me, "Can not connect to Sjukra. Check that you have a working internet connection, and that there are no service outages at sjukra")
            Exit Sub
        End If

        Dim invalidRows As New List(Of BusinessLogic.Entities.Sjukra.SjukraValidationResult), validRows As New List(Of BusinessLogic.Entities.Sjukra.SjukraValidationResult)

        For Each row In rows
            ' Only lines from the last 14 days are validated, compared by date alone. A line
            ' treated on 1 March is checked up to 15 March and skipped from 16 March.
            If row.TreatmentDate.AddDays(14).Date >= Date.Now.Date Then
                Dim v = sjukraService.ValidateTreatementCompensation(row)
                ' NeedsNoSjukraAdjustment is tested first. A row that matches it is queued without
                ' asking and gets PatientClass NoSjukra. Only other rows reach NeedsAdjustment and
                ' the question, and a No answer leaves that row unchanged.
                If modIslandsk.NeedsNoSjukraAdjustment(v, row) Then
                    invalidRows.Add(v)
                    v.PatientClass = OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs.NoSjukra.ToString()
                ElseIf modIslandsk.NeedsAdjustment(v, row) Then
                    If UserMessage.ShowQuestion(Me, "The row is not valid according to Sjukra. Do you want to adjust the compensation amount to match the amount specified by Sjukra?") =
                        System.Windows.Forms.DialogResult.Yes Then
                        validRows.Add(v)
                    End If
                End If
            End If

        Next

        ' Unlike the confirmed rows below, this update has no local Try. A failure here leaves the
        ' method before validRows are applied.
        If invalidRows.Count > 0 Then

            Adjuster.AdjustClaimAmount(invalidRows)
            OPUS.UI.General.UserMessage.ShowInformation(Me, String.Format(ProjectResources.FAKTKVIT_SjukraEalmRowsAutoChanged, invalidRows.Count))

        End If

        If validRows.Count > 0 Then
            Try

                Adjuster.AdjustClaimAmount(validRows)
                OPUS.UI.General.UserMessage.ShowInformation(Me, "The compensation of the treatments were updated.")

            Catch ex As Exception

                ' Formatting ex itself puts the full exception text, including the stack trace,
                ' into the message.
                Dim errorMessage = String.Format("The compensation was not updated. The following error occured: {0}", ex)

                UserMessage.ShowError(Me, errorMessage)

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Corrects a technician amount by adding rows instead of editing one. After the dialog returns
    ''' OK, the source row is marked, then a reversal row and an adjustment row are added. Each new
    ''' row is marked as well. For example, Hon 500 and TechnicanAmount 200 corrected to 250 give a
    ''' reversal row of -500 and -200, and an adjustment row with TechnicanAmount 250.
    ''' </summary>
    Private Sub mnuChangeTechnicianAmount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim rs As ADODB.Recordset = Nothing
        Try

            GLBLong = 0

            ' CSng makes these values Single despite the dbl prefix.
            Dim dblBaseTechnicanAmount = CSng(IkkeNullTall(objJr.rs.Fields("Hon").Value))

            Dim dblNewTechnicanAmount = CSng(IkkeNullTall(objJr.rs.Fields("TechnicanAmount").Value))

            ' Tells the dialog whether this row was already corrected before.
            Dim hasAlreadyMadeCorrection = CheckIfRowHasCorrectedDentalTechnicianAmount(CInt(objJr.rs.Fields("ID").Value))

            Dim fChangeTechnicianAmount As New frmChangeTechnicianAmount(dblNewTechnicanAmount, dblBaseTechnicanAmount, hasAlreadyMadeCorrection)

            If fChangeTechnicianAmount.ShowDialog() <> DialogResult.OK Then
                Return
            End If

            dblNewTechnicanAmount = fChangeTechnicianAmount.TechnicianAmout

            MarkRowAsHavingCorrectedDentalTechnicianAmount(CInt(objJr.rs.Fields("ID").Value), CStr(objJr.rs.Fields("Tekst").Value), CType(objJr.rs.Fields("Kode").Value, Short))

            ' Remove all tech amount
            rs = New ADODB.Recordset
            ' WHERE 0 = 1 returns no rows. This opens an empty, updatable keyset recordset used
            ' only to append one new Journal row.
            rs.Open("SELECT * FROM Journal WHERE 0 = 1", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            rs.AddNew()

            InitNewCorrectedDentalTechnicianRow(rs)

            ' Each column is negated only when it holds a value, so a null Hon or TechnicanAmount
            ' is left to whatever InitNewCorrectedDentalTechnicianRow set.
            If Not IsDBNull(objJr.rs.Fields("Hon").Value) Then
                ' Remove Amount
                rs.Fields("Hon").Value = -CType(objJr.rs.Fields("Hon").Value, Single)
            End If

            If Not IsDBNull(objJr.rs.Fields("TechnicanAmount").Value) Then
                ' Remove Amount
                rs.Fields("TechnicanAmount").Value = -CType(objJr.rs.Fields("TechnicanAmount").Value, Single)
            End If

            ' The reversal text is the adjusted label, today's short date and the original Tekst.
            ' For example, the label, then " 01.03.2024: ", then "Crown".
            rs.Fields("Tekst").Value = (ProjectResources.frmJournal_Adjusted & " " & Now.ToShortDateString & ": ") + objJr.rs.Fields("Tekst").Value

            ' Fordeling is set to "P" only when the language is English. The adjustment row below
            ' does the same.
            If OpusLang = OpusLanguage.English Then
                rs.Fields("Fordeling").Value = "P"
            End If

            rs.Update()

            ' ID is read after Update, so the marker uses the key of the row just stored.
            MarkRowAsHavingCorrectedDentalTechnicianAmount(CInt(rs.Fields("ID").Value), CStr(rs.Fields("Tekst").Value), CType(rs.Fields("Kode").Value, Short))

            rs.Close()

            ' Add the adjustment row
            rs = New ADODB.Recordset
            rs.Open("SELECT * FROM Journal WHERE 0 = 1", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            rs.AddNew()

            InitNewCorrectedDentalTechnicianRow(rs)

            rs.Fields("TechnicanAmount").Value = dblNewTechnicanAmount

            rs.Fields("Tekst").Value = (ProjectResources.frmJournal_Adjustment & " " & Now.ToShortDateString & ": ") + objJr.rs.Fields("Tekst").Value

            If OpusLang = OpusLanguage.English Then
                rs.Fields("Fordeling").Value = "P"
            End If

            rs.Update()

            MarkRowAsHavingCorrectedDentalTechnicianAmount(CInt(rs.Fields("ID").Value), CStr(rs.Fields("Tekst").Value), CType(rs.Fields("Kode").Value, Short))

            rs.Close()

            ' Refreshes the dental forms only after both new rows are stored.
            OpusGlobal.Instance.DoRefreshDentalForms(Me, True, False)

        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "Journal.mnuChangeTechnicianAmount_Click")
        Finally
            ' Runs when an exception left rs open. A pending AddNew is cancelled before closing,
            ' so the half-filled row is not saved. On the normal path rs is already closed, and
            ' this check skips it.
            If rs IsNot Nothing AndAlso (rs.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then
                If rs.EditMode <> ADODB.EditModeEnum.adEditNone Then rs.CancelUpdate()
                rs.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Reads the claim rows for TVRID and takes PID from the first row, so at least one row is
    ''' expected. The invoiced extracted superfluous teeth for that PID are loaded once and shared
    ''' by every GetTreatment call.
    ''' </summary>
    Private Function GetTreatments(ByVal TVRID As Integer, ByVal facade As OPUS.DataAccess.Dental.SjukraFacade) As List(Of BusinessLogic.Entities.Sjukra.SjukraTreatment)

        Dim ds As DataSet = facade.GtalsaNixIDsInTreatment(TVRID)

        Dim Adjuster As New BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra.SjukraCompensationAdjuster(OpusGlobal.Instance().LoginInfo.ConnectionString)

        Dim pid = Convert.ToInt32(ds.Tables(0).Rows(0)("PID"))

        Dim superfluousTeethHelper As New BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra.SjukraSuperfluousHelper(OpusGlobal.Instance().LoginInfo.ConnectionString)
        Dim extractedTeeth As BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra.InvoicedExtractedSuperfluousTeeth = superfluousTeethHelper.GetInvoicedExtractedSuperfluousTeeth(pid)

        ' Each row of the claim read again by its ID, with the superfluous teeth already invoiced.
        Dim treatments As New List(Of BusinessLogic.Entities.Sjukra.SjukraTreatment)
        For Each r As DataRow In ds.Tables(0).Rows
            treatments.Add(Adjuster.GetTreatment(CInt(r("ID")), extractedTeeth))
        Next
        Return treatments

    End Function

    ''' <summary>
    ''' Reverses the Sjukra claim of the current record's TVRID and does nothing when no claim row
    ''' exists. The reversed claim gets the negative invoice number and uses RequestID as
    ''' ClaimResponseId. It is sent only when ValidateTreatmentsRestore returns True.
    ''' </summary>
    Private Sub RestoreIsSjukraRow()

        Dim opg As OpusGlobal = OpusGlobal.Instance()

        Dim invalidRows As New List(Of BusinessLogic.Entities.Sjukra.SjukraValidationResult), validRows As New List(Of BusinessLogic.Entities.Sjukra.SjukraTreatment)

        Dim sjukraFacade As New OPUS.DataAccess.Dental.SjukraFacade(opg.LoginInfo)

        Dim ds As DataSet = sjukraFacade.GtalsaNixRow(CInt(objJr.rs.Fields("TVRID").Value))

        If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then

            Dim rowValue = ds.Tables(0).Rows(0)

            Dim treatments As List(Of BusinessLogic.Entities.Sjukra.SjukraTreatment) = GetTreatments(CInt(rowValue("TVRID")), sjukraFacade)


            Dim claim = CreateSjukraClaim(rowValue, treatments, True)
            claim.ClaimResponseId = CInt(rowValue("RequestID"))

            Dim sjukraService As New BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra.SjukraService(opg.ActiveBusiness.ActorID, 600)
            ' Without a ServiceClient there is no Sjukra login, so the user is warned and nothing
            ' is sent.
            If sjukraService.ServiceClient Is Nothing Then
                OPUS.UI.General.UserMessage.ShowWarning(Me, "No login to Sjukra is set, please set this in external services under ""This Office""")
                Exit Sub
            End If
            If sjukraService.ValidateTreatmentsRestore(treatments, invalidRows, validRows) Then
                Try
                    Dim sender As New BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra.ClaimSubmitter(sjukraService, opg.LoginInfo.ConnectionString)
                    ' The reversal is sent first. If it throws, the journal records are left
                    ' untouched and only the error message is shown. VelgFraBase then reloads the
                    ' journal after the records are restored.
                    sender.ReverseClaim(claim)
                    RestoreIsClaimMessage(sjukraFacade, claim, rowValue)
                    VelgFraBase(True, False)
                Catch ex As Exception
                    MessageBox.Show("Error when resending claim:" & Environment.NewLine & ex.Message)
                End Try
            End If
        End If


    End Sub

    ''' <summary>
    ''' Calls JOURNAL1.pAterforJournal for each record with the claim's TVRID, except rows with Kode
    ''' 22000. It then records the restore on the claim through UpdateRestoredRecordID, after all
    ''' the records are processed.
    ''' </summary>
    Private Sub RestoreIsClaimMessage(ByVal facade As OPUS.DataAccess.Dental.SjukraFacade, ByVal claim As BusinessLogic.Entities.Sjukra.SjukraClaim, ByVal claimRow As DataRow)

        Dim recordFacade As New OPUS.DataAccess.Dental.RecordFacade(OpusGlobal.Instance().LoginInfo)
        Dim rowset As DataSet = recordFacade.GetRecordsByTVRID(CType(claimRow("TVRID"), Integer))
        Dim result As Boolean

        For Each rec As DataRow In rowset.Tables(0).Rows
            If Not CType(rec("Kode"), Short) = 22000 Then
                JOURNAL1.pAterforJournal(CInt(rec("ID")), result, -1, Nothing, -1)
            End If
        Next
        facade.UpdateRestoredRecordID(claim)

    End Sub
End Class
