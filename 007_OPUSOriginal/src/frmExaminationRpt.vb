' Runs a dialog that builds or edits one examination report (an ExaminationForm row) for a patient
' and returns the outcome through ExaminationFormID. For a new report, Load finds the latest
' examination date in the journal and fills three source lists (health, diagnosis, therapy) from
' that day's journal entries. Clicking a source item copies it into a matching "selected" list;
' cmdNeste joins each selected list into its text box and toggles to the text view with the OK
' button. Text boxes can also be extended from the frm_KjOrtTekster picker, which hands its result
' back through the shared kjoStr. pbOK inserts or updates the row; an existing report is editable
' only on the day it was dated.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.Data
Imports OPUS.Data.Main
Imports OPUS.Global
Imports OPUS.UI.General

Friend Class frmExaminationRpt
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' 0 means a new report and a positive value an existing row. The form sets -1 when it closes
	''' without saving, and after a save it holds the stored row's key.
	''' </summary>
	Private _intExaminationFormID As Integer = 0
	''' <summary>
	''' Set on the first Activated event so the title suffix is appended only once.
	''' </summary>
	Private Loaded As Boolean
	Private StartID As Integer
	Private StoppID As Integer
	Private StartDato As Date
    Private StoppDato As Date
	Private SQL As String
	Private Funnet As Boolean
	Private sID As Integer
	''' <summary>
	''' True only for an existing report dated today; together with a zero ID it gates the list
	''' click handlers and the save in pbOK_Click.
	''' </summary>
	Private bAllowToChange As Boolean

    ''' <summary>
    ''' Pass 0 to start a new report or an ExaminationFormID to open a stored one; Load branches on
    ''' this value.
    ''' </summary>
    Public Sub New(intExaminationFormID As Integer)
        MyBase.New()
        _intExaminationFormID = intExaminationFormID

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

	
	'Close form
	Private Sub CancelPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelPB.Click
		' -1 tells the caller that nothing was saved.
		ExaminationFormID = -1
        Me.Close()
    End Sub
	
	''' <summary>
	''' Lists are turned into text before the view toggles, on every click in either direction, so
	''' text typed into the three boxes is replaced by the current list contents.
	''' </summary>
	Private Sub cmdNeste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNeste.Click
		ListeTilText()
		VisNeste()
	End Sub

    Property ExaminationFormID() As Integer
        Get
            Return _intExaminationFormID
        End Get
        Set(ByVal Value As Integer)
            _intExaminationFormID = Value
        End Set
    End Property
	
	
    Private Sub frmEpikrise_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' The suffix is added only for a new report, on the first activation.
        If (_intExaminationFormID = 0) And Not Loaded Then
            ' Activated follows Load, so the suffix lands after the title that Translate set
            ' there.
            Text = Me.Text & LoadResString(1453)
        End If
	
        Loaded = True
    End Sub
	
    Private Sub frmEpikrise_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim rsTmp As ADODB.Recordset

        On Error GoTo feil_i_FormLoad

        bAllowToChange = False
        modValg.Valg = False
        GLBLong = 0

        Funnet = False
	
	
        Translate()
        ClearControls()

        ' Existing report: show the stored text and flags, and never fill the source lists.
        If _intExaminationFormID > 0 Then
            Cursor.Current = Cursors.WaitCursor
            rsTmp = New ADODB.Recordset

            rsTmp.Open("SELECT * FROM ExaminationForm WHERE ExaminationFormID = " & _intExaminationFormID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsTmp.EOF Then
                txtHealthStatus.Text = IkkeNull(rsTmp.Fields("HealthStatus").Value)
                txtDiagnose2.Text = IkkeNull(rsTmp.Fields("Diagnose").Value)
                txtRecommendation.Text = IkkeNull(rsTmp.Fields("Recommendation").Value)
                ' A box is ticked only for a stored 1; any other value, or null through
                ' IkkeNullTall, leaves the box as the designer set it.
                If IkkeNullTall(rsTmp.Fields("RiskPeriodontal").Value) = 1 Then chkRiskPeriodontal.Checked = True
                If IkkeNullTall(rsTmp.Fields("RiskCaries").Value) = 1 Then chkRiskCaries.Checked = True
                If IkkeNullTall(rsTmp.Fields("RiskErosion").Value) = 1 Then chkRiskErosion.Checked = True
                If IkkeNullTall(rsTmp.Fields("RiskMalocclusion").Value) = 1 Then chkRiskMalocclusion.Checked = True


                ' Switches to the text view so the stored text and the OK button are visible.
                VisNeste()

                'Er undersøkelsen fra idag?
                If DateDiff(DateInterval.Day, rsTmp.Fields("Date").Value, Today) <> 0 Then
                    'Nei, disable alle felt
                    DisableControls()
                    cmdNeste.Visible = False
                Else
                    bAllowToChange = True
                    ' cmdNeste is hidden on both branches, so an existing report stays in the text
                    ' view and the empty lists never overwrite the loaded text.
                    cmdNeste.Visible = False

                End If

            End If
            rsTmp.Close()
            rsTmp = Nothing
            Cursor.Current = Cursors.Default

            Exit Sub
        End If

        ' New report: the lists are seeded from the latest examination day for the active customer
        ' and business.
        Dim InitDate As Date = GetLatestExamination()

        ' IkkeNullDato of a null is the value that marks "no examination found"; any other date
        ' means journal entries exist to list.
        If InitDate <> IkkeNullDato(DBNull.Value) Then
            GetHealth(InitDate)
            GetDiagnosis(InitDate)
            GetTherapy(InitDate)

            Exit Sub
        End If

        UserMessage.ShowInformation(ProjectResources.frmExaminationReportNoUS)

        ' Marks the dialog as cancelled before closing.
        ExaminationFormID = -1
        Close()

        Exit Sub

' Every error path ends by resetting GLBLong and closing the form.
feil_i_FormLoad:
        If Err.Number = 3021 Then
            'No current record
        ElseIf Err.Number = 94 Then
            ' Error 94 is VB's "Invalid use of Null", raised when a loaded field is null where a
            ' value is required.
            UserMessage.ShowInformation(Me, LoadResString(1455))
            Me.Close()
        Else
            UserMessage.ShowError(Me, ErrorToString(Err.Number))
        End If
        GLBLong = 0

        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the newest Dato among visible journal entries with Kode 24000 for the active
    ''' customer and business.
    ''' </summary>
    Function GetLatestExamination() As Date
        Dim rsTmp As ADODB.Recordset
        rsTmp = New ADODB.Recordset
        ' MAX returns a single row even when nothing matches; its null is converted by
        ' IkkeNullDato into the value Load tests against.
        rsTmp.Open("Select Max(Dato) as USDato from journal where Kode = 24000 AND " & _
                   " KODE > 0 AND " & _
                   " (Skjult = 0) AND PID = " & CType(OpusGlobal.Instance.ActiveCustomer, Actor).ActorID.ToString() & " AND RID = " & CType(OpusGlobal.Instance.ActiveBusiness, BusinessBase).BLID.ToString(), _
                  AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' If the reader is at EOF, the function returns the default Date.
        If Not rsTmp.EOF Then
            GetLatestExamination = IkkeNullDato(rsTmp.Fields("USDato").Value)
        End If
        rsTmp.Close()
        rsTmp = Nothing
    End Function
	
    Private Sub lstDiagValgt_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstDiagValgt.SelectedIndexChanged
        ' Source lists add and selected lists remove only while the report may be edited.
        If bAllowToChange Or _intExaminationFormID = 0 Then
            ' Clicking an item in a selected list removes it; the -1 check ignores events that
            ' arrive with no selected item.
            If Not lstDiagValgt.SelectedIndex = -1 Then lstDiagValgt.Items.RemoveAt(lstDiagValgt.SelectedIndex)
        End If
    End Sub
	
	Private Sub lstDiagnose_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstDiagnose.SelectedIndexChanged
        If bAllowToChange Or _intExaminationFormID = 0 Then
            With lstDiagnose
                ' Copies the clicked health entry with its ID into lstDiagValgt; clicking the same
                ' entry twice adds it twice.
                lstDiagValgt.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(GetItemString(lstDiagnose, .SelectedIndex), GetItemData(lstDiagnose, .SelectedIndex)))
            End With
        End If
    End Sub
	
	Private Sub lstJournal_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstJournal.SelectedIndexChanged
        If bAllowToChange Or _intExaminationFormID = 0 Then
            With lstJournal
                ' Copies the clicked therapy entry into lstJournalValgt, which ListeTilText joins
                ' into txtRecommendation.
                lstJournalValgt.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(GetItemString(lstJournal, .SelectedIndex), GetItemData(lstJournal, .SelectedIndex)))
            End With
        End If
    End Sub
	
    Private Sub lstJournalValgt_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstJournalValgt.SelectedIndexChanged
        If bAllowToChange Or _intExaminationFormID = 0 Then
            If Not lstJournalValgt.SelectedIndex = -1 Then lstJournalValgt.Items.RemoveAt(lstJournalValgt.SelectedIndex)
        End If
    End Sub
	
    Private Sub lstPlanlagt_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstPlanlagt.SelectedIndexChanged
        If bAllowToChange Or _intExaminationFormID = 0 Then
            With lstPlanlagt
                ' Copies the clicked diagnosis entry, tooth prefix included, into lstPlanValgt,
                ' which feeds txtDiagnose2.
                lstPlanValgt.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(GetItemString(lstPlanlagt, .SelectedIndex), GetItemData(lstPlanlagt, .SelectedIndex)))
            End With
        End If
    End Sub
	
    Private Sub lstPlanValgt_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstPlanValgt.SelectedIndexChanged
        If bAllowToChange Or _intExaminationFormID = 0 Then
            If Not lstPlanValgt.SelectedIndex = -1 Then lstPlanValgt.Items.RemoveAt(lstPlanValgt.SelectedIndex)
        End If
    End Sub
	
	
    ''' <summary>
    ''' Saves the three text boxes and four risk flags, then closes. A read-only existing report
    ''' skips the write and just closes.
    ''' </summary>
    Private Sub pbOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbOK.Click
        Dim rsTmp As ADODB.Recordset

        On Error GoTo feil_i_update

        If _intExaminationFormID = 0 Or (bAllowToChange = True) Then

            rsTmp = New ADODB.Recordset
            If _intExaminationFormID = 0 Then
                ' Insert new Examination
                rsTmp.Open("SELECT * FROM ExaminationForm WHERE ExaminationFormID = -1", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                rsTmp.AddNew()
                ' Date, patient and examiner are written only when the row is created; later saves
                ' keep them.
                rsTmp.Fields("Date").Value = Today
                rsTmp.Fields("Patient_ID").Value = GLBPID
                rsTmp.Fields("ExaminedByEmployee_ID").Value = CType(OpusGlobal.Instance.ActiveEmployee, OPUS.Data.Main.Actor).ActorID
            Else
                rsTmp.Open("SELECT * FROM ExaminationForm WHERE ExaminationFormID = " & _intExaminationFormID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            End If


            ' Empty boxes are written through TilNull with "" as its second argument.
            rsTmp.Fields("HealthStatus").Value = TilNull(txtHealthStatus.Text, "")
            rsTmp.Fields("Diagnose").Value = TilNull(txtDiagnose2.Text, "")
            rsTmp.Fields("Recommendation").Value = TilNull(txtRecommendation.Text, "")
            ' ExaminationDate is refreshed on every save, unlike Date.
            rsTmp.Fields("ExaminationDate").Value = Today

            ' Each checkbox is stored as 1 or 0, the values Load reads back.
            If chkRiskPeriodontal.Checked = True Then

                rsTmp.Fields("RiskPeriodontal").Value = 1
            Else
                rsTmp.Fields("RiskPeriodontal").Value = 0
            End If
            If chkRiskCaries.Checked = True Then

                rsTmp.Fields("RiskCaries").Value = 1
            Else
                rsTmp.Fields("RiskCaries").Value = 0
            End If
            If chkRiskErosion.Checked = True Then

                rsTmp.Fields("RiskErosion").Value = 1
            Else
                rsTmp.Fields("RiskErosion").Value = 0
            End If
            If chkRiskMalocclusion.Checked = True Then

                rsTmp.Fields("RiskMalocclusion").Value = 1
            Else
                rsTmp.Fields("RiskMalocclusion").Value = 0
            End If

            rsTmp.Update()
            ' Read after Update so a new row yields the key the database assigned; the caller gets
            ' it from ExaminationFormID.
            _intExaminationFormID = rsTmp.Fields("ExaminationFormID").Value
            rsTmp.Close()
            rsTmp = Nothing
        End If
        Me.Close()

        Exit Sub

' After reporting the error, any pending edit is cancelled and the recordset closed; the form
' stays open and the ID is unchanged, so the user can retry.
feil_i_update:
        VisErr("frmExaminationRpt, pbOK_Click")
        Err.Clear()
        If Not rsTmp Is Nothing Then
            If rsTmp.State = ADODB.ObjectStateEnum.adStateOpen Then
                If rsTmp.EditMode <> ADODB.EditModeEnum.adEditNone Then rsTmp.CancelUpdate()
                rsTmp.Close()
            End If
            rsTmp = Nothing
        End If
    End Sub
	
    ''' <summary>
    ''' Fills lstDiagnose with the patient's visible Status 'U', Kode 24000 journal entries in the
    ''' examination-day window, oldest first.
    ''' </summary>
    Private Sub GetHealth(usDate As Date)
        Dim rsTmp As ADODB.Recordset
        Dim SQL As String

        rsTmp = New ADODB.Recordset
        ' BETWEEN includes both ends, so the window runs from usDate through exactly one day
        ' later.
        SQL = "SELECT * FROM Journal WHERE PID = " & GLBPID & " And (Status='U') AND KODE = 24000 AND  KODE > 0 AND (Skjult = 0) AND " & _
              "dato between " & DataKonv.sqlDato(usDate, False) & " AND " & DataKonv.sqlDato(usDate.AddDays(1), False) & "  ORDER BY Dato ASC"

        ' A client-side static cursor lets the recordset be detached from the connection below and
        ' still be read.
        rsTmp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsTmp.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        rsTmp.ActiveConnection = Nothing
        If Not rsTmp.EOF Then
            Do Until rsTmp.EOF
                lstDiagnose.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(IkkeNull(rsTmp.Fields("Tekst").Value), IkkeNullTall(rsTmp.Fields("ID").Value)))
                rsTmp.MoveNext()
            Loop
        End If
        rsTmp.Close()

        rsTmp = Nothing
    End Sub
	
    ''' <summary>
    ''' Fills lstPlanlagt with the patient's Status 'D' journal entries (Kode 10100 excluded) for
    ''' the same window, each prefixed with its tooth when there is one.
    ''' </summary>
    Private Sub GetDiagnosis(usDate As Date)
        Dim rsTmp As ADODB.Recordset
        Dim SQL As String

        rsTmp = New ADODB.Recordset
        SQL = "SELECT * FROM Journal WHERE PID = " & GLBPID & " And (Status='D') AND KODE <> 10100 AND " & _
              " KODE > 0 AND (Skjult = 0) AND dato between " & DataKonv.sqlDato(usDate, False) & " AND " & DataKonv.sqlDato(usDate.AddDays(1), False) & _
              " ORDER BY Dato ASC"
        rsTmp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsTmp.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        rsTmp.ActiveConnection = Nothing
        If Not rsTmp.EOF Then
            Dim ToothName As String
            Dim toothAddition As String

            Do Until rsTmp.EOF
                toothAddition = ""
                ToothName = JOURNAL1.GetToothName(IkkeNullTall(rsTmp.Fields("Tann").Value))
                ' A tooth name of "0" means no tooth: the entry text is shown alone.
                If ToothName.Equals("0") Then
                    ToothName = ""
                ElseIf Int32.Parse(ToothName) > 0 Then
                    ToothName = ProjectResources.frmExaminationRpt_Tandnr & " " & ToothName
                    toothAddition = " "
                End If
                lstPlanlagt.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(ToothName + toothAddition & IkkeNull(rsTmp.Fields("Tekst").Value), IkkeNullTall(rsTmp.Fields("ID").Value)))
                rsTmp.MoveNext()
            Loop
        End If
        rsTmp.Close()

        rsTmp = Nothing
    End Sub
	
    ''' <summary>
    ''' Fills lstJournal with the patient's Status 'T' journal entries for the same window, oldest
    ''' first.
    ''' </summary>
    Private Sub GetTherapy(usDate As Date)
        Dim rsTmp As ADODB.Recordset
        Dim SQL As String

        rsTmp = New ADODB.Recordset
        SQL = "SELECT * FROM Journal WHERE PID = " & GLBPID & " And (Status='T') AND " & _
              " KODE > 0 AND  (Skjult = 0) AND dato between " & DataKonv.sqlDato(usDate, False) & " AND " & DataKonv.sqlDato(usDate.AddDays(1), False) & _
              " ORDER BY Dato ASC"
        rsTmp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsTmp.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        rsTmp.ActiveConnection = Nothing
        If Not rsTmp.EOF Then
            Do Until rsTmp.EOF
                lstJournal.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(IkkeNull(rsTmp.Fields("Tekst").Value), IkkeNullTall(rsTmp.Fields("ID").Value)))
                rsTmp.MoveNext()
            Loop
        End If
        rsTmp.Close()

        rsTmp = Nothing
    End Sub

    ''' <summary>
    ''' Sets every caption from resources. The three picker buttons share one caption, and cmdNeste
    ''' starts at "&amp;&gt;&gt;", the label of the list view.
    ''' </summary>
    Private Sub Translate()
        Text = ProjectResources.frmExamination_Title
        pbOK.Text = LoadResString(1451)
        CancelPB.Text = LoadResString(1452)
        cmdNeste.Text = "&>>"
        fraHealth.Text = ProjectResources.frmExaminationRpt_fraHealth_Text
        lblListDiagnose.Text = ProjectResources.frmExaminationRpt_lblListDiagnose_Text
        lblValgtDiagnose.Text = ProjectResources.frmExaminationRpt_lblValgtDiagnose_Text
        fraDiagnose.Text = ProjectResources.frmExaminationRpt_fraDiagnose_Text
        lblListPlanlagt.Text = ProjectResources.frmExaminationRpt_lblListPlanlagt_Text
        lblValgtPlanlagt.Text = ProjectResources.frmExaminationRpt_lblValgtPlanlagt_Text
        fraTherapy.Text = ProjectResources.frmExaminationRpt_fraTherapy_Text
        lblListUtført.Text = ProjectResources.frmExaminationRpt_lblListUtført_Text
        lblValgtUtført.Text = ProjectResources.frmExaminationRpt_lblValgtUtført_Text
        gbIncreasedRisk.Text = ProjectResources.frmExaminationRpt_gbIncreasedRisk_Text
        chkRiskCaries.Text = ProjectResources.frmExaminationRpt_chkRiskCaries_Text
        chkRiskPeriodontal.Text = ProjectResources.frmExaminationRpt_chkRiskPeriodontal_Text
        chkRiskMalocclusion.Text = ProjectResources.frmExaminationRpt_chkRiskMalocclusion_Text
        chkRiskErosion.Text = ProjectResources.frmExaminationRpt_chkRiskErosion_Text
        cmdGetDiagnose.Text = ProjectResources.frmExaminationRpt_cmd_Text
        cmdGetOwnTreatment.Text = ProjectResources.frmExaminationRpt_cmd_Text
        cmdGetStatus.Text = ProjectResources.frmExaminationRpt_cmd_Text
    End Sub

    Private Sub ClearControls()
        txtHealthStatus.Text = ""
        txtDiagnose2.Text = ""
        txtRecommendation.Text = ""
    End Sub

    ''' <summary>
    ''' Makes the three text boxes read-only and disables the six lists. The OK button stays usable,
    ''' but with bAllowToChange False it only closes.
    ''' </summary>
    Private Sub DisableControls()
        txtHealthStatus.ReadOnly = True
        txtDiagnose2.ReadOnly = True
        txtRecommendation.ReadOnly = True

        lstDiagnose.Enabled = False
        lstDiagValgt.Enabled = False
        lstPlanlagt.Enabled = False
        lstPlanValgt.Enabled = False
        lstJournal.Enabled = False
        lstJournalValgt.Enabled = False
    End Sub

    ''' <summary>
    ''' Toggles between two views. The text view shows fraAnnet, the text boxes, the picker buttons
    ''' and OK, and labels cmdNeste "&amp;&lt;&lt;". The list view shows the three selected lists
    ''' instead, hides OK and labels it "&amp;&gt;&gt;".
    ''' </summary>
    Private Sub VisNeste()
        If Not fraAnnet.Visible Then
            fraAnnet.Visible = True
            cmdNeste.Text = "&<<"
            pbOK.Visible = True

            txtHealthStatus.Visible = True
            txtDiagnose2.Visible = True
            txtRecommendation.Visible = True

            cmdGetStatus.Visible = True
            cmdGetDiagnose.Visible = True
            cmdGetOwnTreatment.Visible = True

            lstDiagValgt.Visible = False
            lstJournalValgt.Visible = False
            lstPlanValgt.Visible = False
        Else
            fraAnnet.Visible = False
            cmdNeste.Text = "&>>"
            pbOK.Visible = False

            txtHealthStatus.Visible = False
            txtDiagnose2.Visible = False
            txtRecommendation.Visible = False

            cmdGetStatus.Visible = False
            cmdGetDiagnose.Visible = False
            cmdGetOwnTreatment.Visible = False

            lstDiagValgt.Visible = True
            lstJournalValgt.Visible = True
            lstPlanValgt.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Replaces each text box with its selected list's items joined by CRLF. For items "A" and "B"
    ''' the result is "A" &amp; vbCrLf &amp; "B"; an empty list gives "".
    ''' </summary>
    Private Sub ListeTilText()
        Dim rsTmp As ADODB.Recordset
        Dim i As Short
        Dim strStr As String
        Dim varStr As String

        rsTmp = New ADODB.Recordset
        strStr = ""
        ' With only a strStr test, an empty first item is absorbed, so "" then "B" gives "B".
        For i = 0 To lstDiagValgt.Items.Count - 1
            varStr = GetItemString(lstDiagValgt, i)
            If strStr = "" Then
                strStr = varStr
            Else
                strStr = strStr & Chr(13) & Chr(10) & varStr
            End If
        Next i
        txtHealthStatus.Text = strStr

        strStr = ""
        For i = 0 To lstPlanValgt.Items.Count - 1
            varStr = GetItemString(lstPlanValgt, i)
            ' The added i = 0 test means an empty first item still counts, so "" then "B" gives
            ' vbCrLf & "B", with a leading line break.
            If i = 0 And strStr = "" Then
                strStr = varStr
            Else
                strStr = strStr & Chr(13) & Chr(10) & varStr
            End If
        Next i
        txtDiagnose2.Text = strStr

        strStr = ""
        For i = 0 To lstJournalValgt.Items.Count - 1
            varStr = GetItemString(lstJournalValgt, i)
            If i = 0 And strStr = "" Then
                strStr = varStr
            Else
                strStr = strStr & Chr(13) & Chr(10) & varStr
            End If
        Next i
        txtRecommendation.Text = strStr
    End Sub

    ''' <summary>
    ''' Opens the text picker for code 22251 and appends its pick to txtHealthStatus, on a new line
    ''' when the box already has text.
    ''' </summary>
    Private Sub cmdGetStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetStatus.Click
        Dim frm As New frm_KjOrtTekster
        frm.Kode = 22251
        frm.ShowDialog()
        ' The picker returns its choice through the shared kjoStr; an empty value, such as after
        ' cancelling, changes nothing.
        If Len(kjoStr) > 0 Then
            If txtHealthStatus.Text = "" Then
                txtHealthStatus.Text = kjoStr
            Else
                txtHealthStatus.Text = txtHealthStatus.Text & vbCrLf & kjoStr
            End If
            ' Clearing kjoStr keeps one pick from being appended again by a later picker call.
            kjoStr = ""
        End If
    End Sub

    ''' <summary>
    ''' Same as cmdGetStatus_Click, but code 22252 appends to txtDiagnose2.
    ''' </summary>
    Private Sub cmdGetDiagnose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetDiagnose.Click
        Dim frm As New frm_KjOrtTekster
        frm.Kode = 22252
        frm.ShowDialog()
        If Len(kjoStr) > 0 Then
            If txtDiagnose2.Text = "" Then
                txtDiagnose2.Text = kjoStr
            Else
                txtDiagnose2.Text = txtDiagnose2.Text & vbCrLf & kjoStr
            End If
            kjoStr = ""
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, with code 22253 appending to txtRecommendation.
    ''' </summary>
    Private Sub cmdGetOwnTreatment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetOwnTreatment.Click
        Dim frm As New frm_KjOrtTekster
        frm.Kode = 22253
        frm.ShowDialog()
        If Len(kjoStr) > 0 Then
            If txtRecommendation.Text = "" Then
                txtRecommendation.Text = kjoStr
            Else
                txtRecommendation.Text = txtRecommendation.Text & vbCrLf & kjoStr
            End If
            kjoStr = ""
        End If
    End Sub

End Class
