' Collects the certificate form's inputs into column/value pairs and saves them as one
' rptFDoctorCert row, inserting a new row or updating an existing one. The two journal methods
' write a Journal row that points at a report through RefTBID, or rewrite an existing journal row
' by its ID. The remaining handlers enable or disable dependent inputs as their checkbox or radio
' button changes. Three buttons fill code and text boxes from a modal diagnosis picker, which
' hands back its result through the shared GLBString and GLBString2 fields.
#Region "Imports"

Imports System.Text
Imports System.Windows.Forms.DateTimePicker
Imports OPUS.UI.General
Imports OPUS.[Global]
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#End Region

Partial Friend Class frmRptFDoctorCert2
    Inherits OPUS.UI.General.frmBase

#Region "Exposed Props"

#End Region


#Region "Private Methods"

    ''' <summary>
    ''' Returns the report row id. When existingReportId is 0 it inserts, stores the new identity in
    ''' ReportId and returns it; otherwise it updates that row and returns existingReportId
    ''' unchanged. Parameter names are used verbatim as column names, so they must match the table's
    ''' columns exactly as spelled here.
    ''' </summary>
    Private Function SaveReportData(ByVal ADOTempCon As ADODB.Connection, ByVal existingReportId As Integer) As Integer
        Dim oQueryGenerator As New QueryGenerator("rptFDoctorCert")

        ' Every save ties the row to the current global BID, RID and PID values.
        oQueryGenerator.AddParameter("BID", pubWID.ToString)
        oQueryGenerator.AddParameter("RID", pubCID.ToString)
        oQueryGenerator.AddParameter("PID", GLBPID.ToString)

        ' Purpose is 0 or 1 for the first two radio buttons and 2 in every other case, including
        ' when neither is checked. Only case 2 sends PurposeOtherDescription, so an update that
        ' moves away from "other" leaves the stored description as it was.
        Dim val As Integer
        If rbSicknessBenefit.Checked = True Then
            val = 0
        ElseIf rbStatementOfOccupationalHealth.Checked = True Then
            val = 1
        Else
            val = 2
            oQueryGenerator.AddParameter("PurposeOtherDescription", txtReasonOther.Text)
        End If
        oQueryGenerator.AddParameter("Purpose", val.ToString)

        oQueryGenerator.AddParameter("Employment", txtEmployment.Text)
        oQueryGenerator.AddParameter("Occupation", txtOccupation.Text)
        oQueryGenerator.AddParameter("Employeer", txtEmployeer.Text)
        oQueryGenerator.AddParameter("Handicap", txtHandicap.Text)

        oQueryGenerator.AddParameter("PrimaryDiseaseCode", txtPrimaryAfflictionCode.Text)
        oQueryGenerator.AddParameter("WorkCapicityReduction", txtWorkCapacity.Text)

        oQueryGenerator.AddParameter("OtherDisease1Code", txtOtherDiseaseCode.Text)
        oQueryGenerator.AddParameter("OtherDisease2", txtOtherDisease2.Text)
        oQueryGenerator.AddParameter("OtherDisease2Code", txtOtherDisease2Code.Text)

        ' The Boolean overload stores each checkbox state as '1' or '0'.
        oQueryGenerator.AddParameter("ConcernAccidentWork", chkAccidentWork.Checked)
        oQueryGenerator.AddParameter("ConcernAccidentSpareTime", chkAccidentSpareTime.Checked)
        oQueryGenerator.AddParameter("ConcernAccidentTraffic", chkTrafficInjury.Checked)
        oQueryGenerator.AddParameter("ConcernAccidentOther", chkAccidentOther.Checked)

        ' Optional columns are only sent when their checkbox is on. On update, an omitted column
        ' is absent from the SET list, so its earlier value stays.
        If chkAccidentOther.Checked Then
            oQueryGenerator.AddParameter("ConcernAccidentOtherDescription", txtAccidentOther.Text)
        End If

        oQueryGenerator.AddParameter("ConcernOccupationalDisease", chkWorkInjury.Checked)
        ' This description is sent on every save, even while chkWorkInjury is off and its box is
        ' disabled.
        oQueryGenerator.AddParameter("ConcernOccupationalDiseaseDescription", txtOccupationalDiseaseDescription.Text)

        oQueryGenerator.AddParameter("ConcernDonation", chkOrganDonation.Checked)

        If chkOrganDonation.Checked Then
            ' Dates are written as a four-digit year, two-digit month and two-digit day separated
            ' by dots, with the time part dropped.
            oQueryGenerator.AddParameter("ConcernDonorExamDate", dtpDonorExamDate.Value.ToString("yyyy.MM.dd"))
            oQueryGenerator.AddParameter("ConcernDonationDate", dtpDonationDate.Value.ToString("yyyy.MM.dd"))

            oQueryGenerator.AddParameter("ConcernDonatedTissue", txtDonatedTissue.Text)
        End If

        ' These three dates are sent on every save, whatever their pickers show.
        oQueryGenerator.AddParameter("WorkCapicityDate", dtpWorkCapacityDate.Value.ToString("yyyy.MM.dd"))
        oQueryGenerator.AddParameter("IncapacityPeriodStart", dtpIncapacityStart.Value.ToString("yyyy.MM.dd"))
        oQueryGenerator.AddParameter("IncapacityPeriodEnd", dtpIncapacityEnd.Value.ToString("yyyy.MM.dd"))

        oQueryGenerator.AddParameter("RehabNoNeed", chkRehabNotNeeded.Checked)
        oQueryGenerator.AddParameter("RehabInvestigation", chkRehabExamination.Checked)
        oQueryGenerator.AddParameter("RehabReferred", chkRehabRefered.Checked)
        oQueryGenerator.AddParameter("RehabRecommendedMed", chkRehabMedical.Checked)
        oQueryGenerator.AddParameter("RehabRecommendedWork", chkRehabVocational.Checked)
        oQueryGenerator.AddParameter("RehabReferredTo", txtRehabWhere.Text)

        oQueryGenerator.AddParameter("FurtherWorkPossibilities", txtStatementInvestigation.Text)
        oQueryGenerator.AddParameter("RemainingCapacity", txtStatementWorkCapacity.Text)
        oQueryGenerator.AddParameter("AdditionalInfo", txtAdditionalInfo.Text)
        oQueryGenerator.AddParameter("AdditionalInfoAttached", chkAdditionalInfoInSeparateDocument.Checked)

        If existingReportId = 0 Then
            ADOTempCon.Execute(oQueryGenerator.CreateInsertQuery)
            ' @@Identity is read on the same connection directly after the insert, so it gives
            ' that insert's new id as long as nothing else inserts on the connection in between.
            ReportId = CInt(sqlGet("Select @@Identity", False, ADOTempCon))
            Return ReportId
        Else
            ADOTempCon.Execute(oQueryGenerator.CreateUpdateQuery(existingReportId))
            Return existingReportId
        End If
    End Function

    ''' <summary>
    ''' Inserts a Journal row that refers to report lngId through RefTBID. Text comes from resource
    ''' 8926, KODE is 22303, CodeX is 1, CodeY is 1 only when showInSwedish is set, Status is 'U'
    ''' and Fakturert is 0. The ID column is left to the database.
    ''' </summary>
    Private Sub CreateNewJournalEntry(ByVal ADOTempCon As ADODB.Connection, ByVal lngId As Integer, showInSwedish As Boolean)

        Dim strSQL As String
        ' The twelve values appended below must follow this column order exactly.
        strSQL = "INSERT INTO Journal (PID,Tekst,BID,RID,User_ID,Dato,KODE,CodeX,CodeY,Status,Fakturert, RefTBID) values ("

        'ID: NOT STUFF BECAUSE IT IS AUTOINCREMENT
        'PID
        strSQL = strSQL & GLBPID & ","
        'Tekst
        strSQL = strSQL & "'" & VB6.LoadResString(8926) & "',"
        'BID
        strSQL = strSQL & pubWID & ","
        'RID
        strSQL = strSQL & pubCID & ","

        'User_ID
        strSQL = strSQL & OpusGlobal.Instance.ActiveUser.UserID.ToString & ","
        'Dato
        strSQL = strSQL & sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ","
        'KODE
        strSQL = strSQL & 22303 & ","
        'CodeX
        strSQL = strSQL & "1,"
        'CodeY
        strSQL = strSQL & If(showInSwedish, "1", "0") & ","
        'Status
        strSQL = strSQL & "'U',"
        'Fakturert
        strSQL = strSQL & "0, "
        'RefTBID
        strSQL = strSQL & lngId & ")"

        ADOTempCon.Execute(strSQL)
    End Sub

    ''' <summary>
    ''' Rewrites text, date, codes, status, Fakturert and user on the Journal row with ID
    ''' journalRowId. PID, BID, RID, KODE and RefTBID keep their stored values.
    ''' </summary>
    Private Sub UpdateCurrentJournalEntry(ByVal ADOTempCon As ADODB.Connection, ByVal journalRowId As Integer, ByVal showInSwedish As Boolean)
        Dim strSQL = "UPDATE Journal SET Tekst= '{0}', Dato={1}, CodeX={2},CodeY='{3}',Status='{4}',Fakturert={5}, User_ID={6} Where ID = {7}"
        ' Placeholders {0} to {7} are filled in argument order, and journalRowId lands in the
        ' WHERE clause. Dato combines today's date with the current time, as on insert.
        strSQL = String.Format(strSQL, VB6.LoadResString(8926), sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")), "1", If(showInSwedish, "1", "0"), "U", "0", OpusGlobal.Instance.ActiveUser.UserID.ToString, journalRowId)

        ADOTempCon.Execute(strSQL)
    End Sub


    ''' <summary>
    ''' These handlers keep a dependent input enabled only while its option is selected. Any text
    ''' already typed stays in the control.
    ''' </summary>
    Private Sub rbOtherReason_CheckedChanged(sender As Object, e As EventArgs) Handles rbReasonOther.CheckedChanged
        txtReasonOther.Enabled = rbReasonOther.Checked
    End Sub

    Private Sub chkAccidentOther_CheckedChanged(sender As Object, e As EventArgs) Handles chkAccidentOther.CheckedChanged
        txtAccidentOther.Enabled = chkAccidentOther.Checked
    End Sub

    Private Sub chkTrafficInjury_CheckedChanged(sender As Object, e As EventArgs) Handles chkTrafficInjury.CheckedChanged

    End Sub

    Private Sub chkConcern2_CheckedChanged(sender As Object, e As EventArgs) Handles chkAccidentSpareTime.CheckedChanged

    End Sub

    Private Sub chkConcern1_CheckedChanged(sender As Object, e As EventArgs) Handles chkAccidentWork.CheckedChanged

    End Sub

    Private Sub chkRehab3_CheckedChanged(sender As Object, e As EventArgs) Handles chkRehabRefered.CheckedChanged
        txtRehabWhere.Enabled = chkRehabRefered.Checked
    End Sub

    ''' <summary>
    ''' Both shared strings are cleared before the modal picker opens, so leftovers from an earlier
    ''' pick are not mistaken for a new choice. Once it closes, the boxes are filled only if both
    ''' were set: GLBString2 as the code and GLBString as the text. Both are cleared again
    ''' afterwards.
    ''' </summary>
    Private Sub btnAddPrimaryAffliction_Click(sender As Object, e As EventArgs) Handles btnAddPrimaryAffliction.Click
        Dim frmTemp As frm_VelgDiagnose
        Try
            GLBString = ""
            GLBString2 = ""
            frmTemp = New frm_VelgDiagnose
            frmTemp.FormType = 0  'Åpnes for å vise frmTemp.cmdSaveClose
            frmTemp.ShowDialog()
            If GLBString <> "" And GLBString2 <> "" Then
                Me.txtPrimaryAfflictionCode.Text = GLBString2
                Me.txtHandicap.Text = GLBString
            End If
            GLBString = ""
            GLBString2 = ""
        Catch ex As Exception
            UserMessage.ShowError("Failed to retrieve disease classfications. The encountered error is " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same picker flow as the primary button, but the result goes into txtOtherDiseaseCode and
    ''' txtWorkCapacity.
    ''' </summary>
    Private Sub btnAddSecondaryAffliction_Click(sender As Object, e As EventArgs) Handles btnAddSecondaryAffliction.Click
        Dim frmTemp As frm_VelgDiagnose
        Try
            GLBString = ""
            GLBString2 = ""
            frmTemp = New frm_VelgDiagnose
            frmTemp.FormType = 0  'Åpnes for å vise frmTemp.cmdSaveClose
            frmTemp.ShowDialog()
            If GLBString <> "" And GLBString2 <> "" Then
                Me.txtOtherDiseaseCode.Text = GLBString2
                Me.txtWorkCapacity.Text = GLBString
            End If
            GLBString = ""
            GLBString2 = ""
        Catch ex As Exception
            UserMessage.ShowError("Failed to retrieve disease classfications. The encountered error is " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same picker flow again, filling txtOtherDisease2Code and txtOtherDisease2.
    ''' </summary>
    Private Sub btnAddAnotherSecondaryAffliction_Click(sender As Object, e As EventArgs) Handles btnAddAnotherSecondaryAffliction.Click
        Dim frmTemp As frm_VelgDiagnose
        Try
            GLBString = ""
            GLBString2 = ""
            frmTemp = New frm_VelgDiagnose
            frmTemp.FormType = 0   'Åpnes for å vise frmTemp.cmdSaveClose
            frmTemp.ShowDialog()
            If GLBString <> "" And GLBString2 <> "" Then
                Me.txtOtherDisease2Code.Text = GLBString2
                Me.txtOtherDisease2.Text = GLBString
            End If
            GLBString = ""
            GLBString2 = ""
        Catch ex As Exception
            UserMessage.ShowError("Failed to retrieve disease classfications. The encountered error is " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Enables the three donation inputs together. This matches SaveReportData, which sends them
    ''' only while chkOrganDonation is checked.
    ''' </summary>
    Private Sub chkOrganDonation_CheckedChanged(sender As Object, e As EventArgs) Handles chkOrganDonation.CheckedChanged
        txtDonatedTissue.Enabled = chkOrganDonation.Checked
        dtpDonationDate.Enabled = chkOrganDonation.Checked
        dtpDonorExamDate.Enabled = chkOrganDonation.Checked
    End Sub

    Private Sub chkWorkInjury_CheckedChanged(sender As Object, e As EventArgs) Handles chkWorkInjury.CheckedChanged
        txtOccupationalDiseaseDescription.Enabled = chkWorkInjury.Checked
    End Sub

#End Region

#Region "Private Properites"

    'Used for the sole purpose of generating a insert/update queries based on the controls in this Form
    Private Class QueryGenerator
        ''' <summary>
        ''' Table name used by both the INSERT and the UPDATE statements.
        ''' </summary>
        Private ReadOnly _tableName As String

        ''' <summary>
        ''' Maps column name to value. Re-adding a name overwrites its value, so each column appears
        ''' at most once in a query.
        ''' </summary>
        Private _parameters As Dictionary(Of String, String) = New Dictionary(Of String, String)

        Public Sub New(ByVal tableName As String)
            _tableName = tableName
        End Sub

        ''' <summary>
        ''' Converts True to "1" and False to "0" before storing.
        ''' </summary>
        Public Sub AddParameter(ByVal parameterName As String, ByVal parameterValue As Boolean)
            AddParameter(parameterName, If(parameterValue = True, "1", "0"))
        End Sub

        ''' <summary>
        ''' Throws ArgumentException for a null or whitespace name. The value is stored as given,
        ''' Nothing included.
        ''' </summary>
        Public Sub AddParameter(ByVal parameterName As String, ByVal parameterValue As String)
            If String.IsNullOrWhiteSpace(parameterName) Then
                Throw New ArgumentException("Parameter must be specified. It must be a non null, non whitespace string.", "parameterName")
            End If

            If _parameters.ContainsKey(parameterName) = True Then
                _parameters(parameterName) = parameterValue
            Else
                _parameters.Add(parameterName, parameterValue)
            End If
        End Sub

        ''' <summary>
        ''' Builds column and value lists in a single pass over the dictionary, so each value lines
        ''' up with its column. Every value is quoted and passed through SQLFix. With BID="5" and
        ''' Purpose="0" the result is INSERT INTO rptFDoctorCert (BID, Purpose) VALUES ('5', '0').
        ''' </summary>
        Public Function CreateInsertQuery() As String
            Dim sbValues As New StringBuilder
            Dim sbColumns As New StringBuilder

            Const QUERY As String = "INSERT INTO {0} ({1}) VALUES ({2})"

            For Each keyValuePair As KeyValuePair(Of String, String) In _parameters
                sbColumns.Append(keyValuePair.Key)
                sbColumns.Append(", ")

                sbValues.Append("'")

                If keyValuePair.Value Is Nothing Then
                    sbValues.Append("NULL")
                Else
                    sbValues.Append(SQLFix(keyValuePair.Value))
                End If

                sbValues.Append("'")
                sbValues.Append(", ")
            Next

            ' Each list ends with ", ", which is trimmed by cutting two characters. The count
            ' check returns "" for no parameters, where that cut length would be negative.
            If _parameters.Count > 0 Then
                Return String.Format(QUERY, _tableName, sbColumns.ToString(0, sbColumns.Length - 2), sbValues.ToString(0, sbValues.Length - 2))
            Else
                Return ""
            End If
        End Function

        ''' <summary>
        ''' Produces a SET list of name='value' pairs and targets one row by rptFDoctorCertId, so
        ''' only the added columns change. With Purpose="2", RehabReferred="1" and reportId 17 the
        ''' result is UPDATE rptFDoctorCert SET Purpose='2', RehabReferred='1' WHERE
        ''' rptFDoctorCertId = 17.
        ''' </summary>
        Public Function CreateUpdateQuery(ByVal reportId As Integer) As String
            Dim sbUpdateStatement As New StringBuilder

            For Each keyValuePair As KeyValuePair(Of String, String) In _parameters
                'E.g. ConcernAccidentWork='0'
                sbUpdateStatement.Append(keyValuePair.Key)
                sbUpdateStatement.Append("=")
                sbUpdateStatement.Append("'")

                If keyValuePair.Value Is Nothing Then
                    sbUpdateStatement.Append("NULL")
                Else
                    sbUpdateStatement.Append(SQLFix(keyValuePair.Value))
                End If

                sbUpdateStatement.Append("'")
                sbUpdateStatement.Append(", ")
            Next

            ' As in the insert, the trailing ", " is cut off, and an empty parameter set yields ""
            ' instead.
            If _parameters.Count > 0 Then
                Const UPDATE_QUERY As String = "UPDATE {0} SET {1} WHERE rptFDoctorCertId = {2}"
                Return String.Format(UPDATE_QUERY, _tableName, sbUpdateStatement.ToString(0, sbUpdateStatement.Length - 2), reportId)
            Else
                Return ""
            End If
        End Function

    End Class

#Region "1. utfyllingsanvisning basics"

#End Region

#Region "2. linje basics"



#End Region

#End Region

End Class
