' Builds a new record of type PerioType.Epikrise for the current patient (GLBPID), or shows and
' possibly edits an existing one (GenID), from Journal rows and a chosen receiver. Load first
' calls GetLastReferringOrEpicrisis to find the receiver and the start date; if nothing suitable
' is found, the form closes. For a new record, FillText runs GetText three times to fill the
' diagnosis, plan and performed-treatment boxes from journal rows dated on or after StartDato. In
' Norway the medication and comment boxes can also be prefilled from prescription helpers. pbOK
' writes the boxes back to Perio and hands the record ID and receiver to the caller through
' Journal1.GLBEndoID and MainOpus.GLBLong. The Loaded and LoadedProvider flags stop combo and
' checkbox events that fire during setup from prompting the user or reloading text.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports OPUS.UI.Main.Helper
Imports OPUS.Data.Main
Imports OPUS.General
Imports OPUS.[Global]
Imports OPUS.Main

Friend Class frmEpicrisis
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' ID of the Perio row to show. A value of 0 means pbOK inserts a new row, the title gets a
    ''' suffix, and the copy-to controls may be shown.
    ''' </summary>
    Public GenID As Integer
    ''' <summary>
    ''' StartID and StartDato are filled by GetLastReferringOrEpicrisis, and StartDato is the lower
    ''' date bound of every journal query in GetText. Loaded becomes True once the text is loaded,
    ''' so provider changes and checkbox clicks made later prompt the user.
    ''' </summary>
    Private Loaded As Boolean, LoadedProvider As Boolean, StartID As Integer, StoppID As Integer, StartDato As Date, StoppDato As Date
    Private SQL As String
    ''' <summary>
    ''' sID is the receiver actor ID. It is set first by GetLastReferringOrEpicrisis and then
    ''' replaced each time cboSendTo changes selection. bAllowToChange is True only for an existing
    ''' record whose journal entry is dated today and has no SBID.
    ''' </summary>
    Private Funnet As Boolean, sID As Integer, bAllowToChange As Boolean
    ''' <summary>
    ''' Journal code set by the caller. It is compared with 22803 for the title and with 22806 for
    ''' the layout, and it is put directly into the Load query filter.
    ''' </summary>
    Public oKode As String
    ''' <summary>
    ''' These values become the IDs of the cboSendToType items, in the order FillCboSendToType adds
    ''' them: index 0 is ReferringDentist and index 1 is Patient.
    ''' </summary>
    Private Enum SendToTypeEnum
        ReferringDentist = 1
        Patient = 2
    End Enum

    Private _opusSettings As OpusSetting = Nothing
    Private _recordSettings As GroupSetting = Nothing
    Private _sfmHelper As SfmEpicrisisHelper

    ''' <summary>
    ''' Default size and position applied in Load. They are public so the caller can change them
    ''' before the form is shown.
    ''' </summary>
    Public screenWidth As Integer = 958
    Public screenHeight As Integer = 625
    Public screenTop As Integer = 25
    Public screenLeft As Integer = 25

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Both globals are reset to 0 so the caller sees no record ID and no receiver after a cancel.
    ''' </summary>
    Private Sub CancelPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelPB.Click
        MainOpus.GLBLong = 0
        Journal1.GLBEndoID = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Load has two paths. GenID &gt; 0 loads and possibly locks an existing record; GenID = 0
    ''' gathers journal text for a new record.
    ''' </summary>
    Private Sub frmEpikrise_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo Feil

        ' Edits start out disallowed. Only the today-dated, SBID-free check further down turns
        ' them on again.
        bAllowToChange = False
        MainOpus.GLBLong = 0

        Translate()
        Me.Size = New System.Drawing.Size(Me.screenWidth, Me.screenHeight)
        Me.Location = New System.Drawing.Point(screenLeft, screenTop)

        ClearControls()
        ' Applies the reduced layout for oKode 22806 before anything is filled, so
        ' txtMedBeh.Visible below already reflects it.
        HideReSizeControls()
        Funnet = False
        Dim bExit As Boolean
        ' The fields sID, StartID and StartDato are passed ByRef and are overwritten here. bExit
        ' is set when no usable journal entry exists; the user has already been warned by then.
        Funnet = GetLastReferringOrEpicrisis(GLBPID, sID, StartID, StartDato, bExit)
        If bExit Then
            Me.Close()
            Exit Sub
        End If
        If Funnet Then
            ' LoadedProvider is still False at this point, so any SelectedIndexChanged raised
            ' while the provider combo fills does not call FillText.
            FillCboProvider(cboProvider, 0, 1, False, True, True, OpusGlobal.Instance.ActiveEmployee.ActorId)
            FillCboSendToType()
            ' Selecting index 0 fires cboSendToType_SelectedIndexChanged, which calls FillSendTo.
            ' FillSendTo fills the referrer list, newest first, and selects its first item, which
            ' replaces sID with that referrer's ID.
            cboSendToType.SelectedIndex = 0

            LoadedProvider = True

            _opusSettings = New OpusSetting(False)
            ' Loaded is still False here, so chkPatientName_CheckedChanged does not ask to save
            ' this stored value back.
            chkPatientName.Checked = _opusSettings.GetSetting(OpusViewID.PrintPatientNameEpikrise, OpusSettingID.PrintPatientNameEpikrise)

            If GenID > 0 Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Dim rs As New Recordset
                ' Joins the Perio row to the Journal row that references it (J.RefTBID = P.ID) for
                ' this journal code. The LEFT JOIN to MainActor on P.SID supplies the stored
                ' receiver's name.
                rs.Open("SELECT actorid, actortype, title, firstname, lastname, P.*, J.Dato as JrDate, J.SBID FROM Perio AS P INNER JOIN Journal AS J ON J.RefTBID = P.ID  LEFT JOIN MainActor ON P.SID = MainActor.Actorid " & " WHERE J.Kode = " & oKode & " AND P.ID = " & GenID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If Not rs.EOF Then
                    Dim SelectedIndex As Integer
                    Dim BProvider As Boolean = False, i As Boolean
                    ' Scans the referrer list for an item whose ID equals the stored receiver. The
                    ' scan stops at the first match or at the end of the list.
                    While i = False
                        Dim ForKeyItem As CboItemOpus = CType(cboSendTo.Items(SelectedIndex), CboItemOpus)
                        ' A receiver ID of 0 or null never matches, so BProvider stays False and
                        ' the code below treats the receiver as a patient.
                        If IkkeNullInteger(rs("actorid").Value) > 0 Then
                            If ForKeyItem.ID = rs("actorid").Value Then
                                BProvider = True
                                i = True
                                cboSendTo.SelectedIndex = SelectedIndex
                            End If
                        End If
                        SelectedIndex = SelectedIndex + 1
                        If SelectedIndex = cboSendTo.Items.Count Then
                            i = True
                        End If
                    End While

                    ' Switching to index 1 (Patient) fires FillSendTo, which clears cboSendTo and
                    ' adds nothing for that type. The stored actor then becomes the only item, and
                    ' selecting it sets sID.
                    If BProvider = False Then
                        cboSendToType.SelectedIndex = 1
                        cboSendTo.Items.Add(New CboItemOpus(CInt(IkkeNullTall(rs("actorid").Value)), Trim(IkkeNull(rs("Title").Value) & " " & IkkeNull(rs("FirstName").Value) & " " & IkkeNull(rs("Lastname").Value))))
                        cboSendTo.SelectedIndex = 0
                    End If

                    txtNorrador.Text = IkkeNull(rs("Norrador").Value)
                    txtDiagnose.Text = IkkeNull(rs("Diag").Value)
                    txtBehPlan.Text = IkkeNull(rs("Pla").Value)
                    txtJournal.Text = IkkeNull(rs("Kir").Value)
                    txtMedBeh.Text = IkkeNull(rs("Med").Value)
                    txtPrognose.Text = IkkeNull(rs("Utg1").Value)
                    txtKommentar.Text = IkkeNull(rs("kommentar").Value)
                    ' The record stays editable only if the journal date is today and SBID is
                    ' null. For example, a JrDate of yesterday gives a DateDiff of 1, so the boxes
                    ' become read-only and pbOK will not save.
                    If (DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(rs("JrDate").Value), Now) <> 0 Or Not IsDBNull(rs.Fields("sBID").Value)) Then
                        DisableControls()
                    Else
                        bAllowToChange = True
                    End If
                End If
                rs.Close()
                rs = Nothing
                ' With Loaded set, a later provider change asks for confirmation instead of
                ' silently reloading.
                Loaded = True
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Else
                ' Prefill from prescription data is done only for Norway. If
                ' SfmEpicrisisHelper.CheckLib returns False, the form closes before any text is
                ' gathered.
                If OpusGlobal.Instance.App.Country = OpusCountry.Norway Then
                    _sfmHelper = New SfmEpicrisisHelper()
                    If Not _sfmHelper.CheckLib() Then
                        Me.Close()
                        Exit Sub
                    End If

                    ' txtMedBeh is hidden only by the oKode 22806 layout. In that variant the
                    ' combined prescription and cave text goes into txtKommentar.
                    If txtMedBeh.Visible Then
                        AddFMInformationGeneralEpicrisis()
                    Else
                        AddFMInformationSurgeryEpicrisis()
                    End If

                End If
                ' FillText writes only the diagnosis, plan and performed-treatment boxes, so the
                ' medication and comment prefills above are kept.
                FillText()
            End If
        End If
        If GenID = 0 Then
            Me.Text = Me.Text & LoadResString(1453)
        End If
        Exit Sub
' Error 3021 is ignored and the form stays open. Error 94 shows resource 1455 and closes the form;
' any other error shows its message text and closes the form with GLBLong reset.
Feil:
        If Err.Number <> 3021 Then
            If Err.Number = 94 Then
                UserMessage.ShowInformation(Me, LoadResString(1455))
                Me.Close()
            Else
                UserMessage.ShowError(Me, ErrorToString(Err.Number))
            End If
            MainOpus.GLBLong = 0
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes the boxes only for a new record or an editable one. A locked record just passes its
    ''' existing GenID back to the caller.
    ''' </summary>
    Private Sub pbOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbOK.Click

        On Error GoTo Feil
        Dim rs As New Recordset
        Dim dAddDate As Date
        If GenID = 0 Or bAllowToChange Then
            ' A receiver entry is required. Saving stops here if FillSendTo or a search left
            ' cboSendTo empty.
            If cboSendTo.Items.Count = 0 Then
                UserMessage.ShowError("You must choose a receiver")
                Exit Sub
            End If
            If GenID = 0 Then
                ' Querying for ID -1 opens an empty updatable recordset that is used only to add a
                ' new row.
                rs.Open("SELECT * FROM Perio WHERE ID = -1", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                rs.AddNew()
                rs("PType").Value = PerioType.Epikrise
                ' PType, receiver, patient and BID are written only on insert. An edit keeps the
                ' receiver that was stored originally, even if cboSendTo changed.
                rs("sID").Value = sID
                rs("PID").Value = GLBPID
                rs("BID").Value = pubWID
            Else
                rs.Open("SELECT * FROM Perio WHERE ID = " & GenID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            End If
            rs("Norrador").Value = TilNull(txtNorrador.Text, "")
            rs("Diag").Value = TilNull(txtDiagnose.Text, "")
            rs("Pla").Value = TilNull(txtBehPlan.Text, "")
            rs("Kir").Value = TilNull(txtJournal.Text, "")
            rs("Med").Value = TilNull(txtMedBeh.Text, "")
            rs("Utg1").Value = TilNull(txtPrognose.Text, "")
            rs("kommentar").Value = TilNull(txtKommentar.Text, "")
            ' Dato is reset to the current time on insert and on edit alike.
            dAddDate = Now
            rs("Dato").Value = dAddDate
            rs.Update()
            ' After Update the row's ID is read back and handed to the caller, together with the
            ' receiver in MainOpus.GLBLong below.
            Journal1.GLBEndoID = rs("ID").Value
            rs.Close()
            rs = Nothing
        Else
            Journal1.GLBEndoID = GenID
        End If
        MainOpus.GLBLong = sID
        Me.Close()
        Exit Sub
' Cancels any pending AddNew or edit, closes the recordset, and clears the error. The form stays
' open so the user can retry.
Feil:
        VisErr("frmEpikrise, pbOK_Click")
        If Not rs Is Nothing Then
            If rs.State = ObjectStateEnum.adStateOpen Then
                If rs.EditMode <> EditModeEnum.adEditNone Then rs.CancelUpdate()
                rs.Close()
            End If
            rs = Nothing
        End If
        Err.Clear()
    End Sub

    ''' <summary>
    ''' strSQL must end inside a WHERE clause, because the provider filter and ORDER BY Dato are
    ''' appended to it. Output is grouped under a short-date header line for each distinct date.
    ''' </summary>
    Private Sub GetText(ByVal strSQL As String, ByVal txtBox As System.Windows.Forms.TextBox)
        Dim rs As New Recordset
        Dim DatoElement As Date
        Dim jrTann As String
        Dim strProvider As String = ""
        ' The BID filter is added only when a provider with a positive ID is selected; otherwise
        ' rows from every provider are included.
        If cboProvider.SelectedValue > 0 Then
            strProvider = " AND BID = " & cboProvider.SelectedValue
        End If
        txtBox.Text = ""
        ' A client-side static cursor is opened and then detached, so the rows are read without a
        ' live connection.
        rs.CursorLocation = CursorLocationEnum.adUseClient
        rs.Open(strSQL & strProvider & " ORDER BY Dato ASC", AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        rs.ActiveConnection = Nothing
        If Not rs.EOF Then
            While Not rs.EOF
                ' DatoElement starts at the default date, so the first header has no leading blank
                ' line. For rows dated A, A, B the result is: header A, two lines, a blank line,
                ' header B, one line.
                If DatoElement = CDate(Nothing) Then
                    txtBox.Text = txtBox.Text & VB6.Format(rs("Dato").Value, "Short Date") & vbCrLf
                ElseIf DatoElement <> rs("Dato").Value Then
                    txtBox.Text = txtBox.Text & vbCrLf & VB6.Format(rs("Dato").Value, "Short Date") & vbCrLf
                End If
                DatoElement = rs("Dato").Value

                jrTann = ""
                ' The tooth name and surface text are added only when Tann is non-zero.
                If IkkeNullTall(rs("Tann").Value) Then
                    jrTann = "- " & LoadResString(3186) & " " & Journal1.GetToothName(IkkeNullTall(rs("Tann").Value))
                    Dim jrFlater As String
                    jrFlater = Journal1.Flater(IkkeNullTall(rs("Tann").Value), rs("FL1").Value, rs("FL2").Value, rs("FL3").Value, rs("FL4").Value, rs("FL5").Value, 0, 0)
                    If jrFlater.Length Then
                        jrTann = jrTann & " " & LoadResString(1758) & " " & jrFlater
                    End If
                End If

                Dim strTemp As String
                Dim SPACE As String
                Dim SPACE1 As String
                Dim TEKST As String

                strTemp = Journal1.GrNavn(rs("kode").Value, "", 0)

                ' Pads the code text to 7 characters, so a 4-character code gets 3 spaces. SPACE1
                ' pads the tooth name to 5 characters, so a 2-character name adds 3 spaces. Trim
                ' then removes only the outer spaces.
                If Len(strTemp) < 7 Then
                    SPACE = New String(" "c, 7 - Len(strTemp))
                Else
                    SPACE = ""
                End If
                SPACE1 = New String(" "c, 5 - Len(Journal1.GetToothName(IkkeNullTall(rs("Tann").Value))))
                TEKST = CStr(IkkeNull(rs("Tekst").Value))
                txtBox.Text = txtBox.Text & Trim(strTemp & SPACE & SPACE1 & TEKST & jrTann) & vbCrLf
                rs.MoveNext()
            End While
        End If
        rs.Close()
        rs = Nothing
    End Sub

    Private Sub GetDiagnose()
        Dim strSQL As String
        ' Journal rows with status D dated on or after StartDato.
        strSQL = "SELECT * FROM Journal WHERE PID = " & GLBPID & " And (Status='D') AND (Dato >= " & sqlDato(StartDato, False, "") & ")"

        GetText(strSQL, txtDiagnose)
    End Sub

    Private Sub GetPlanlagt()
        Dim strSQL As String
        ' Rows with status P and codes from 24000 to 29999, not hidden (Skjult = 0), dated on or
        ' after StartDato.
        strSQL = "SELECT * FROM Journal WHERE PID = " & GLBPID & " And (Status='P') AND (Kode > 23999) AND (Kode < 30000) AND (Skjult = 0) AND (Dato >= " & sqlDato(StartDato, False, "") & ")"

        GetText(strSQL, txtBehPlan)
    End Sub

    Private Sub GtalsaNix()
        Dim strSQL As String
        ' Same code range and date bound as GetPlanlagt, but with status U, written to txtJournal.
        strSQL = "SELECT * FROM Journal WHERE PID = " & GLBPID & " And (Status='U') AND (Kode > 23999) AND (Kode < 30000) AND (Skjult = 0) AND (Dato >= " & sqlDato(StartDato, False, "") & ")"

        GetText(strSQL, txtJournal)
    End Sub
    Public Overrides Sub Translate()
        ' oKode is a String compared with a number under Option Strict Off, so the comparison
        ' works on the converted value.
        If oKode = 22803 Then
            Me.Text = LoadResString(1101)
            'NB Kontrole av kode 22803 v/kode, ikke tittel
        Else
            Me.Text = LoadResString("strSurgeryEpicrisis")
        End If
        lblBehPlan.Text = LoadResString(1110)
        lblBehandling.Text = LoadResString(1111)
        lblNorrador.Text = LoadResString(1108)
        lblMedikambeh.Text = LoadResString(1112)
        lblPrognose.Text = LoadResString(1113)
        lblKommentar.Text = LoadResString(1114)
        pbOK.Text = LoadResString(8955)
        CancelPB.Text = LoadResString(1452)
        fraDiagnose.Text = LoadResString(1109)
        fraPlanlagt.Text = LoadResString(1110)
        fraUtført.Text = LoadResString(1111)
        grpIncludedRecords.Text = LoadResString(1117)
        cmdMedicine.Text = LoadResString("strSurgeryEpicrisiscmdGetMedicine")
        chkPatientName.Text = LoadResString("strSurgeryEpicrisisPrintPatientName")
        lblSendTo.Text = LoadResString(3845) 'The translation is correct even though the key value is not
        cmdGetReceiver.Text = LoadResString("strSurgeryEpicrisisGetReceiver")
        cmdChooseText.Text = LoadResString(6041)
        cmdClear.Text = LoadResString("strSurgeryEpicrisis_cmdClear_Text")
        btnCopyTo.Text = LoadResString("strSurgeryEpicrisisGetReceiver")
        lblCopyTo.Text = LoadResString("strSurgeryEpicrisisCopyToLabel")
    End Sub
    Private Sub ClearControls()
        txtNorrador.Text = ""
        txtDiagnose.Text = ""
        txtBehPlan.Text = ""
        txtJournal.Text = ""
        txtMedBeh.Text = ""
        txtPrognose.Text = ""
        txtKommentar.Text = ""
    End Sub

    ''' <summary>
    ''' The text boxes become read-only and the diagnosis list is disabled. The buttons stay
    ''' enabled, but pbOK will not save because bAllowToChange stays False.
    ''' </summary>
    Private Sub DisableControls()
        txtNorrador.ReadOnly = True
        txtDiagnose.ReadOnly = True
        txtBehPlan.ReadOnly = True
        txtJournal.ReadOnly = True
        txtMedBeh.ReadOnly = True
        txtPrognose.ReadOnly = True
        txtKommentar.ReadOnly = True
        lstDiagnose.Enabled = False
    End Sub

    ''' <summary>
    ''' Gives diagnosis, plan and performed frames one fifth of SSFrame1 minus 40 each, and fraAnnet
    ''' 1.75 fifths. For example, a height of 540 gives 100 for each frame and 175 for fraAnnet. The
    ''' frames are stacked 8 pixels apart.
    ''' </summary>
    Private Sub frmEpicrisis_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
            fraDiagnose.Size = New System.Drawing.Size(fraDiagnose.Width, (SSFrame1.Height - 40) / 5)
            fraPlanlagt.Size = New System.Drawing.Size(fraDiagnose.Width, (SSFrame1.Height - 40) / 5)
            fraUtført.Size = New System.Drawing.Size(fraDiagnose.Width, (SSFrame1.Height - 40) / 5)
            fraAnnet.Size = New System.Drawing.Size(fraDiagnose.Width, (SSFrame1.Height - 40) / 5 * 1.75)
            ' The four boxes inside fraAnnet form a 2x2 grid, each about half the frame's width
            ' and height minus 8.
            txtNorrador.Size = New System.Drawing.Size(fraAnnet.Width / 2.02 - 8, fraAnnet.Height / 2.31 - 8)
            txtPrognose.Size = New System.Drawing.Size(txtNorrador.Width, txtNorrador.Height)
            txtMedBeh.Size = New System.Drawing.Size(txtNorrador.Width, txtNorrador.Height)
            txtKommentar.Size = New System.Drawing.Size(txtNorrador.Width, txtNorrador.Height)

            fraPlanlagt.Location = New System.Drawing.Point(fraDiagnose.Left, fraDiagnose.Top + fraDiagnose.Height + 8)
            fraUtført.Location = New System.Drawing.Point(fraDiagnose.Left, fraPlanlagt.Top + fraPlanlagt.Height + 8)
            fraAnnet.Location = New System.Drawing.Point(fraDiagnose.Left, fraUtført.Top + fraUtført.Height + 8)

            lblMedikambeh.Location = New System.Drawing.Point(txtNorrador.Left + txtNorrador.Width + 8, lblMedikambeh.Top)
            txtMedBeh.Location = New System.Drawing.Point(lblMedikambeh.Left, txtMedBeh.Top)

            lblPrognose.Location = New System.Drawing.Point(txtNorrador.Left, txtNorrador.Top + txtNorrador.Height + 8)
            txtPrognose.Location = New System.Drawing.Point(lblPrognose.Left, lblPrognose.Top + 15)

            lblKommentar.Location = New System.Drawing.Point(lblMedikambeh.Left, lblPrognose.Top)
            txtKommentar.Location = New System.Drawing.Point(txtMedBeh.Left, txtPrognose.Top)
            ' Reapplies the 22806 layout, because the sizing above would otherwise restore the
            ' full layout.
            HideReSizeControls()
        End If
    End Sub
    ''' <summary>
    ''' Does nothing until the provider combo is filled. The three queries overwrite their boxes and
    ''' then mark the form as loaded.
    ''' </summary>
    Private Sub FillText()
        If LoadedProvider Then
            GetDiagnose()
            GetPlanlagt()
            GtalsaNix()
            Loaded = True
        End If
    End Sub

    ''' <summary>
    ''' During setup the handler is inert. After loading, the user must confirm before the three
    ''' boxes are replaced. Loaded stays True even if the user answers No.
    ''' </summary>
    Private Sub cboProvider_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProvider.SelectedIndexChanged
        If LoadedProvider Then
            If Loaded Then
                If UserMessage.ShowWarningQuestion(LoadResString("strSurgeryEpicrisisMsgChangingProvider") & " " & LoadResString(4850)) = System.Windows.Forms.DialogResult.Yes Then
                    FillText()
                End If
            Else
                FillText()
            End If
            Loaded = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the checkbox as the stored setting only after loading and only when the user confirms.
    ''' </summary>
    Private Sub chkPatientName_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPatientName.CheckedChanged
        Try
            If Loaded Then
                If UserMessage.ShowQuestion(Me, LoadResString(7555)) = System.Windows.Forms.DialogResult.Yes Then
                    _opusSettings.SaveSetting(OpusViewID.PrintPatientNameEpikrise, OpusSettingID.PrintPatientNameEpikrise, chkPatientName.Checked)
                End If
            End If
        Catch ex As Exception
            VisErr(Me, ex, "frmEpicrisis.chkPatientName_CheckedChanged")
        End Try
    End Sub


    ''' <summary>
    ''' Appends medicine names from the patient's most recent health record (TOP 1 by regdate DESC)
    ''' to txtMedBeh instead of replacing its text.
    ''' </summary>
    Private Sub cmdMedicine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMedicine.Click
        Dim rs As New ADODB.Recordset
        With rs
            .Open("SELECT MedicamentName from UseOfMedicament LEFT JOIN Medicament on UseOfMedicament.Medicament_ID = Medicament.MedicamentID WHERE Health_ID in (select top 1 HealthID from health where Patient_ID = " & GLBPID & " order by regdate DESC)", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not .EOF Then
                While Not .EOF
                    txtMedBeh.Text = txtMedBeh.Text & IkkeNull(rs.Fields("MedicamentName").Value) & vbCrLf
                    .MoveNext()
                End While
            Else
                UserMessage.ShowInformation(LoadResString("frmEpicrisis_MsgNoMedicines_Text"))
            End If
            .Close()
        End With
    End Sub

    ''' <summary>
    ''' The first entry's label depends on whether the application is the DentEdu type. Both lists
    ''' use the ID value and DisplayedName display members.
    ''' </summary>
    Private Sub FillCboSendToType()
        cboSendToType.Items.Clear()
        If OpusGlobal.Instance.App.MinorType = MinorApplicationType.DentEdu Then
            cboSendToType.Items.Add(New CboItemOpus(SendToTypeEnum.ReferringDentist, LoadResString("strSurgeryEpicrisisReferringDentistDoctor")))
        Else
            cboSendToType.Items.Add(New CboItemOpus(SendToTypeEnum.ReferringDentist, LoadResString("strSurgeryEpicrisisReferringDentist")))
        End If
        cboSendToType.Items.Add(New CboItemOpus(SendToTypeEnum.Patient, LoadResString(1278)))

        cboSendToType.ValueMember = "ID"
        cboSendToType.DisplayMember = "DisplayedName"
    End Sub

    Private Sub cboSendToType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSendToType.SelectedIndexChanged
        FillSendTo()
    End Sub

    ''' <summary>
    ''' Rebuilds cboSendTo for the selected type. For Patient the list stays empty until
    ''' cmdGetReceiver adds someone.
    ''' </summary>
    Private Sub FillSendTo()
        Dim ForKeyItem As CboItemOpus = CType(cboSendToType.SelectedItem, CboItemOpus)
        cboSendTo.Items.Clear()
        cboSendTo.SelectedText = ""
        cboSendTo.Text = ""
        If ForKeyItem.ID = SendToTypeEnum.ReferringDentist Then
            FindReferrers()
            If cboSendTo.Items.Count <> 0 Then
                cboSendTo.ValueMember = "ID"
                cboSendTo.DisplayMember = "DisplayedName"
                cboSendTo.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds one item for each journal row with code 22150, newest first, with the row date in the
    ''' label. The same actor can therefore appear more than once.
    ''' </summary>
    Sub FindReferrers()
        On Error GoTo Feil
        Dim rs As New ADODB.Recordset
        Dim strSQL As String = "SELECT RefTBID, tekst, dato, actorid, actortype, title, firstname, lastname FROM Journal LEFT JOIN MainActor"
        strSQL = strSQL & " ON Journal.RefTBID = MainActor.Actorid WHERE PID = " & GLBPID & " AND Kode = " & 22150 & " ORDER BY Dato DESC"
        rs.Open(strSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            While Not rs.EOF
                cboSendTo.Items.Add(New CboItemOpus(IkkeNullTall(rs("Reftbid").Value), Trim(IkkeNull(rs("Title").Value) & " " & IkkeNull(rs("FirstName").Value) & " " & IkkeNull(rs("Lastname").Value) & " " & CDate(rs("dato").Value).ToString("d"))))
                rs.MoveNext()
            End While
        End If
        rs.Close()
        rs = Nothing
        Exit Sub
Feil:
        UserMessage.ShowError(CStr(Err.Number) & " " & Err.Description & " FindReferrers")
    End Sub

    ''' <summary>
    ''' Replaces the receiver list with the single actor chosen in the search window. The local sID
    ''' shadows the field; the field is updated when the selection change below fires. If the search
    ''' returns 0, the list stays empty.
    ''' </summary>
    Private Sub cmdGetReceiver_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGetReceiver.Click
        Dim sID As Integer
        Dim ForeignKeyItem As CboItemOpus = CType(cboSendToType.SelectedItem, CboItemOpus)
        cboSendTo.Items.Clear()
        cboSendTo.SelectedText = ""
        cboSendTo.Text = ""
        sID = OpenSearchWindow(sender, ActorType.Patient, False, True, SearchType.None)
        If sID <> 0 Then

            On Error GoTo Feil
            Dim rs As New ADODB.Recordset
            Dim strSQL As String = "SELECT actorid, actortype, title, firstname, lastname FROM MainActor"
            strSQL = strSQL & " WHERE Actorid = " & CStr(sID)
            rs.Open(strSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
            If Not rs.EOF Then
                While Not rs.EOF
                    cboSendTo.Items.Add(New CboItemOpus(IkkeNullTall(rs("actorid").Value), Trim(IkkeNull(rs("Title").Value) & " " & IkkeNull(rs("FirstName").Value) & " " & IkkeNull(rs("Lastname").Value))))
                    rs.MoveNext()
                End While
            End If
            rs.Close()
            rs = Nothing
            If cboSendTo.Items.Count = 0 Then Exit Sub
            cboSendTo.ValueMember = "ID"
            cboSendTo.DisplayMember = "DisplayedName"
            cboSendTo.SelectedIndex = 0
            Exit Sub
Feil:
            UserMessage.ShowError(CStr(Err.Number) & " " & Err.Description & " cmdGetReceiver_Click")
        End If
    End Sub

    ''' <summary>
    ''' Keeps the sID field in step with whichever receiver is selected. pbOK stores this value on
    ''' insert and returns it to the caller.
    ''' </summary>
    Private Sub cboSendTo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSendTo.SelectedIndexChanged
        Dim ForeignKeyItem As CboItemOpus = CType(cboSendTo.SelectedItem, CboItemOpus)
        sID = ForeignKeyItem.ID
    End Sub

    ''' <summary>
    ''' Walks journal rows with the listed codes, newest first. It returns True only when a 22150
    ''' row with a positive RefTBID is found, and bExit is set otherwise.
    ''' </summary>
    Function GetLastReferringOrEpicrisis(ByVal lngPid As Integer, ByRef sID As Integer, ByRef StartID As Integer, ByRef StartDato As Date, ByRef bExit As Boolean) As Boolean
        On Error GoTo Feil
        Dim rs As New Recordset
        Dim strSQL As String = "SELECT * FROM Journal WHERE PID = " & lngPid & " AND Kode in (" & 22151 & "," & 22150 & "," & 22806 & "," & 22805 & "," & 22803 & "," & 22802 & "," & 22801 & "," & 22800 & ") ORDER BY Dato DESC"
        rs.Open(strSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        Dim fKode As Double
        Dim bSIDFound As Boolean = False
        Dim bFound As Boolean
        Dim bRefer As Boolean
        If Not rs.EOF Then
            ' Continues until the referral row has been processed. Reaching the end of the rows
            ' without one warns the user and ends the loop.
            While Not (bRefer And bFound And Not rs.EOF)
                fKode = IkkeNullTall(rs("Kode").Value)
                ' Only the newest 22151 or 22150 row with a positive RefTBID sets sID. A 22151 row
                ' never starts the date range.
                If fKode = 22151 Then
                    If IkkeNullInteger(rs("RefTBID").Value) > 0 Then
                        If Not bSIDFound Then
                            bSIDFound = True
                            sID = rs("RefTBID").Value
                        End If
                    End If
                ElseIf fKode = 22150 Then
                    If IkkeNullInteger(rs("RefTBID").Value) > 0 Then
                        If Not bSIDFound Then
                            bSIDFound = True
                            sID = rs("RefTBID").Value
                        End If
                        bRefer = True
                        bFound = True
                    End If
                Else
                    bFound = True
                End If
                ' The start becomes the row just newer than the current one; if the current row is
                ' the newest, it becomes that row itself. For example, rows [22803, 22150 with a
                ' referrer] give a start at the 22803 row. A lone 22150 row gives a start at
                ' itself.
                If bFound Then
                    rs.MovePrevious()
                    If Not rs.BOF Then
                        StartID = rs("ID").Value
                        StartDato = rs("Dato").Value
                        rs.MoveNext()
                    Else
                        rs.MoveNext()
                        StartID = rs("ID").Value
                        StartDato = rs("Dato").Value
                    End If
                End If

                rs.MoveNext()
                If rs.EOF Then
                    If bRefer = True Then Exit While
                    UserMessage.ShowWarning(LoadResString(3824))
                    bExit = True
                    Exit While
                End If
            End While
        Else
            UserMessage.ShowWarning(LoadResString(3824))
            bExit = True
        End If
        rs.Close() : rs = Nothing
        Return bRefer
Feil:
        UserMessage.ShowError(CStr(Err.Number) & " " & Err.Description & " GetLastReferringOrEpicrisis")
    End Function

    ''' <summary>
    ''' Empties all seven text boxes without asking for confirmation.
    ''' </summary>
    Private Sub cmdClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        txtBehPlan.Text = ""
        txtDiagnose.Text = ""
        txtKommentar.Text = ""
        txtJournal.Text = ""
        txtMedBeh.Text = ""
        txtPrognose.Text = ""
        txtNorrador.Text = ""
    End Sub

    ''' <summary>
    ''' Adds the chosen actor to lboCopyTo without clearing it, so several copy receivers can build
    ''' up. The list is shown only for new 22806 records.
    ''' </summary>
    Private Sub btnCopyTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyTo.Click

        Dim searchResult As CustomerSearchResult

        searchResult = OpusGlobal.Instance.OpenCustomerSearchWindow(sender,
                                                           ActorType.Patient,
                                                           False,
                                                           True,
                                                           String.Empty,
                                                           String.Empty,
                                                           SearchType.None)
        If searchResult.DialogResult <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        Dim sID As Integer = searchResult.CustomerID

        If sID <> 0 Then
            On Error GoTo Feil
            Dim rs As New ADODB.Recordset
            Dim strSQL As String = "SELECT actorid, actortype, title, firstname, lastname FROM MainActor"
            strSQL = strSQL & " WHERE Actorid = " & CStr(sID)
            rs.Open(strSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
            If Not rs.EOF Then
                While Not rs.EOF
                    lboCopyTo.Items.Add(New CboItemOpus(IkkeNullTall(rs("actorid").Value), Trim(IkkeNull(rs("Title").Value) & " " & IkkeNull(rs("FirstName").Value) & " " & IkkeNull(rs("Lastname").Value))))
                    rs.MoveNext()
                End While
            End If
            rs.Close()
            rs = Nothing
            If lboCopyTo.Items.Count = 0 Then Exit Sub
            lboCopyTo.ValueMember = "ID"
            lboCopyTo.DisplayMember = "DisplayedName"
            lboCopyTo.SelectedIndex = 0
            Exit Sub
Feil:
            UserMessage.ShowError(CStr(Err.Number) & " " & Err.Description & " btnCopyTo_Click")
        End If

    End Sub

    ''' <summary>
    ''' Applied only for oKode 22806. It hides the plan frame and the Norrador and medication boxes,
    ''' and moves Prognose and Kommentar into their places.
    ''' </summary>
    Private Sub HideReSizeControls()

        If oKode = 22806 Then
            fraPlanlagt.Visible = False
            lblNorrador.Visible = False
            txtNorrador.Visible = False
            lblMedikambeh.Visible = False
            txtMedBeh.Visible = False
            If GenID = 0 Then
                lblCopyTo.Visible = True
                lboCopyTo.Visible = True
                btnCopyTo.Visible = True
            End If

            ' For example, an SSFrame1 height of 550 gives a LocHeight of 100. The diagnosis and
            ' performed frames get 200 each and fraAnnet gets 80.
            Dim LocHeight As Integer = (SSFrame1.Height - 50) / 5
            fraDiagnose.Size = New System.Drawing.Size(fraDiagnose.Size.Width, LocHeight * 2)
            fraUtført.Size = New System.Drawing.Size(fraUtført.Size.Width, LocHeight * 2)
            fraAnnet.Size = New System.Drawing.Size(fraAnnet.Size.Width, LocHeight - 20)

            'change location
            fraAnnet.Location = New System.Drawing.Point(fraDiagnose.Left, fraUtført.Top + fraUtført.Height + 8)
            lblPrognose.Location = lblNorrador.Location
            txtPrognose.Location = txtNorrador.Location

            lblKommentar.Location = lblMedikambeh.Location
            txtKommentar.Location = txtMedBeh.Location
        End If
    End Sub

    ''' <summary>
    ''' With UseFM set, it needs an FM user and a reachable FM API, or it returns with nothing
    ''' changed. Otherwise it uses the SFM helper created in Load. Only non-empty texts overwrite
    ''' the boxes.
    ''' </summary>
    Private Sub AddFMInformationGeneralEpicrisis()
        If BusinessLogic.[Const].General.UseFM Then
            Dim opusGlobalInstance = OpusGlobal.Instance
            Dim fmHelper = New EPrescriptionNorwayEpicrisisHelper(opusGlobalInstance.ActiveUser.UserID)

            If Not opusGlobalInstance.ActiveUser.IsFMUser Then Return
            If Not fmHelper.IsFMApiAvailable() Then Return

            Dim fmPrescriptionText As String = fmHelper.GetFmPrescriptionText(opusGlobalInstance.ActiveCustomer.drActor)
            If Not String.IsNullOrEmpty(fmPrescriptionText) Then
                txtMedBeh.Text = fmPrescriptionText
            End If

            Dim fmCaveText As String = fmHelper.GetFmCaveText(opusGlobalInstance.ActiveCustomer.drActor)
            If Not String.IsNullOrEmpty(fmCaveText) Then
                txtKommentar.Text = fmCaveText
            End If
        Else
            If _sfmHelper.IsSfmAvailable() Then
                Dim prescriptionText = _sfmHelper.GetPrescriptionText()
                If Not String.IsNullOrEmpty(prescriptionText) Then
                    txtMedBeh.Text = prescriptionText
                End If

                Dim caveText = _sfmHelper.GetCaveText()
                If Not String.IsNullOrEmpty(caveText) Then
                    txtKommentar.Text = caveText
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same checks as the general variant. The combined prescription and cave text goes into
    ''' txtKommentar, because txtMedBeh is hidden in this layout.
    ''' </summary>
    Private Sub AddFMInformationSurgeryEpicrisis()
        If BusinessLogic.[Const].General.UseFM Then
            Dim opusGlobalInstance = OpusGlobal.Instance
            Dim fmHelper = New EPrescriptionNorwayEpicrisisHelper(opusGlobalInstance.ActiveUser.UserID)

            If Not opusGlobalInstance.ActiveUser.IsFMUser Then Return
            If Not fmHelper.IsFMApiAvailable() Then Return

            Dim fmPrescriptionAndCaveText As String = fmHelper.GetFmPrescriptionAndCaveText(opusGlobalInstance.ActiveCustomer.drActor)
            If Not String.IsNullOrEmpty(fmPrescriptionAndCaveText) Then
                txtKommentar.Text = fmPrescriptionAndCaveText
            End If
        Else
            If _sfmHelper.IsSfmAvailable() Then
                Dim prescriptionAndCaveText = _sfmHelper.GetPrescriptionAndCaveText()
                If Not String.IsNullOrEmpty(prescriptionAndCaveText) Then
                    txtKommentar.Text = prescriptionAndCaveText
                End If
            End If
        End If
    End Sub
    Private Sub cmdChooseText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChooseText.Click
        ' After the user confirms, all seven boxes are cleared first, so cancelling the chooser
        ' leaves them empty. Only plan, diagnosis and performed text are taken from the dialog.
        If UserMessage.ShowWarningQuestion(LoadResString("strSurgeryEpicrisisMsgClearText") & " " & LoadResString(4850)) = System.Windows.Forms.DialogResult.Yes Then

            txtBehPlan.Text = ""
            txtDiagnose.Text = ""
            txtKommentar.Text = ""
            txtJournal.Text = ""
            txtMedBeh.Text = ""
            txtPrognose.Text = ""
            txtNorrador.Text = ""
            Dim frm As New frmEpicrisisChooseText
            If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                txtBehPlan.Text = frm.strBehPlan
                txtDiagnose.Text = frm.strDiagnose
                txtJournal.Text = frm.strJournal
            End If
        End If
    End Sub

End Class
