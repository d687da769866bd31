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

    Private Sub UpdateInvoiceAmount(ByVal affectedInvoiceId As Integer, ByVal amountToSubtract As Double)

        ' The amount is formatted with the invariant culture so the SQL always gets a point as
        ' decimal separator, whatever the user's locale. For example, 12.5 becomes "12.5", not
        ' "12,5", which would break the statement.
        Dim SQL As String = String.Format("UPDATE Betaling SET RestBel = RestBel + {0} WHERE id = {1};",
           amountToSubtract.ToString(CultureInfo.InvariantCulture), CStr(affectedInvoiceId))
        AdoCon.Execute(SQL)

    End Sub




    Private Function CreateSjukraClaim(ByVal row As DataRow, ByVal sjukraTreatments As List(Of BusinessLogic.Entities.Sjukra.SjukraTreatment), ByVal reverse As Boolean) As BusinessLogic.Entities.Sjukra.SjukraClaim
        Dim Claim As New BusinessLogic.Entities.Sjukra.SjukraClaim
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
            ' The reversal uses the negated invoice number; No = 1234 gives "-1234".
            Claim.InvoiceNumber = "-" & row("No")
        Else
            Claim.InvoiceNumber = CStr(row("No"))
        End If


        Claim.RecordId = CInt(row("ID"))
        ' Treatments without Sjukra are removed before the total is saved, so the original total
        ' leaves them out.
        Claim.RemoveNoSjukraTreatments()
        Claim.OriginalTotalCompensationAmount = Claim.TotalCompensationAmount
        ' A missing or DBNull journal date falls back to the current time.
        If row("JournalDato") IsNot Nothing AndAlso Not IsDBNull(row("JournalDato")) Then
            Claim.JournalDate = CDate(row("JournalDato"))
        Else

            Claim.JournalDate = Date.Now
        End If

        Return Claim

    End Function


    Private Sub VisiQuickImageReceived(ByVal sender As Object, ByVal e As OpusVisiQuickImageReceivedEventArgs)
        BitmapViewer1.Files.Add(IO.Path.GetFileName(e._fileName))
        ' The images are refreshed once, when the last expected file arrives. If the count goes
        ' past zero, no refresh happens.
        BitmapViewer1.RemainingFiles -= 1
        If BitmapViewer1.RemainingFiles = 0 Then
            'All files received
            BitmapViewer1.RefreshImages(120, 120)
        End If
    End Sub

    Private Sub DeleteReqeusted(ByVal sender As Object, ByVal e As CancelEventArgs)
        Dim fBackupError As New frmBackupError(CType(6, Short))
        fBackupError.ShowDialog()
        Refresh()
        ' The delete goes ahead only when the dialog confirms; closing it any other way cancels.
        If fBackupError.okContinue Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub




    Private Function RemoveSv3Connection() As Boolean
        Try
            ' Comparing formatted short dates ignores the time of day. The link can be removed
            ' only on the journal date, and only while the row has no invoice (FaktID) and no
            ' payment (BetID).
            If VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(vb.Now, "Short Date") _
      AndAlso IsDBNull(objJr.rs.Fields("FaktID").Value) _
      AndAlso IsDBNull(objJr.rs.Fields("BetID").Value) Then
                'Only deletes a sv3 treatment connection. Does not delete the form. Deletion only allowed on same day as RegDate
                Dim opg As OpusGlobal = OpusGlobal.Instance
                Dim sv3TreatmentId As Integer = CInt(objJr.rs.Fields("Sv3TreatmentId").Value)
                ' The lookup is by sv3 treatment id here, while RemoveExaminationFormSv3 looks up
                ' by treatment id. Rows(0) requires the treatment to exist.
                Dim ds As DataSet = opg.DentalWebService.GetSv3TreatmentFiById(sv3TreatmentId, 0)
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

    Private Function RemoveExaminationFormSv3() As Boolean
        Try
            Dim opg As OpusGlobal = OpusGlobal.Instance

            Dim treatmentId As Integer = CInt(objJr.rs.Fields("RefTBID").Value)

            Dim ds As DataSet = opg.DentalWebService.GetSv3TreatmentFiById(0, treatmentId)
            ' If any treatment is still linked to a journal row, the method returns before
            ' deleting anything, so no partial removal happens.
            For Each row As DataRow In ds.Tables(0).Rows
                If Not IsDBNull(row("Journal_ID")) Then
                    Return False
                End If
            Next
            For Each row As DataRow In ds.Tables(0).Rows
                row.Delete()
            Next
            ' With no treatment rows there are no changes, and the service call is skipped.
            If ds.HasChanges() Then
                ds = opg.DentalWebService.InsertSv3TreatmentFi(ds)
                ds.AcceptChanges()
            End If

            Dim dsForm As DataSet = opg.DentalWebService.GetSv3FormFiById(treatmentId)
            ' The form must exist; a missing row throws and the method returns False after the
            ' treatments were already deleted.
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

            ' Modern reports are used only when the UI language is Swedish.
            Dim modernReports As Boolean = Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName.Equals("sv")

            PrintSv3Reports(treatmentId, modernReports, Nothing, Nothing)
            GLBLong = 0
        Catch ex As Exception
            VisErr(Me, ex, "Journal.mnuPrintSv3FormFi_Click")
        End Try
    End Sub

    Private Sub mnuGetSv3FormFi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGetSv3FormFi.Click
        Try
            Dim treatmentId As Integer = CInt(objJr.rs.Fields("RefTBID").Value)
            ' The form opens only when the language is Finnish. Otherwise the click does nothing
            ' except reset GLBLong.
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
End Class
