' Drives the orthodontic panel of the Journal form: it loads what is stored for the current
' patient (GLBPID), offers optional patient updates, opens trauma dialogs and keeps the refund
' choice in step with the patient object. SjekkKjOrt clears the panel controls and refills them
' from several tables, reading only the newest row of each. It sets Refreshing and UpdateBehForm
' while it selects combo items in code. Refreshing stops cboRefusjon_SelectedIndexChanged from
' prompting, and that handler compares the new selection with oldRefusjon, which the Enter handler
' records.
Option Strict Off
Option Explicit On

Imports OPUS.Main
Imports Rallavik.AutoReader
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Public Class Journal
    Inherits UI.General.frmBase

    Public WithEvents lblBehForm As OPUS.UI.General.OpusLabel
    ''' <summary>
    ''' SjekkKjOrt shows this box and lblSykdomslistepunkt together, and only when the patient's
    ''' treatment form maps to code "1"; in other cases it clears and hides both.
    ''' </summary>
    Public WithEvents txtSykdomslistepunkt As OPUS.UI.General.OpusTextBox
    Public WithEvents lblSykdomslistepunkt As OPUS.UI.General.OpusLabel


    ''' <summary>
    ''' Builds up to four independent update flags from the group code and a case-insensitive search
    ''' of str_Renamed, then asks one question per flag in a fixed order. For example, GrpCode 25500
    ''' with KjOrt off and text "opg bw" sets both the BW and OPG flags, so the BW question is asked
    ''' first and the OPG question second.
    ''' </summary>
    Private Sub SjekkOppdateringNorrador(ByVal str_Renamed As String, ByVal GrpCode As Short)
        Try
            Dim retVal As DialogResult

            Dim bWsNorradorUpdateWanted As Boolean = False
            Dim bDigitalNorradorUpdateWanted As Boolean = False
            Dim bOPGUpdateWanted As Boolean = False
            Dim bRikNorradorUpdateWanted As Boolean = False
            ' For 25500 and 29330 the result depends on the text; 24000 raises its flag without
            ' looking at the text, and any other code raises none.
            If GrpCode = 25500 Or GrpCode = 29330 Then
                ' The worker's KjOrt setting picks which marker to look for. Both markers lead to
                ' OppdaterBW, but each is asked with a different question text.
                If objWkr.KjOrt Then
                    ' InStr returns 0 when the marker is absent and its 1-based position when it
                    ' is found, so any value above 0 means a match.
                    If CShort(InStr(1, UCase(str_Renamed), LoadResString(3512), CompareMethod.Text)) > 0 Then
                        bWsNorradorUpdateWanted = True
                    End If
                Else
                    If CShort(InStr(1, UCase(str_Renamed), "BW", CompareMethod.Text)) > 0 Then
                        bDigitalNorradorUpdateWanted = True
                    End If
                End If
                If CShort(InStr(1, UCase(str_Renamed), "OPG", CompareMethod.Text)) >= 1 Then
                    bOPGUpdateWanted = True
                End If
            ElseIf GrpCode = 24000 Then
                bRikNorradorUpdateWanted = True
            End If
            ' Each question is answered on its own; answering No skips only that update and the
            ' rest are still asked.
            If bDigitalNorradorUpdateWanted Or bWsNorradorUpdateWanted Or bOPGUpdateWanted Or bRikNorradorUpdateWanted Then
                If bDigitalNorradorUpdateWanted Then
                    retVal = UserMessage.ShowQuestion(Me, LoadResString(3196) & "?")
                    If retVal = DialogResult.Yes Then
                        objPas.OppdaterBW()
                    End If
                End If
                If bOPGUpdateWanted Then
                    retVal = UserMessage.ShowQuestion(Me, LoadResString(3197) & "?")
                    If retVal = DialogResult.Yes Then
                        objPas.OppdaterOPG()
                    End If
                End If
                If bWsNorradorUpdateWanted Then
                    retVal = UserMessage.ShowQuestion(Me, LoadResString(3244) & "?")
                    If retVal = DialogResult.Yes Then
                        objPas.OppdaterBW()
                    End If
                End If
                If bRikNorradorUpdateWanted Then
                    retVal = UserMessage.ShowQuestion(Me, LoadResString(3198) & "?")
                    If retVal = DialogResult.Yes Then
                        objPas.OppdaterSisteUS()
                    End If
                End If
            End If

        Catch ex As Exception
            ' An exception from any question or update goes to HandleError, and the questions
            ' after it are not asked.
            HandleError(ex)
        End Try

    End Sub



    Private Sub cboRefusjon_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRefusjon.Enter
        ' Records the refund item data before the user changes it, so the SelectedIndexChanged
        ' handler can tell a real change from the same value. An index of -1 means nothing is
        ' selected, and oldRefusjon is then kept as it was.
        If cboRefusjon.SelectedIndex <> -1 Then oldRefusjon = CShort(VB6.GetItemData(cboRefusjon, cboRefusjon.SelectedIndex)) 'BUG 3957
    End Sub


    Friend Sub SjekkKjOrt()
        ' With Resume Next, a failing statement is skipped and loading goes on. A missing column
        ' or a failed query therefore leaves the affected controls in their reset state instead of
        ' stopping the panel.
        On Error Resume Next

        Dim rstHenvJourn As New ADODB.Recordset

        Dim cOrtRefID As Integer
        Dim tmpfile As String
        Dim strBilde As ADODB.Stream
        ' Newest image first, so only the latest stored picture is shown.
        rstHenvJourn.Open("Select * From kjoBilder where PID=" & GLBPID & " Order By Dato DESC", AdoCon, 1, 3)

        OLE1.Visible = False

        If Not rstHenvJourn.EOF Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' The image bytes are written through a binary ADODB.Stream into a temporary file,
            ' because Image.FromFile needs a path.
            tmpfile = System.IO.Path.GetTempFileName

            strBilde = New ADODB.Stream
            strBilde.Type = ADODB.StreamTypeEnum.adTypeBinary
            strBilde.Open()
            strBilde.Write(rstHenvJourn("Bilde").Value)
            System.Windows.Forms.Application.DoEvents()
            strBilde.SaveToFile(tmpfile, ADODB.SaveOptionsEnum.adSaveCreateOverWrite)
            strBilde.Close()
            System.Windows.Forms.Application.DoEvents()

            kjBilde.Visible = True
            ' Image.FromFile keeps its file locked while the image lives. Copying it into a new
            ' Bitmap and disposing the original releases the lock, so Kill can then delete the
            ' temporary file.
            Using imgFil As Image = Image.FromFile(tmpfile)
                kjBilde.Image = New Bitmap(imgFil)
            End Using

            Kill(tmpfile)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Else
            ' When there is no image row the picture is cleared, but kjBilde.Visible is not
            ' changed here.
            kjBilde.Image = Nothing
        End If

        ' Every field is reset before loading, so values from a previously shown patient do not
        ' stay when a table has no row for this one.
        kjHenvist.Text = ""
        kjEskenr.Text = ""
        kjTraume.Text = ""
        kjAgenesier.Text = ""
        kjResorpsjon.Text = ""
        kjTann0.Visible = False
        kjTann1.Visible = False
        kjTann2.Visible = False
        kjTann3.Visible = False
        kjDato.Text = ""
        kjFerdigDato.Text = ""
        kjKasusTekst.Text = ""
        ' Only Sweden makes the referral date visible here; the visibility for other countries is
        ' not set in this method.
        If _opusGlobal.App.Country = OpusCountry.Sweden Then
            lblKjHenvisningsDato.Visible = True
            txtKjHenvisningsDato.Visible = True
        End If
        
        Dim i As Short

        ' {0} is replaced by the journal code; the query takes the newest entry for this patient
        ' and pubWID.
        Dim strSQL As String = "SELECT TOP 1 RefTBID FROM Journal WHERE Kode = {0} AND PID = " & GLBPID & " AND BID = " & pubWID & " ORDER BY Dato DESC"

        If rstHenvJourn.State <> 0 Then rstHenvJourn.Close()
        ' Code 22151 is tried first and 22150 only when no 22151 row exists. A 22151 row with a
        ' null RefTBID does not fall back, so cOrtRefID stays 0.
        rstHenvJourn.Open(String.Format(strSQL, CShort(22151)), AdoCon, 0, 1, -1)
        If Not rstHenvJourn.EOF Then
            If Not IsDBNull(rstHenvJourn("RefTBID").Value) Then
                cOrtRefID = CInt(rstHenvJourn("RefTBID").Value)
            End If
        Else
            rstHenvJourn.Close()
            rstHenvJourn.Open(String.Format(strSQL, CShort(22150)), AdoCon, 0, 1, -1)
            If Not rstHenvJourn.EOF Then
                If Not IsDBNull(rstHenvJourn("RefTBID").Value) Then
                    cOrtRefID = CInt(rstHenvJourn("RefTBID").Value)
                End If
            End If
        End If
        _kjHenvisningsDato = Nothing
        ' The date comes from the newest row of either code, which can be a different row from the
        ' one that supplied RefTBID.
        strSQL = "SELECT TOP 1 RefDato FROM Journal WHERE Kode IN (" & 22151 & ", " & 22150 & ") AND PID = " & GLBPID & " AND BID = " & pubWID & " ORDER BY Dato DESC"

        If rstHenvJourn.State <> 0 Then rstHenvJourn.Close()
        rstHenvJourn.Open(strSQL, AdoCon, 0, 1, -1)

        If Not rstHenvJourn.EOF Then
            If Not IsDBNull(rstHenvJourn("RefDato").Value) Then

                Dim henvisningsDato As Date = CDate(rstHenvJourn("RefDato").Value)

                ' Only the date part is kept, so the text box shows no time.
                _kjHenvisningsDato = henvisningsDato.Date
            End If
        End If
        If _kjHenvisningsDato Is Nothing Then
            txtKjHenvisningsDato.Text = ""
        Else
            txtKjHenvisningsDato.Text = _kjHenvisningsDato.Value.ToShortDateString
        End If
        Dim rstHenv As New ADODB.Recordset

        ' Looks up the referrer found above; if no customer matches, the name and the HPR number
        ' are cleared.
        rstHenv.Open("Select ActorID, Title, FirstName, LastName,AlternativeID FROM Customer where ActorID = " & cOrtRefID, AdoCon, 1, 3)
        Label30.Visible = True
        kjHPRNr.Visible = True
        If Not rstHenv.EOF Then
            kjHenvist.Text = DataKonv.IkkeNull(rstHenv("Title").Value) & " " & DataKonv.IkkeNull(rstHenv("FirstName").Value) & " " & DataKonv.IkkeNull(rstHenv("LastName").Value)
            kjHPRNr.Text = DataKonv.IkkeNull(rstHenv("AlternativeID").Value)
        Else
            kjHenvist.Text = ""
            kjHPRNr.Text = ""
        End If
        If rstHenv.State <> 0 Then rstHenv.Close()
        rstHenv = Nothing
        ' lSID receives the referrer ID, which is 0 when no referral entry gave one.
        lSID = cOrtRefID

        kjEskenr.Text = objPas.EskeNr

        ''NY BEHANDLING: Resorpsjon, Agenesier og Beh.gårsdato

        ''*** kjoRontgen/Agen,Resorp,Traume ***
        If rstHenvJourn.State <> 0 Then rstHenvJourn.Close()
        ' Only the newest kjoRontgen row is used for trauma, agenesis and resorption.
        rstHenvJourn.Open("Select * From kjoRontgen Where PID=" & GLBPID & " Order by Dato DESC", AdoCon, 0, 1, -1)
        If Not rstHenvJourn.EOF Then
            If Not IsDBNull(rstHenvJourn("Traume").Value) Then
                kjTraume.Text = rstHenvJourn("Traume").Value
            End If
            If Not IsDBNull(rstHenvJourn("Agenesier").Value) Then
                kjAgenesier.Text = rstHenvJourn("Agenesier").Value
            End If
            If Not IsDBNull(rstHenvJourn("Resorp").Value) Then
                ' A Resorp value of 0 to 3 shows exactly one of the four tooth controls and sets
                ' the matching text below. Any other value leaves all four hidden and the text
                ' empty, as set by the reset.
                Select Case rstHenvJourn("Resorp").Value
                    Case 0
                        kjTann0.Visible = True
                        kjTann1.Visible = False
                        kjTann2.Visible = False
                        kjTann3.Visible = False
                    Case 1
                        kjTann0.Visible = False
                        kjTann1.Visible = True
                        kjTann2.Visible = False
                        kjTann3.Visible = False
                    Case 2
                        kjTann0.Visible = False
                        kjTann1.Visible = False
                        kjTann2.Visible = True
                        kjTann3.Visible = False
                    Case 3
                        kjTann0.Visible = False
                        kjTann1.Visible = False
                        kjTann2.Visible = False
                        kjTann3.Visible = True
                End Select
                If rstHenvJourn("Resorp").Value = 0 Then
                    kjResorpsjon.Text = LoadResString(5913)
                ElseIf rstHenvJourn("Resorp").Value = 1 Then
                    kjResorpsjon.Text = LoadResString(5945)
                ElseIf rstHenvJourn("Resorp").Value = 2 Then
                    kjResorpsjon.Text = LoadResString(5946)
                ElseIf rstHenvJourn("Resorp").Value = 3 Then
                    kjResorpsjon.Text = LoadResString(5947)
                End If
            End If
            If Not IsDBNull(rstHenvJourn("Dato").Value) Then
                kjDato.Text = VB6.Format(rstHenvJourn("Dato").Value, "Short Date")
            End If
        End If
        
        ''*** kjoDiverse/AntFerdig.
        If rstHenvJourn.State <> 0 Then rstHenvJourn.Close()
        rstHenvJourn.Open("Select * From kjoDiverse Where PID=" & GLBPID & " Order by Dato DESC", AdoCon, 0, 1, -1)
        If Not rstHenvJourn.EOF Then
            If Not IsDBNull(rstHenvJourn("AntFerdigDato").Value) Then
                kjFerdigDato.Text = rstHenvJourn("AntFerdigDato").Value
                ' A string copy of the loaded finish date is kept in oldFerdigDato alongside the
                ' displayed text.
                oldFerdigDato = CStr(rstHenvJourn("AntFerdigDato").Value)
            End If
        End If

        ''*** kjoKasus/tilb2.
        If rstHenvJourn.State <> 0 Then rstHenvJourn.Close()
        rstHenvJourn.Open("Select * From kjoKasus Where PID=" & GLBPID & " Order by Dato DESC", AdoCon, 0, 1, -1)
        If Not rstHenvJourn.EOF Then
            If Not IsDBNull(rstHenvJourn("tilb2").Value) Then
                kjKasusTekst.Text = rstHenvJourn("tilb2").Value
            End If
        End If

        If rstHenvJourn.State <> 0 Then rstHenvJourn.Close()
        ' Takes the journal entries with code 29370 for this patient and pubCID and joins them to
        ' their agreement, newest agreement ID first. Because of the LEFT JOIN, an entry with no
        ' matching agreement gives null agreement fields.
        rstHenvJourn.Open("SELECT kjoBehAvtale.* FROM Journal LEFT JOIN kjoBehAvtale ON Journal.RefTBID = kjoBehAvtale.ID WHERE Journal.kode = " & 29370 & " AND Journal.PID=" & GLBPID & " AND Journal.RID=" & pubCID & " ORDER BY kjoBehAvtale.ID DESC;", AdoCon, 0, 1, -1)
        If Not rstHenvJourn.EOF Then
            kjTotBel.Text = VB6.Format(rstHenvJourn("Honorar").Value, "Fixed")
            ' The refund is tHon percent of tPro. For example, tHon 5000 and tPro 40 give
            ' 5000/100*40 = 2000, shown as 2000.00.
            kjRefBel.Text = VB6.Format((rstHenvJourn("tHon").Value / 100) * rstHenvJourn("tPro").Value, "Fixed")
            kjDato2.Text = VB6.Format(rstHenvJourn("Dato").Value, "Short Date")
        Else
            kjTotBel.Text = ""
            kjRefBel.Text = ""
            kjDato2.Text = ""
        End If

        System.Windows.Forms.Application.DoEvents()




        rstHenvJourn.Close()
        rstHenvJourn = Nothing

        ' Refreshing makes cboRefusjon_SelectedIndexChanged ignore the selection made in code
        ' below, so loading does not trigger the refund-change question.
        Refreshing = True

        ' Selects the first item whose item data equals the patient's refund; if none matches, the
        ' current selection stays.
        For i = 0 To cboRefusjon.Items.Count - 1
            If VB6.GetItemData(cboRefusjon, CInt(i)) = objPas.Refusjon Then
                cboRefusjon.SelectedIndex = CInt(i)
                Exit For
            End If
        Next i
        Refreshing = False

        lblBehForm.Visible = True
        cboBehForm.Visible = True

        ' UpdateBehForm stays set while cboBehForm is filled and selected, and is cleared at the
        ' end of the method.
        UpdateBehForm = True

        FillNoBehForm()

        Dim rstNoPas As New ADODB.Recordset

        rstNoPas.Open("Select * From NoPatientActor Where ActorID=" & objPas.ActorID, AdoCon, 1, 3)

        If Not rstNoPas.EOF Then

            ' The stored treatment form code is mapped to an ID and matched against the combo item
            ' data.
            Dim BehFormID As Long = Norsk.GetBehFormIDFraKode(BStr(rstNoPas("BehForm").Value))

            For i = 0 To cboBehForm.Items.Count - 1
                If VB6.GetItemData(cboBehForm, CInt(i)) = BehFormID Then
                    cboBehForm.SelectedIndex = CInt(i)
                    ' The disease-list item is taken from the same NoPatientActor row only when
                    ' the ID maps back to code "1".
                    If Norsk.GetBehFormKodeFraID(BehFormID) = CStr(1) Then
                        txtSykdomslistepunkt.Text = BStr(rstNoPas("Sykdomslistepunkt").Value)
                        lblSykdomslistepunkt.Visible = True
                        txtSykdomslistepunkt.Visible = True
                    Else
                        txtSykdomslistepunkt.Text = ""
                        lblSykdomslistepunkt.Visible = False
                        txtSykdomslistepunkt.Visible = False
                    End If
                    Exit For
                End If
            Next i
        End If
        If rstNoPas.State <> 0 Then rstNoPas.Close()

        UpdateBehForm = False
    End Sub

    ''' <summary>
    ''' Kode 12101 opens frm_TraumeD and 24401 opens frm_TraumeU; any other code opens no form.
    ''' Existing journal entries with that code decide whether the dialog edits one entry (its
    ''' RefTBID) or starts a new one (ID 0).
    ''' </summary>
    Private Sub Start_Traume(ByRef Kode As Short)
        On Error Resume Next

        Dim rstTraume As New ADODB.Recordset
        Dim strSQL As String = ""
        Dim strTraumeTekst As String = ""
        Dim iRC As Short

        strSQL = "Select * From Journal Where Kode=" & CStr(Kode) & " And PID=" & GLBPID & " Order By Dato;"
        ' Rows are sorted by ascending date, so MoveLast lands on the newest entry. The keyset
        ' cursor gives a usable RecordCount after the move.
        rstTraume.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If Not rstTraume.EOF Then
            If Kode = 12101 Then
                strTraumeTekst = LoadResString(3996)
            ElseIf Kode = 24401 Then
                strTraumeTekst = LoadResString(3997)
            End If

            rstTraume.MoveLast()

            ' With one entry, Yes reopens it for editing and any other answer starts a new
            ' registration.
            If rstTraume.RecordCount = 1 Then
                If UserMessage.ShowWarningQuestion(Me, LoadResString(3998) & " " & strTraumeTekst & " " & LoadResString(3999) & vbCrLf & vbCrLf & LoadResString(4000)) = DialogResult.Yes Then
                    ' Requery and MoveLast read the data again and return to the newest row before
                    ' its RefTBID is used.
                    rstTraume.Requery()
                    rstTraume.MoveLast()
                    If Kode = 12101 Then
                        Dim frmTraume As New frm_TraumeD

                        frmTraume.ID = CInt(rstTraume("RefTBID").Value)
                        frmTraume.ShowDialog()
                    ElseIf Kode = 24401 Then
                        Dim frmTraume As New frm_TraumeU

                        frmTraume.ID = CInt(rstTraume("RefTBID").Value)
                        frmTraume.Juster = True
                        frmTraume.ShowDialog()
                    End If

                Else
                    If Kode = 12101 Then
                        Dim frmTraume As New frm_TraumeD

                        frmTraume.ID = 0
                        frmTraume.ShowDialog()
                    ElseIf Kode = 24401 Then
                        Dim frmTraume As New frm_TraumeU

                        frmTraume.ID = 0
                        frmTraume.Juster = True
                        frmTraume.ShowDialog()
                    End If
                End If
            ElseIf rstTraume.RecordCount > 1 Then
                ' With several entries, the answer is compared with 6 and 7, the Yes and No values
                ' of DialogResult. Yes edits the newest entry, No starts a new one, and any other
                ' result opens nothing.
                iRC = CShort(UserMessage.ShowWarningQuestion(Me, LoadResString(4001) & " " & strTraumeTekst & " " & LoadResString(4002) & vbCrLf & LoadResString(4003) & vbCrLf & vbCrLf & LoadResString(4004) & vbCrLf & LoadResString(4005)))
                If iRC = 6 Then
                    If Kode = 12101 Then
                        Dim frmTraume As New frm_TraumeD

                        frmTraume.ID = CInt(rstTraume("RefTBID").Value)
                        frmTraume.ShowDialog()
                    ElseIf Kode = 24401 Then
                        Dim frmTraume As New frm_TraumeU

                        frmTraume.ID = CInt(rstTraume("RefTBID").Value)
                        frmTraume.Juster = True
                        frmTraume.ShowDialog()
                    End If
                ElseIf iRC = 7 Then
                    If Kode = 12101 Then
                        Dim frmTraume As New frm_TraumeD

                        frmTraume.ID = 0
                        frmTraume.ShowDialog()
                    ElseIf Kode = 24401 Then
                        Dim frmTraume As New frm_TraumeU

                        frmTraume.ID = 0
                        frmTraume.Juster = True
                        frmTraume.ShowDialog()
                    End If
                End If
            End If
        Else
            ' No entry exists yet, so the dialog starts with ID 0.
            If Kode = 12101 Then
                Dim frmTraume As New frm_TraumeD

                frmTraume.ID = 0
                frmTraume.ShowDialog()
            ElseIf Kode = 24401 Then
                Dim frmTraume As New frm_TraumeU

                frmTraume.ID = 0
                frmTraume.ShowDialog()
            End If
        End If
        ' The recordset is closed only if it was opened, since Resume Next lets the method reach
        ' this point after a failed Open.
        If rstTraume.State <> 0 Then rstTraume.Close()
    End Sub

    ''' <summary>
    ''' Acts only after the form is loaded and when the change does not come from SjekkKjOrt. If the
    ''' user confirms, it stores the refund on the patient, updates the orthodontic refund and
    ''' optionally recalculates agreements through modKjOrt.RecalcAvtale. Declining leaves the new
    ''' selection in the combo, while objPas and oldRefusjon keep the previous value.
    ''' </summary>
    Private Sub cboRefusjon_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRefusjon.SelectedIndexChanged

        If loaded And Not Refreshing Then
            If oldRefusjon <> VB6.GetItemData(cboRefusjon, cboRefusjon.SelectedIndex) Then
                If (UserMessage.ShowWarningQuestion(Me, LoadResString(4006)) = DialogResult.Yes) Then
                    ' The sibling-moderation notice is shown only when that record setting is on
                    ' and the chosen item data is 1 or 2.
                    If (_recordSettings(RecordSettings.Soskenmoderarsjon).Value = True) AndAlso _
                        (VB6.GetItemData(cboRefusjon, cboRefusjon.SelectedIndex) = 1 Or VB6.GetItemData(cboRefusjon, cboRefusjon.SelectedIndex) = 2) Then
                        UserMessage.ShowInformation(LoadResString("strSoskenModerasjonQ"))
                    End If
                    objPas.Refusjon = CShort(VB6.GetItemData(cboRefusjon, cboRefusjon.SelectedIndex))
                    objPas.UpdateOrthoRefund(objPas.Refusjon)
                    Dim laspopnet As DialogResult = UserMessage.ShowQuestion(Me, LoadResString(9347))
                    If laspopnet = DialogResult.Yes Then
                        modKjOrt.RecalcAvtale(GLBPID, CShort(VB6.GetItemData(cboRefusjon, cboRefusjon.SelectedIndex)))
                    End If
                    ' Updating oldRefusjon after a confirmed change means selecting the same value
                    ' again asks nothing.
                    oldRefusjon = CShort(VB6.GetItemData(cboRefusjon, cboRefusjon.SelectedIndex))
                End If
            End If
        End If
    End Sub

    Private Sub cmdFinn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFinn.Click
        ' Opens the selection from the database with the flags True and False.
        VelgFraBase(True, False)
    End Sub
End Class
