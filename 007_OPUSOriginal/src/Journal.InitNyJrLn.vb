' Creates a new journal line in the Journal form for one code, HovedKode, and its extra code,
' TilleggsKode. The teeth come from the surfaces marked in TArr and from a per-tooth surface-state
' array. The full InitNyJrLn first checks the selection against several rules: the single-tooth
' filter, the tooth rules of certain codes, the tooth level from Tannivå and, when enabled, recent
' documentation in the Journal table. Any failed check returns before a frmJrLinje is created. It
' then configures a frmJrLinje, runs any dialog the code needs (endo, perio, examination,
' epicrisis, referral or technician forms) and sets a default text. The line is then saved without
' user input through Lagre(0) or shown modally, and outside the postponed-treatment path the marks
' are cleared; the shorter overload passes a zeroed surface-state array and forwards everything
' else.
Imports OPUS.UI.General.CboItemOpus
Imports OPUS.UI.General
Imports OPUS.Main.Helper
Imports OPUS.Main

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase




    ''' <summary>
    ''' Full form. arrSurfaceIndex is indexed by tooth number from 11 to 88, and an entry above 0
    ''' counts a tooth as marked even with no TArr flag. A non-empty TreatmentGUID saves the line
    ''' without showing it and keeps the marks. A macro flag of 1 makes the call a check only: the
    ''' flag is set to 0 when nothing is marked, and the method returns before building any line
    ''' either way. refDate is used only for codes 22150 and 22151, and CodeY only with code 10000.
    ''' </summary>
    Private Sub InitNyJrLn(ByVal HovedKode As Short, ByVal TilleggsKode As Short, ByVal arrSurfaceIndex() As Integer, Optional ByVal bVelgFraBase As Boolean = False, Optional ByVal CodeY As Short = 0, Optional ByVal TreatmentGUID As Guid = Nothing, Optional ByRef checkIfToothOrSurfaceSelectedForMacro As Byte = 0, _
                     Optional ByVal NumberOfTreatments As Integer = 1, _
                     Optional ByVal refDate As Date? = Nothing)

        ' Any exception in the body is caught below and handed to VisErr together with this
        ' method's name.
        Try
            ' globalInstance is read once and used later for the country, the active customer and
            ' the dental-form refresh.
            Dim globalInstance = OPUS.Global.OpusGlobal.Instance
            ' DoEvents lets pending window messages be processed before the selection arrays are
            ' read.
            System.Windows.Forms.Application.DoEvents()
            ' The tooth level from Tannivå decides how strict the checks are. A level of 2 or more
            ' requires at least one marked tooth, and level 3 also enables the flag-count
            ' consistency check for codes from 20000 up. Codes 24000 and 25000 replace this value
            ' further down.
            Dim TnLevel As Short = Tannivå((HovedKode))
            Dim celleFarge As Boolean
            ' FArr is re-dimensioned to 89 zeroed entries on each call because the loop only adds
            ' to it. Each entry ends as the number of TArr surface flags set on that tooth.
            ReDim FArr(88)

            ' TnSelected is True once any index from 11 to 88 is marked and has passed the
            ' per-tooth checks.
            Dim TnSelected As Boolean

            '-- hva som er brukt til arrSurfaceIndex: Hvilken flatetilstand som skal være default verdien når linje opprettes
            Dim IndexToFine As Short
            'Loop between teeth & surfaces selected
            Dim j, i, g As Short
            ' A tooth counts as marked when any of its five TArr surface flags is True or its
            ' surface state is above 0. States of 0 or below never count.
            For i = 11 To 88
                'if tooth/mark selected 
                If TArr(i, 1) = True Or TArr(i, 2) = True Or TArr(i, 3) = True Or TArr(i, 4) = True Or TArr(i, 5) = True Or arrSurfaceIndex(i) > 0 Then
                    ' When the Journal main instance has a single-tooth filter (visTann above 0),
                    ' a marked tooth other than the filtered one stops the whole call. A warning
                    ' is shown and the marks are cleared with ResettFlater(True) before returning.
                    If DefInstance(200, 200).visTann > 0 Then
                        If Not i = DefInstance(200, 200).visTann Then
                            UserMessage.ShowWarning(LoadResString("strWarningToothFiltered"))
                            ResettFlater(True)
                            Exit Sub
                        End If
                    End If

                    If HovedKode = 10200 Then
                        ' For code 10200 the teeth 16, 17, 18, 26, 27, 28, 36, 37, 38, 46, 47 and
                        ' 48 are refused. Example: marking tooth 27 shows resource 319 formatted
                        ' with "27", clears the marks and returns.
                        If i = 18 Or i = 17 Or i = 16 Or i = 28 Or i = 27 Or i = 26 Or i = 38 Or i = 37 Or i = 36 Or i = 48 Or i = 47 Or i = 46 Then
                            UserMessage.ShowWarning(String.Format(LoadResString(319), CStr(i)))
                            ResettFlater(True)
                            Exit Sub
                        End If
                        ' Still for 10200, a tooth tagged "Prim" by Status1 ends the call
                        ' silently, with no message and no clearing of marks, unless DTann for
                        ' that tooth is 10300.
                        If Status1.get_TnLTag(i) = "Prim" And Not DTann(i) = 10300 Then
                            Exit Sub
                        End If
                    ElseIf HovedKode = 10100 Then
                        ' For 10100 the opposite tag applies: a tooth tagged "Perm" ends the call
                        ' silently.
                        If Status1.get_TnLTag(i) = "Perm" Then
                            Exit Sub
                        End If
                    End If
                    ' j counts the TArr flags set on this tooth, and FArr(i) gets the same count.
                    j = 0
                    For g = 1 To 5
                        If TArr(i, g) = True Then
                            j = j + 1
                            ' FArr(i) is only ever added to here, which is why the array is
                            ' cleared at the start of each call.
                            FArr(i) += 1
                        End If
                    Next g
                    ' IndexToFine keeps the first nonzero count seen, and celleFarge turns True
                    ' when a later tooth has a different count. Example: tooth 11 with 2 flags,
                    ' then tooth 12 with 3, gives IndexToFine 2 and celleFarge True. A 0-flag
                    ' tooth before any counted tooth changes nothing. A 0-flag tooth after a
                    ' 2-flag tooth sets celleFarge, since 2 differs from 0.
                    If IndexToFine = 0 Then
                        IndexToFine = j
                    End If
                    If IndexToFine <> j Then
                        celleFarge = True
                    End If
                    ' Reached only for a marked tooth that passed the filter and code checks
                    ' above.
                    TnSelected = True
                End If
            Next

            ' In macro check mode with no marked tooth, the ByRef flag is set to 0, which reports
            ' back to the caller that no tooth or surface was marked, and the method returns.
            If (checkIfToothOrSurfaceSelectedForMacro = 1 And TnSelected = False) Then
                checkIfToothOrSurfaceSelectedForMacro = 0
                Exit Sub
            End If

            ' Codes 25000 and 24000 ignore Tannivå. They get level 3 with marked teeth and level 1
            ' without, so they always pass the missing-tooth check. With teeth marked they still
            ' face the flag-count check, since both are above 20000.
            If (HovedKode = 25000 _
                Or HovedKode = 24000) Then
                If TnSelected = True Then
                    TnLevel = 3
                Else
                    TnLevel = 1
                End If

                'if funksjon selected for PID
                If (objNet.Utg1 = 2 Or objNet.Utg1 = 6) _
                        AndAlso HovedKode = 24000 Then
                    'Check - fluoridlakk not given
                    Dim rs As ADODB.Recordset
                    ' For code 24000, when objNet.Utg1 is 2 or 6, this patient's Journal rows with
                    ' code 4900 or 5001 are read newest first. The date range runs from 1 January
                    ' of the current year up to, but not including, 1 January of the next year.
                    rs = New ADODB.Recordset
                    rs.Open("SELECT ID,Kode FROM Journal WHERE PID = " & GLBPID & " AND (Kode = 4900 OR Kode = 5001) AND Dato >= " & DataKonv.sqlDato("01.01." & CStr(Year(Now)), False, "") & " AND Dato < " & DataKonv.sqlDato("01.01." & CStr(Year(Now) + 1), False, "") & " Order by Dato DESC", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    ' Only the newest matching row is looked at, and it produces just a warning.
                    ' The line is still built whichever of the two codes it holds.
                    If Not rs.EOF Then
                        If rs.Fields("Kode").Value = 4900 Then
                            UserMessage.ShowWarning(LoadResString("THDPas_Journal_IkkeMott"))
                        ElseIf rs.Fields("Kode").Value = 5001 Then
                            UserMessage.ShowWarning(LoadResString("THDPas_Journal_NeiTakk"))
                        End If
                    End If
                    ' The recordset is closed whether or not a row matched.
                    rs.Close()
                End If
            End If

            If TnLevel >= 2 And TnSelected = False Then
                ' A level of 2 or more with no marked tooth shows resource 320 and returns without
                ' clearing the marks.
                UserMessage.ShowWarning(LoadResString(320))
                Exit Sub
                'error when trying to disgnose when application flash lynet
            ElseIf HovedKode >= 20000 And TnLevel = 3 And celleFarge = True And DefInstance(200, 200).flashOn = False Then
                ' For codes from 20000 up at level 3, marked teeth with differing flag counts are
                ' refused with resource 321, unless flash mode is on in the Journal main instance.
                UserMessage.ShowError(LoadResString(321))
                Exit Sub
                'error when trying to diagnose when macro has been folloewd and pas has been suggessed
            ElseIf checkIfToothOrSurfaceSelectedForMacro = 1 Then
                ' In macro check mode with teeth marked, every check above has passed. The method
                ' returns here, leaving the flag at 1 and building no line.
                Exit Sub
            End If

            ' Documentation alert. It runs only when the DocAlertNyJrLn setting is on, the level
            ' is 2 or more, the journal view is "U", JrNavn gives no group for the code, and the
            ' code lies outside 20000 to 21200. It asks whether to go on when no recent documented
            ' row exists for the marked teeth.
            Dim TermSqlStr As String = ""
            'Check whether or not status 3 fillings is created without H/N
            'Check only line that is not a line denoting a H/N
            'Check status 3 fillings not requested
            If _recordSettings(RecordSettings.DocAlertNyJrLn).ValueToBool() _
                AndAlso (TnLevel >= 2 And Svensk.GlbsJrVisning = "U" _
                And JrNavn((HovedKode)) = "" _
                And Not (HovedKode >= 20000 And HovedKode <= 21200)) Then
                For i = 11 To 88
                    '-- omstrendelig: Jf. kode i DokumentasjonsAlarm i modMain
                    If TArr(i, 1) = True Or TArr(i, 2) = True Or TArr(i, 3) = True _
                        Or TArr(i, 4) = True Or TArr(i, 5) = True Or arrSurfaceIndex(i) > 0 Then
                        'If not first time, add to sql
                        If TermSqlStr = "" Then
                            ' Each marked tooth adds itself and its number plus 40 to the IN list.
                            ' Example: with teeth 11 and 46 marked the list is "11, 51, 46, 86".
                            TermSqlStr = i & ", " & i + 40
                        Else
                            TermSqlStr = TermSqlStr & ", " & i & ", " & i + 40
                        End If

                    End If
                Next i
                ' The query counts this patient's rows dated after the same day one year ago that
                ' have status D or STD and lie on any tooth in the list. Codes 10100 and 10200 are
                ' left out of the count.
                TermSqlStr = "SELECT Count(*) FROM Journal WHERE PID = " & GLBPID & _
                    " AND Dato > " & DataKonv.sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Year, -1, (Today())), False, "") & _
                    " AND Status IN ('D', 'STD') AND Kode <> 10100 AND Kode <> 10200 AND Tann IN (" & TermSqlStr & ")"

                'If no dates units with status 3 in journal
                'Warning if to proceess
                If Val(sqlGet(TermSqlStr, True, Nothing)) = 0 And diagnoseCheckedForMacro = False Then
                    ' Val turns the returned count into a number. When it is 0 and the question
                    ' has not yet been asked, resource 357 is asked, and No clears the marks and
                    ' returns.
                    If UserMessage.ShowWarningQuestion(LoadResString(357)) = DialogResult.No Then
                        ResettFlater(True)
                        Exit Sub
                    End If
                    ' diagnoseCheckedForMacro is a field that nothing here sets back to False.
                    ' While it stays True, the question is skipped on later calls.
                    diagnoseCheckedForMacro = True
                End If
            End If

            '-- Endo: Galler bare moden med ReamerEndo, ProsedyreEndo, AccessEndo, ... og ikke ReAccessEndo
            If (HovedKode = 29400 Or HovedKode = 20450 Or HovedKode = 28300) AndAlso GLBLongEndo > 0 AndAlso objJr.rs.EOF = False Then
                ' This applies to the endo codes 29400, 20450 and 28300 when GLBLongEndo is above
                ' 0 and objJr.rs has a current row. That row's tooth gets surface state -1 if its
                ' state was 0. Since only states above 0 count as marks, -1 reaches frmJrLinje
                ' without making the tooth selected. A ByVal array parameter still refers to the
                ' caller's array, so the caller sees this change.
                If arrSurfaceIndex(BNum(objJr.rs.Fields("Tann").Value)) = 0 Then
                    arrSurfaceIndex(BNum(objJr.rs.Fields("Tann").Value)) = -1
                End If
            End If

            'Message box
            If globalInstance.App.Country = OpusCountry.Norway _
                AndAlso UI.Main.EArchiveFunctions.Instance.EArchiveIsActive AndAlso HovedKode = 10000 _
                AndAlso TilleggsKode <= 0 Then

                ' In Norway with the e-archive active, code 10000 without a positive extra code is
                ' refused with a warning before any line form exists.
                UserMessage.ShowWarning(ProjectResources.Journal_EArchive_UngradedCariesWarning)
                Exit Sub
            End If


            'init linje
            Dim NyJrLinje As New frmJrLinje(arrSurfaceIndex, addFilesToRemittance, addFilesToKjeveortopediskAvtale)
            ' The two add-files flags go to the new frmJrLinje's constructor and are then cleared
            ' at once. They therefore affect only this line, whether or not it ends up saved.
            addFilesToRemittance = False ' Clear the value no matter what.. then value is default 'False', wich is used instead of values in props.xml
            addFilesToKjeveortopediskAvtale = False 'The same as the one above
            ' GrpCode carries the main code, and BID carries the current pubWID.
            NyJrLinje.GrpCode = HovedKode
            NyJrLinje.BID = pubWID 'Send pubWID to Linje
            '-- b: Her skjer det noe med TilleggsKode og pattern
            If HovedKode = 29400 Or HovedKode = 20900 _
                Or HovedKode = 28300 Or HovedKode = 20450 Then
                ' For 29400, 20900, 28300 and 20450 the extra code goes to GrpCodeY. Every other
                ' code puts it in GrpCodeX.
                NyJrLinje.GrpCodeY = TilleggsKode
            Else
                NyJrLinje.GrpCodeX = TilleggsKode
            End If

            ' GrpMain starts from the global journal view and defaults to "U" when that view is
            ' empty.
            If Svensk.GlbsJrVisning = "" Then
                NyJrLinje.GrpMain = "U"
            Else
                NyJrLinje.GrpMain = Svensk.GlbsJrVisning
            End If
            'näin minkä jrvisning sarakkeessa
            If DefInstance(200, 200).jrVisning = "" Then
                ' When the Journal main instance has no view set, this replaces the value above
                ' with the group JrNavn gives for the code, again falling back to "U".
                NyJrLinje.GrpMain = JrNavn((HovedKode))
                If NyJrLinje.GrpMain = "" Then
                    NyJrLinje.GrpMain = "U"
                End If
            End If
            ' For code 10000 a positive CodeY fills GrpCodeY, which the extra-code step above left
            ' untouched for this code.
            If HovedKode = 10000 And CodeY > 0 Then
                NyJrLinje.GrpCodeY = CodeY
            End If
            ' TnValgt takes the selection state now. It stays True for code 24300 even though
            ' TnSelected is cleared and the tooth list is left empty below.
            NyJrLinje.TnValgt = TnSelected

            NyJrLinje.Treatment = TreatmentGUID
            NyJrLinje.NumberOfTreatments = NumberOfTreatments

            ' LoadForm runs after the group codes, treatment and count are set, and before the
            ' tooth list and the text are filled in.
            NyJrLinje.LoadForm()

            Dim IsCombiSelected As Boolean = False
            If Not HovedKode = 24300 Then
                ' For every code except 24300, each marked tooth is added to cboTn through
                ' AddComboBoxToothItem, together with the tooth level and its surface state.
                For TannNummer = 11 To 88
                    If (TArr(TannNummer, 1) = True Or TArr(TannNummer, 2) = True Or TArr(TannNummer, 3) = True Or TArr(TannNummer, 4) = True Or TArr(TannNummer, 5) = True Or arrSurfaceIndex(TannNummer) > 0) Then
                        Dim IndexToFine2 = 0
                        Dim IndexToFine3 = 0

                        Dim IsCombiSel As Boolean = False

                        If (IsCombiSelected = True) Then
                            IsCombiSel = IsCombiSelectionSurfaceAndRoot(arrSurfaceIndex(TannNummer), IndexToFine2, IndexToFine3)
                        End If
                        If (IsCombiSel = True) Then
                            AddComboBoxToothItem(TannNummer, NyJrLinje, TnLevel, IndexToFine2, True)
                            AddComboBoxToothItem(TannNummer, NyJrLinje, TnLevel, IndexToFine3, True)
                        Else
                            AddComboBoxToothItem(TannNummer, NyJrLinje, TnLevel, arrSurfaceIndex(TannNummer), False)
                        End If
                    End If
                Next
            Else
                ' Code 24300 skips the tooth list, and clearing TnSelected makes the placeholder
                ' item below be used instead.
                TnSelected = False
            End If
            If TnSelected = False Then
                ' With no marked teeth, the list gets a single placeholder item made from resource
                ' 322, an empty key and 0.
                NyJrLinje.cboTn.Items.Add(New frmJrLinje.comboItemMarkedTeeth(LoadResString(322), "", 0))
            End If

            If NyJrLinje.cboTn.Items.Count > 0 Then
                ' The first entry, either a tooth or the placeholder, is preselected.
                NyJrLinje.cboTn.SelectedIndex = 0
            End If

            ' Code-specific dialogs follow, each run before the line is saved or shown. Most of
            ' them end the call with no line when the dialog gives no result.
            If HovedKode = 22801 Then
                ' In Sweden with UseFM on, the patient's e-prescriptions must allow an epicrisis.
                ' SfmEpicrisisHelper.CheckLib is then called late bound, because helper is typed
                ' Object, and a False result ends the call.
                If globalInstance.App.Country = OpusCountry.Sweden Then
                    'Fixed bug SCP-549
                    'Check if allowed
                    If OPUS.BusinessLogic.Const.General.UseFM Then
                        Dim prescriptions As List(Of OPUS.BusinessLogic.Entities.Eprescription.Prescription) = GetEPrescriptions()
                        If (Not CanContinueWithRemittanceOrRemittanceResponse(prescriptions, OPUS.BusinessLogic.Entities.Eprescription.EPrescriptionDraftTypeMessage.Epicrisis)) Then
                            Exit Sub
                        End If
                    End If
                    Dim helper As Object = New OPUS.UI.Main.Helper.SfmEpicrisisHelper
                    If Not helper.CheckLib Then Exit Sub
                End If

                Dim M1 As New frm_rptEndo()
                M1.Traume = False
                ' The endo report (Traume False) is read back through the MainOpus globals. A
                ' nonzero GLBLong means a report exists, and PrintEndo with GLBEndoID and GLBLong
                ' gives the text added after resource 323.
                M1.ShowDialog()
                If MainOpus.GLBLong Then

                    ' GLBSString is a shared global that holds the printout text here and in the
                    ' other report branches.
                    GLBSString = PrintEndo(GLBEndoID, GLBLong, False)
                    NyJrLinje.tTekst.Text = LoadResString(323) & GLBSString
                Else
                    NyJrLinje = Nothing
                    Exit Sub
                End If
            ElseIf HovedKode = 22800 Then
                If globalInstance.App.Country = OpusCountry.Sweden Then
                    'Fixed bug SCP-549
                    'Check if allowed
                    If OPUS.BusinessLogic.Const.General.UseFM Then
                        Dim prescriptions As List(Of OPUS.BusinessLogic.Entities.Eprescription.Prescription) = GetEPrescriptions()
                        If (Not CanContinueWithRemittanceOrRemittanceResponse(prescriptions, OPUS.BusinessLogic.Entities.Eprescription.EPrescriptionDraftTypeMessage.Epicrisis)) Then
                            Exit Sub
                        End If
                    End If
                    Dim helper As Object = New OPUS.UI.Main.Helper.SfmEpicrisisHelper
                    If Not helper.CheckLib Then Exit Sub
                End If

                ' For 22800 the perio printout is appended after resource 324 only when it is not
                ' empty. An empty result does not stop the line.
                GLBSString = PrintPerio(GLBPID, True, False, Nothing)
                If GLBSString <> "" Then
                    NyJrLinje.tTekst.Text = LoadResString(324) & GLBSString
                End If
            ElseIf HovedKode = 22250 Then
                Dim stPid As Integer
                ' OpusLang 0 or 1 uses frmExaminationRpt and OpusLang 3 uses frmExaminationRptFI.
                ' Any other value leaves stPid at 0, so the call ends below.
                If OpusLang = 1 Or OpusLang = 0 Then

                    Dim kelaSp As New frmExaminationRpt(ExaminationFormType.UNDERSOKNADSPECIFIK)

                    kelaSp.ShowDialog()

                    stPid = kelaSp.ExaminationFormID
                ElseIf OpusLang = 3 Then
                    Dim kelaSp As New frmExaminationRptFI(ExaminationFormType.UNDERSOKNADSPECIFIK)

                    kelaSp.ShowDialog()
                    stPid = kelaSp.ExaminationFormID

                    ' The date picker range is widened to 1994 through 2050 before the form's
                    ' ordination date is assigned, so a date within those years can be set without
                    ' being rejected by the old bounds.
                    NyJrLinje.dtpBehDato.MinDate = New DateTime(1994, 1, 1)
                    NyJrLinje.dtpBehDato.MaxDate = New DateTime(2050, 12, 31)
                    NyJrLinje.dtpBehDato.Value = kelaSp.OrdinationDate
                    kelaSp = Nothing
                End If

                ' A positive form ID is stored in GLBLong and printed, through PrintKelaSV3 for
                ' OpusLang 3 and through ExaminationFormObject.Print otherwise. A zero ID ends the
                ' call.
                If stPid > 0 Then
                    GLBLong = stPid
                    If OpusLang = 3 Then
                        PrintKelaSV3(stPid)
                        NyJrLinje.tTekst.Text = ProjectResources.frmJournal_ExaminationFormFinland
                    Else
                        Dim examinationForm As New OPUS.UI.Main.ExaminationFormObject(stPid)
                        examinationForm.Print()
                        NyJrLinje.tTekst.Text = ProjectResources.frmJournal_ExaminationForm
                    End If
                Else
                    Exit Sub
                End If
            ElseIf HovedKode = 22255 Then
                ' Code 22255 does anything only with OpusLang 3 and a valid active employee.
                ' Otherwise it falls through, and the line is built with no form.
                If OpusLang = 3 AndAlso frmExaminationRptFiSv3.ActiveEmployeeIsValid() Then

                    Dim formSv3 As New frmExaminationRptFiSv3(0, False)
                    formSv3.ShowDialog()
                    Dim idForm As Integer = formSv3.FiSv3FormId
                    NyJrLinje.dtpBehDato.MinDate = New DateTime(1994, 1, 1)
                    NyJrLinje.dtpBehDato.MaxDate = New DateTime(2050, 12, 31)
                    ' The treatment date is set to now. A positive SV 3 form ID goes to GLBLong
                    ' and the text is tagged " (SV 3)"; 0 ends the call.
                    NyJrLinje.dtpBehDato.Value = DateTime.Now
                    If idForm > 0 Then
                        GLBLong = idForm
                        NyJrLinje.tTekst.Text = ProjectResources.frmJournal_ExaminationFormFinland & " (SV 3)"
                    Else
                        Exit Sub
                    End If

                End If
            ElseIf HovedKode = 22803 Then
                If globalInstance.App.Country = OpusCountry.Sweden Then
                    'Fixed bug SCP-549
                    'Check if allowed
                    If OPUS.BusinessLogic.Const.General.UseFM Then
                        Dim prescriptions As List(Of OPUS.BusinessLogic.Entities.Eprescription.Prescription) = GetEPrescriptions()
                        If (Not CanContinueWithRemittanceOrRemittanceResponse(prescriptions, OPUS.BusinessLogic.Entities.Eprescription.EPrescriptionDraftTypeMessage.Epicrisis)) Then
                            Exit Sub
                        End If
                    End If
                End If
                Dim M As New frmEpicrisis
                Dim nameVisibleSearch As Boolean

                ' GLBEndoID is zeroed before the epicrisis dialog, which is placed over this form
                ' 50 pixels lower and given code 22803. Afterwards, a nonzero GLBLong calls
                ' PrintEpicrisis2 with the patient-name checkbox state passed along.
                GLBEndoID = 0
                M.screenWidth = Me.Width
                M.screenHeight = Me.Height
                M.screenLeft = Me.Left
                M.screenTop = Me.Top + 50
                M.oKode = CStr(22803)
                M.GenID = 0
                M.ShowDialog()

                nameVisibleSearch = M.chkPatientName.Checked

                If GLBLong Then
                    GLBSString = PrintEpicrisis2(GLBEndoID, GLBLong, CStr(22803), nameVisibleSearch)
                    NyJrLinje.tTekst.Text = LoadResString(325) & " " & GLBSString
                Else
                    Exit Sub
                End If
            ElseIf HovedKode = 22806 Then
                If globalInstance.App.Country = OpusCountry.Sweden Then
                    'Fixed bug SCP-549
                    'Check if allowed
                    If OPUS.BusinessLogic.Const.General.UseFM Then
                        Dim prescriptions As List(Of OPUS.BusinessLogic.Entities.Eprescription.Prescription) = GetEPrescriptions()
                        If (Not CanContinueWithRemittanceOrRemittanceResponse(prescriptions, OPUS.BusinessLogic.Entities.Eprescription.EPrescriptionDraftTypeMessage.Epicrisis)) Then
                            Exit Sub
                        End If
                    End If
                End If
                Dim M As New frmEpicrisis
                Dim nameVisibleSearchSurgery As Boolean
                GLBEndoID = 0
                M.screenWidth = Me.Width
                M.screenHeight = Me.Height
                M.screenLeft = Me.Left
                M.screenTop = Me.Top + 50
                M.oKode = CStr(22806)
                M.GenID = 0
                M.ShowDialog()
                nameVisibleSearchSurgery = M.chkPatientName.Checked
                If GLBLong Then
                    GLBSString = PrintEpicrisis2(GLBEndoID, GLBLong, CStr(22806), nameVisibleSearchSurgery)

                    ' Code 22806 also sends one copy to each receiver in lboCopyTo, using the
                    ' receiver's ID in place of GLBLong. All the results are joined with ", ".
                    If M.lboCopyTo.Items.Count > 0 Then
                        For Each Item As CboItemOpus In M.lboCopyTo.Items
                            GLBSString = GLBSString & ", " & PrintEpicrisis2(GLBEndoID, Item.ID, CStr(22806), nameVisibleSearchSurgery)
                        Next
                    End If
                    NyJrLinje.tTekst.Text = LoadResString("strSurgeryEpicrisisSent") & " " & GLBSString
                    M = Nothing
                Else
                    M = Nothing
                    Exit Sub
                End If
            ElseIf HovedKode = 22100 Then
                If globalInstance.App.Country = OpusCountry.Sweden Then
                    'Check if allowed
                    If OPUS.BusinessLogic.Const.General.UseFM Then
                        Dim prescriptions As List(Of OPUS.BusinessLogic.Entities.Eprescription.Prescription) = GetEPrescriptions()
                        ' For 22100 and 29392 the Swedish e-prescription check uses the
                        ' OrderToDentist message type instead of Epicrisis.
                        If (Not CanContinueWithRemittanceOrRemittanceResponse(prescriptions, OPUS.BusinessLogic.Entities.Eprescription.EPrescriptionDraftTypeMessage.OrderToDentist)) Then
                            Exit Sub
                        End If
                    End If
                End If
                ' MainOpus.GLBString is cleared first, so the check after HenvNy does not pick up
                ' an earlier value. A returned text is locked in: the text box is disabled and the
                ' picture and cancel buttons are turned off.
                MainOpus.GLBString = ""
                Dim M As New HenvNy

                M.ShowDialog()
                If MainOpus.GLBString <> "" Then
                    NyJrLinje.tTekst.Text = MainOpus.GLBString
                    NyJrLinje.tTekst.Enabled = False
                    NyJrLinje.pbRegbilde.Visible = False
                    NyJrLinje.AvbrytPB.Enabled = False
                Else
                    NyJrLinje = Nothing
                    Exit Sub
                End If
            ElseIf HovedKode = 29399 Then
                MainOpus.GLBString = ""
                Dim M As New HenvNy()
                ' 29399 passes its code to HenvNy and has no e-prescription check, but locks the
                ' text the same way as 22100.
                M.oKode = 29399
                M.ShowDialog()
                If MainOpus.GLBString <> "" Then
                    NyJrLinje.tTekst.Text = MainOpus.GLBString
                    NyJrLinje.tTekst.Enabled = False
                    NyJrLinje.pbRegbilde.Visible = False
                    NyJrLinje.AvbrytPB.Enabled = False
                Else
                    NyJrLinje = Nothing
                    Exit Sub
                End If
            ElseIf HovedKode = 32100 Then
                MainOpus.GLBString = ""
                Dim M As New OPUS.Original.frm_Tekniker
                ' FormInitialized reports whether the technician form could start. If it could
                ' not, the form is disposed and a message names THREED20.OCX.
                If M.FormInitialized Then
                    M.ShowDialog()
                    If MainOpus.GLBString <> "" Then
                        NyJrLinje.tTekst.Text = MainOpus.GLBString
                        NyJrLinje.pbRegbilde.Visible = False
                        NyJrLinje.AvbrytPB.Enabled = False
                    Else
                        NyJrLinje = Nothing
                        Exit Sub
                    End If
                Else
                    M.Dispose()
                    Call ErorrMessageMissingOcxComponent("THREED20.OCX")
                    Exit Sub
                End If
            ElseIf HovedKode = 29392 Then
                If globalInstance.App.Country = OpusCountry.Sweden Then
                    'Check if allowed
                    If OPUS.BusinessLogic.Const.General.UseFM Then
                        Dim prescriptions As List(Of OPUS.BusinessLogic.Entities.Eprescription.Prescription) = GetEPrescriptions()
                        If (Not CanContinueWithRemittanceOrRemittanceResponse(prescriptions, OPUS.BusinessLogic.Entities.Eprescription.EPrescriptionDraftTypeMessage.OrderToDentist)) Then
                            Exit Sub
                        End If
                    End If
                End If
                MainOpus.GLBString = ""
                Dim M As New HenvNy()
                M.oKode = 29392
                M.ShowDialog()
                ' For 29392 the text box stays editable; only the picture and cancel buttons are
                ' turned off.
                If MainOpus.GLBString <> "" Then
                    NyJrLinje.tTekst.Text = MainOpus.GLBString
                    NyJrLinje.pbRegbilde.Visible = False
                    NyJrLinje.AvbrytPB.Enabled = False
                Else
                    NyJrLinje = Nothing
                    Exit Sub
                End If
            ElseIf HovedKode = 22150 Or HovedKode = 22850 Or HovedKode = 22151 Then
                ' These codes take their text from MainOpus.GLBString as it stands, and nothing
                ' here clears or fills it. For 22850 the text may not be deleted, and 22150 and
                ' 22151 pass refDate on as the referral date.
                NyJrLinje.tTekst.Text = MainOpus.GLBString
                If HovedKode = 22850 Then
                    NyJrLinje.AllowDeleteTextInTextBox = False
                ElseIf HovedKode = 22150 OrElse HovedKode = 22151 Then
                    NyJrLinje.ReferralDate = refDate
                End If
            ElseIf HovedKode = 29400 Or HovedKode = 20450 Then
                'fram_for_tekst
                If GLBLongEndo > 0 Then
                    ' The line's tooth comes from the current objJr.rs row, and the Endo row for
                    ' GLBLongEndo fills the endo frame. For each S from 0 to 6, fields M1S, M2S
                    ' and M3S go to tLengdeS, tReamerS and tRefS. Example: S = 2 copies M12, M22
                    ' and M32 into tLengde2, tReamer2 and tRef2. Null fields leave their box
                    ' unchanged.
                    NyJrLinje.Tn = BNum(objJr.rs.Fields("Tann").Value)
                    Dim endo As New ADODB.Recordset
                    endo.Open("SELECT * FROM Endo WHERE ID = " & GLBLongEndo, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not endo.EOF Then
                        For S = 0 To 6
                            If Not (IsDBNull(endo.Fields("M1" & S).Value)) Then
                                NyJrLinje.frameEndo.Controls("tLengde" & S.ToString).Text = endo.Fields("M1" & S).Value
                            End If
                            If Not (IsDBNull(endo.Fields("M2" & S).Value)) Then
                                NyJrLinje.frameEndo.Controls("tReamer" & S.ToString).Text = endo.Fields("M2" & S).Value
                            End If
                            If Not (IsDBNull(endo.Fields("M3" & S).Value)) Then
                                NyJrLinje.frameEndo.Controls("tRef" & S.ToString).Text = endo.Fields("M3" & S).Value
                            End If
                        Next S
                    End If
                    endo.Close()
                    endo = Nothing
                End If
            ElseIf HovedKode = 22805 Then
                If globalInstance.App.Country = OpusCountry.Sweden Then

                    'Fixed bug SCP-549
                    'Check if allowed
                    If OPUS.BusinessLogic.Const.General.UseFM Then
                        Dim prescriptions As List(Of OPUS.BusinessLogic.Entities.Eprescription.Prescription) = GetEPrescriptions()
                        If (Not CanContinueWithRemittanceOrRemittanceResponse(prescriptions, OPUS.BusinessLogic.Entities.Eprescription.EPrescriptionDraftTypeMessage.Epicrisis)) Then
                            Exit Sub
                        End If
                    End If
                    Dim helper As Object = New OPUS.UI.Main.Helper.SfmEpicrisisHelper
                    If Not helper.CheckLib Then Exit Sub
                End If

                Dim M1 As New frm_rptEndo()
                M1.Traume = True
                M1.ShowDialog()
                If MainOpus.GLBLong Then

                    GLBSString = PrintEndo(GLBEndoID, GLBLong, True)
                    ' Code 22805 is the Traume True form of the endo report, with its text built
                    ' from resources 6231 and 6232.
                    NyJrLinje.tTekst.Text = LoadResString(6231) & " " & LoadResString(6232) & " " & GLBSString
                Else
                    Exit Sub
                End If
            End If

            ' Default texts come from a second chain, separate from the dialogs above, so 20450
            ' gets both the endo values and the "strPelare" text. Many codes here also hide
            ' HonFrame and pbForhåndslagre.
            If HovedKode = 10300 Then
                NyJrLinje.tTekst.Text = LoadResString(327)
                NyJrLinje.HonFrame.Visible = False
                If TilleggsKode = 5 Then
                    ' Extra code 5 also checks the KodeOpt(5) option.
                    NyJrLinje.KodeOpt(5).Checked = True
                End If
            ElseIf HovedKode = 10200 Then
                NyJrLinje.tTekst.Text = LoadResString(328)
                If TilleggsKode = 1 Then
                    ' Extra code 1 prefixes the text with "[a] ", both here and for 10100.
                    NyJrLinje.tTekst.Text = "[a] " & NyJrLinje.tTekst.Text
                End If
            ElseIf HovedKode = 10100 Then
                NyJrLinje.tTekst.Text = LoadResString(329)
                If TilleggsKode = 1 Then
                    NyJrLinje.tTekst.Text = "[a] " & NyJrLinje.tTekst.Text
                End If
            ElseIf HovedKode = 4000 Then
                NyJrLinje.tTekst.Text = LoadResString(330)
            ElseIf HovedKode = 6101 Then
                NyJrLinje.tTekst.Text = LoadResString(331)
            ElseIf HovedKode = 6201 Then
                NyJrLinje.tTekst.Text = LoadResString(332)
            ElseIf HovedKode = 4900 Then
                NyJrLinje.tTekst.Text = LoadResString(952)
            ElseIf HovedKode = 5001 Then
                NyJrLinje.tTekst.Text = LoadResString(953)
            ElseIf HovedKode = 6100 Then
                NyJrLinje.tTekst.Text = LoadResString(299)
            ElseIf HovedKode = 6200 Then
                NyJrLinje.tTekst.Text = LoadResString(300)
            ElseIf HovedKode = 20000 Then
                NyJrLinje.tTekst.Text = LoadResString(333)
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20100 Then
                NyJrLinje.tTekst.Text = LoadResString(334)
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20700 Then
                NyJrLinje.tTekst.Text = LoadResString(335)
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20600 Then
                NyJrLinje.tTekst.Text = LoadResString(336)
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20900 Then
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.tTekst.Text = LoadResString(337)
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20200 Then
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.tTekst.Text = LoadResString(338)
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 21100 Then
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.tTekst.Text = LoadResString(339)
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20400 Then
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.tTekst.Text = LoadResString(340)
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20500 Then
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.tTekst.Text = LoadResString(341)
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20300 Then
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.tTekst.Text = LoadResString(342)
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20800 Then
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.tTekst.Text = LoadResString(343)
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20950 Then
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.tTekst.Text = LoadResString(358)
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 21200 Then
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.tTekst.Text = LoadResString(359)
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 21500 Then
                NyJrLinje.tTekst.Text = LoadResString("strPreviousTraumaText")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 21400 Then
                NyJrLinje.tTekst.Text = LoadResString("strPreviousTempEndoText")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 21300 Then
                NyJrLinje.tTekst.Text = LoadResString("strPreviousTempCrownText")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 20460 Then
                NyJrLinje.tTekst.Text = LoadResString("strRootSeparation")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 10000 Then

                ' For 10000 the text follows TilleggsKode values 0 to 7, and for 3, 4 and 5 it is
                ' built from CodeY. Any other value leaves the text unchanged.
                If TilleggsKode = 0 Then
                    NyJrLinje.tTekst.Text = LoadResString(344)
                ElseIf TilleggsKode = 1 Then
                    NyJrLinje.tTekst.Text = LoadResString(345)
                ElseIf TilleggsKode = 2 Then
                    NyJrLinje.tTekst.Text = LoadResString(346)
                ElseIf TilleggsKode = 3 Then
                    NyJrLinje.tTekst.Text = GetCaries3Text(CodeY)
                ElseIf TilleggsKode = 4 Then
                    NyJrLinje.tTekst.Text = GetCaries4Text(CodeY)
                ElseIf TilleggsKode = 5 Then
                    NyJrLinje.tTekst.Text = GetCaries5Text(CodeY)
                ElseIf TilleggsKode = 6 Then
                    NyJrLinje.tTekst.Text = LoadResString(350)
                ElseIf TilleggsKode = 7 Then
                    NyJrLinje.tTekst.Text = "Rotkaries"
                End If
            ElseIf HovedKode = 10500 Then
                NyJrLinje.tTekst.Text = LoadResString(351)
            ElseIf HovedKode = 10600 Then
                NyJrLinje.tTekst.Text = LoadResString(352)
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 10400 Then
                NyJrLinje.tTekst.Text = LoadResString(353)
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 12400 Then
                NyJrLinje.tTekst.Text = LoadResString("str9537")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 12403 Then
                NyJrLinje.tTekst.Text = LoadResString("strApikal")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 12401 Then
                NyJrLinje.tTekst.Text = LoadResString("strPulpitt")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 12402 Then
                NyJrLinje.tTekst.Text = LoadResString("strNekrose")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 11001 Then
                NyJrLinje.tTekst.Text = LoadResString("strOverheng")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 11002 Then
                NyJrLinje.tTekst.Text = LoadResString("strFraktur")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 11000 Then
                NyJrLinje.tTekst.Text = LoadResString("strObs")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 11003 Then
                NyJrLinje.tTekst.Text = LoadResString("strHypomineralisasjon")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 11004 Then

                ' Extra codes 1 to 4 pick one of four erosion texts from the components'
                ' resources. Any other value uses "strErosjon".
                Select Case TilleggsKode
                    Case 1
                        NyJrLinje.tTekst.Text = OPUS.UI.Components.Properties.Resources.mnuObs_Erosion1
                    Case 2
                        NyJrLinje.tTekst.Text = OPUS.UI.Components.Properties.Resources.mnuObs_Erosion2
                    Case 3
                        NyJrLinje.tTekst.Text = OPUS.UI.Components.Properties.Resources.mnuObs_Erosion3
                    Case 4
                        NyJrLinje.tTekst.Text = OPUS.UI.Components.Properties.Resources.mnuObs_Erosion4
                    Case Else
                        NyJrLinje.tTekst.Text = LoadResString("strErosjon")
                End Select
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 11005 Then
                NyJrLinje.tTekst.Text = LoadResString("strAttrisjon")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 11006 Then
                NyJrLinje.tTekst.Text = LoadResString("strAbrasjon")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 12100 Then
                NyJrLinje.tTekst.Text = LoadResString("strTraume")
                NyJrLinje.HonFrame.Visible = False
                NyJrLinje.pbForhåndslagre.Visible = False
            ElseIf HovedKode = 10700 Then
                NyJrLinje.tTekst.Text = LoadResString("strOvertalligtann")
            ElseIf HovedKode = 28300 Or HovedKode = 20450 Then
                NyJrLinje.tTekst.Text = LoadResString("strPelare")
            ElseIf HovedKode = 29371 Then
                ' For 29371, GrpCodeX and GrpMain are reset to 0 and "U", replacing the values set
                ' earlier, and chkAmountOnlyOnce is set to Nothing.
                NyJrLinje.GrpCodeX = 0
                NyJrLinje.GrpMain = "U"
                NyJrLinje.tTekst.Text = LoadResString("frmMottKjeveorto_Text")
                NyJrLinje.chkAmountOnlyOnce = Nothing
            End If

            If TreatmentGUID <> Nothing Then
                ' This is part of the sequence of adding postponed fees. Do not show any
                ' window, just create the Journal Line
                NyJrLinje.WindowState = FormWindowState.Minimized
                ' A line for a postponed treatment is shown minimized, saved with Lagre(0) and
                ' closed at once, so the user never edits it.
                NyJrLinje.Show()
                NyJrLinje.Lagre(0)
                NyJrLinje.Close()
                NyJrLinje.WindowState = FormWindowState.Normal
            ElseIf NyJrLinje.GrpMain = "D" And _recordSettings(RecordSettings.ShowDocLineSepWin).ValueToBool() _
            And Not HovedKode = 10200 And Not HovedKode = 10100 _
            And Not (HovedKode = 10300 And TilleggsKode = 5) Then
                ' Group "D" lines open as a modal dialog when the ShowDocLineSepWin setting is on,
                ' except for 10200, 10100, and 10300 with extra code 5.
                NyJrLinje.ShowDialog(DefInstance(200, 200))
            ElseIf (DefInstance(200, 200).flashOn _
                And ((NyJrLinje.GrpMain = "P" _
                        Or NyJrLinje.GrpMain = "U") _
                        And DoLynet((HovedKode)))) _
                    Or HovedKode = 10200 Or HovedKode = 10000 Or HovedKode = 4000 Or HovedKode = 10500 Or HovedKode = 10600 Or HovedKode = 6200 Or HovedKode = 6100 _
                    Or HovedKode = 10400 Or HovedKode = 22150 Or HovedKode = 22151 Or HovedKode = 10100 Or HovedKode = 22801 _
                    Or HovedKode = 22803 Or HovedKode = 22806 Or HovedKode = 22250 Or HovedKode = 22255 Or HovedKode = 6101 Or HovedKode = 6201 Or HovedKode = 4900 Or HovedKode = 5001 Or (HovedKode = 10300 And TilleggsKode = 5) Or HovedKode = 29371 Then

                ' edited 02.11.2017 to get "HovedKode = 10200" included, ensuring that normal lines are flashed despite the calling of InitNyJrLn() had flash = false last time.
                ' when codes like CI are selected the 'flashon' is wrong, also all other lines are flashed but CI is wrongly not flashed because of this.
                ' edited 16.01.2014 to get "HovedKode = 10100" included, ensuring that normal lines are flashed despite the calling of InitNyJrLn() had flash = false last time.
                'Endret til else if av flaten status === 3 ble ikke lynet lenger
                NyJrLinje.WindowState = FormWindowState.Minimized  ' Start with the 'ÁddD journal line'-window minimized.
                ' A line is saved silently in two cases: flash mode is on, the group is "P" or "U"
                ' and DoLynet is true for the code; or the code is in the fixed list, whatever the
                ' flash state, because And binds tighter than Or. A listed code such as 10000 can
                ' still open the dialog above when its group is "D" and the setting is on, since
                ' that branch is tested first.
                NyJrLinje.Show()
                NyJrLinje.Lagre(0)
                NyJrLinje.Close()
                NyJrLinje.WindowState = FormWindowState.Normal  ' Set back the window to 'normal/shown', so it's easier for the user to reopen it on a later state her.
            ElseIf DefInstance(200, 200).flashOn _
                And NyJrLinje.GrpMain = "D" And DoLynet((HovedKode)) _
                        And Not _recordSettings(RecordSettings.ShowDocLineSepWin).ValueToBool() Then
                ' Start with the 'ÁddD journal line'-window minimized.
                NyJrLinje.WindowState = FormWindowState.Minimized
                ' Show the form, needed to create it.
                NyJrLinje.Show()
                ' Save it, create it to the journal.
                NyJrLinje.Lagre(0)
                ' A third case also saves silently: flash mode on, group "D", DoLynet true and the
                ' separate-window setting off. Any remaining line opens as a modal dialog owned by
                ' the Journal main instance.
                NyJrLinje.Close()
                ' Set back the window to 'normal/shown', so it's easier for the user to reopen it on a later state her.
                NyJrLinje.WindowState = FormWindowState.Normal
            Else
                ' Finally... show at least it!
                NyJrLinje.ShowDialog(DefInstance(200, 200))
            End If

            If HovedKode = 24000 Then
                ' For code 24000, UpdateReceivedRemittanceToUnderTreatement is called for the
                ' active customer's actor ID, whichever way the line ended.
                Dim mainController As New OPUS.BusinessLogic.Controllers.RemittanceController
                mainController.UpdateReceivedRemittanceToUnderTreatement(CType(globalInstance.ActiveCustomer, OPUS.Data.Main.Actor).ActorID)
            End If

            If TreatmentGUID = Nothing Then
                ' Outside the postponed-treatment path, the marks are cleared with
                ' ResettFlater(False) and GLBLong is zeroed; with a TreatmentGUID both are left as
                ' they are. Dental forms are refreshed only when bVelgFraBase asks for it and the
                ' line did not already refresh the customer.
                ResettFlater(False)
                GLBLong = 0
                If bVelgFraBase And Not NyJrLinje.ActiveCustomerRefreshed Then
                    globalInstance.DoRefreshDentalForms(Nothing, False, False)
                End If
            End If
            ' The line form is disposed once it has been saved or its dialog has closed.
            NyJrLinje.Dispose()
            NyJrLinje = Nothing

        Catch ex As Exception
            ' The error is reported against the Journal main instance, with this method's name as
            ' the location.
            VisErr(DefInstance(200, 200), ex, "Journal1.InitNyJrLn")
        End Try
        ' FeatureEnded runs after the Try block ends normally or after a caught exception. Every
        ' Exit Sub inside the Try returns before reaching it.
        BusinessLogic.PerformanceLogger.Instance.FeatureEnded("InitNyJrLn")
    End Sub

    ''' <summary>
    ''' Builds a journal line for the marked teeth and surfaces and code HovedKode. It validates the
    ''' selection and recent documentation, and runs any dialog the code needs. The line is then
    ''' saved silently or shown for editing, and every early Exit Sub leaves no line.
    ''' </summary>
    ''' <summary>
    ''' The form the callers use: no surface states given, so every tooth (index 0 to 88) starts at 0.
    ''' </summary>
    Private Sub InitNyJrLn(ByVal HovedKode As Short, ByVal TilleggsKode As Short, Optional ByVal bVelgFraBase As Boolean = False, Optional ByVal CodeY As Short = 0, Optional ByVal TreatmentGUID As Guid = Nothing, Optional ByRef checkIfToothOrSurfaceSelectedForMacro As Byte = 0, _
                     Optional ByVal NumberOfTreatments As Integer = 1, _
                     Optional ByVal refDate As Date? = Nothing)
        ' The array is local, so the -1 endo marker written by the full form stays inside this
        ' call.
        Dim arrSurfaceIndex(88) As Integer
        ' All other arguments, including the ByRef macro flag, are passed through unchanged, so
        ' the caller sees the flag value the full form leaves.
        InitNyJrLn(HovedKode, TilleggsKode, arrSurfaceIndex, bVelgFraBase, CodeY, TreatmentGUID, checkIfToothOrSurfaceSelectedForMacro, NumberOfTreatments, refDate)
    End Sub
End Class
