' Fills a printable report from the patient details in objPas and the form's control arrays,
' prints it and writes an audit record, and also loads and styles the form itself. On load the
' form is translated, its date fields and twelve cboP lists are prepared and cleared, and a
' recordset of this patient's TraumeD rows is opened and positioned on ID, with HentData called
' only when that row is found. The Tann, Farge and Sensibilitet handlers keep entries consistent
' while the user types: tooth numbers are mirrored into the dTann and pTann rows, and codes are
' uppercased, with Farge also recoloured. The rs, ID and GLBPID values are shared across these
' parts of the class.
Option Strict Off
Option Explicit On

Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports VB = Microsoft.VisualBasic

Partial Friend Class frm_TraumeD
    Inherits UI.General.frmBase

	''' <summary>
	''' Copies every field into a new rptTraumeD, hands it to PrintUI.PrintReport and then logs the
	''' print.
	''' </summary>
	Private Sub PrintSkjema()

		Dim Skjema As New rptTraumeD

        ' With errors resumed, a failing assignment, such as a missing control index or an
        ' unusable value, only leaves that report field unset, and the remaining fields are still
        ' filled and printed.
        On Error Resume Next
		With Skjema

            ' WkrPrint is initialised for pubWID and pubCID before its six print lines and logo
            ' are read into the report header below.
            WkrPrint.IniWorker(pubWID, pubCID)
            .C1.Text = WkrPrint.PrintLine_Renamed(1)
            .C2.Text = WkrPrint.PrintLine_Renamed(2)
            .C3.Text = WkrPrint.PrintLine_Renamed(3)
            .C4.Text = WkrPrint.PrintLine_Renamed(4)
            .C5.Text = WkrPrint.PrintLine_Renamed(5)
            .C6.Text = WkrPrint.PrintLine_Renamed(6)

            .Logo.Image = WkrPrint.LogoType

            'TRAUMEDIAGNOSESKJEMA
            .S1.Text = objPas.PasFNavn & " " & objPas.PasENavn
            .S2.Text = objPas.PasAdr1
            .S3.Text = objPas.PasAdr2
            .S4.Text = objPas.PasPostNr & " " & objPas.PasPostSted
            .Dato.Text = VB6.Format(Now, "Short Date")
            .Pasientnr.Text = objPas.Code1
            ' The phone number is only copied when the stored value is not DBNull; otherwise the
            ' report field keeps whatever it already held.
            If Not IsDBNull(objPas.PasTlfArbeid) Then .Telefon.Text = objPas.PasTlfArbeid
            ' The extra parentheses pass PasPostNr by value, so FinnKommune cannot write back into
            ' objPas through its parameter.
            .Kommune.Text = FinnKommune((objPas.PasPostNr))
            If Not IsDBNull(objPas.PasFDato) Then
                ' The birth-date field depends on the language: Danish and Swedish build it from
                ' PasFDato and PasPersNr through SkapaPnr, Other shows DisplayedPersonalNo, and
                ' any other language shows PasFDato as stored. When PasFDato is DBNull this whole
                ' block is skipped.
                Select Case OpusLang
                    Case LanguageCodes.Danish, LanguageCodes.Swedish
                        .FDato.Text = SkapaPnr(objPas.PasFDato, objPas.PasPersNr, True, True)
                    Case LanguageCodes.Other
                        .FDato.Text = objPas.DisplayedPersonalNo
                    Case Else
                        .FDato.Text = objPas.PasFDato
                End Select
            End If

            .Dato1.Text = DataKonv.IkkeNull(VB6.Format(UDato.Text, "Short Date"))
            ' Each per-tooth array has six rows, indexed 0 to 5, which map to report fields
            ' numbered 1 to 6. Every value passes through DataKonv.IkkeNull.
            .Tann1.Text = DataKonv.IkkeNull(Tann(0).Text)
            .Tann2.Text = DataKonv.IkkeNull(Tann(1).Text)
            .Tann3.Text = DataKonv.IkkeNull(Tann(2).Text)
            .Tann4.Text = DataKonv.IkkeNull(Tann(3).Text)
            .Tann5.Text = DataKonv.IkkeNull(Tann(4).Text)
            .Tann6.Text = DataKonv.IkkeNull(Tann(5).Text)
            .Stilling1.Text = DataKonv.IkkeNull(Lukasjon(0).Text)
            .Stilling2.Text = DataKonv.IkkeNull(Lukasjon(1).Text)
            .Stilling3.Text = DataKonv.IkkeNull(Lukasjon(2).Text)
            .Stilling4.Text = DataKonv.IkkeNull(Lukasjon(3).Text)
            .Stilling5.Text = DataKonv.IkkeNull(Lukasjon(4).Text)
            .Stilling6.Text = DataKonv.IkkeNull(Lukasjon(5).Text)
            .Mobilitet1.Text = DataKonv.IkkeNull(Sublukasjon(0).Text)
            .Mobilitet2.Text = DataKonv.IkkeNull(Sublukasjon(1).Text)
            .Mobilitet3.Text = DataKonv.IkkeNull(Sublukasjon(2).Text)
            .Mobilitet4.Text = DataKonv.IkkeNull(Sublukasjon(3).Text)
            .Mobilitet5.Text = DataKonv.IkkeNull(Sublukasjon(4).Text)
            .Mobilitet6.Text = DataKonv.IkkeNull(Sublukasjon(5).Text)
            .Perkusjon1.Text = DataKonv.IkkeNull(Perkusjon(0).Text)
            .Perkusjon2.Text = DataKonv.IkkeNull(Perkusjon(1).Text)
            .Perkusjon3.Text = DataKonv.IkkeNull(Perkusjon(2).Text)
            .Perkusjon4.Text = DataKonv.IkkeNull(Perkusjon(3).Text)
            .Perkusjon5.Text = DataKonv.IkkeNull(Perkusjon(4).Text)
            .Perkusjon6.Text = DataKonv.IkkeNull(Perkusjon(5).Text)
            .Farge1.Text = DataKonv.IkkeNull(Farge(0).Text)
            .Farge2.Text = DataKonv.IkkeNull(Farge(1).Text)
            .Farge3.Text = DataKonv.IkkeNull(Farge(2).Text)
            .Farge4.Text = DataKonv.IkkeNull(Farge(3).Text)
            .Farge5.Text = DataKonv.IkkeNull(Farge(4).Text)
            .Farge6.Text = DataKonv.IkkeNull(Farge(5).Text)

            .Sensibilitet1.Text = DataKonv.IkkeNull(Sensibilitet(0).Text)
            .Sensibilitet2.Text = DataKonv.IkkeNull(Sensibilitet(1).Text)
            .Sensibilitet3.Text = DataKonv.IkkeNull(Sensibilitet(2).Text)
            .Sensibilitet4.Text = DataKonv.IkkeNull(Sensibilitet(3).Text)
            .Sensibilitet5.Text = DataKonv.IkkeNull(Sensibilitet(4).Text)
            .Sensibilitet6.Text = DataKonv.IkkeNull(Sensibilitet(5).Text)

            .P_Tann1.Text = DataKonv.IkkeNull(pTann(0).Text)
            .P_Tann2.Text = DataKonv.IkkeNull(pTann(1).Text)
            .P_Tann3.Text = DataKonv.IkkeNull(pTann(2).Text)
            .P_Tann4.Text = DataKonv.IkkeNull(pTann(3).Text)
            .P_Tann5.Text = DataKonv.IkkeNull(pTann(4).Text)
            .P_Tann6.Text = DataKonv.IkkeNull(pTann(5).Text)

            ' cboP has twelve combos: indexes 0–5 fill P_Pulpa1–6 and indexes 6–11 fill
            ' P_PulpaTann1–6.
            .P_Pulpa1.Text = DataKonv.IkkeNull(cboP(0).Text)
            .P_Pulpa2.Text = DataKonv.IkkeNull(cboP(1).Text)
            .P_Pulpa3.Text = DataKonv.IkkeNull(cboP(2).Text)
            .P_Pulpa4.Text = DataKonv.IkkeNull(cboP(3).Text)
            .P_Pulpa5.Text = DataKonv.IkkeNull(cboP(4).Text)
            .P_Pulpa6.Text = DataKonv.IkkeNull(cboP(5).Text)
            .P_PulpaTann1.Text = DataKonv.IkkeNull(cboP(6).Text)
            .P_PulpaTann2.Text = DataKonv.IkkeNull(cboP(7).Text)
            .P_PulpaTann3.Text = DataKonv.IkkeNull(cboP(8).Text)
            .P_PulpaTann4.Text = DataKonv.IkkeNull(cboP(9).Text)
            .P_PulpaTann5.Text = DataKonv.IkkeNull(cboP(10).Text)
            .P_PulpaTann6.Text = DataKonv.IkkeNull(cboP(11).Text)

            ' Each text block is built from the non-blank entries as "label: value" lines joined
            ' by vbCrLf, and the first entry has no leading break. Blankness is tested on the
            ' trimmed text, but the untrimmed text is what gets printed. For example, with TDato
            ' blank and TTenner "11", strEarlier is just Label2's text followed by ": 11".
            If Len(Trim(TDato.Text)) > 0 Then .strEarlier = Label1.Text & ": " & TDato.Text
            If Len(Trim(TTenner.Text)) > 0 Then
                If .strEarlier = "" Then
                    .strEarlier = Label2.Text & ": " & TTenner.Text
                Else
                    .strEarlier = .strEarlier & vbCrLf & Label2.Text & ": " & TTenner.Text
                End If
            End If
            If Len(Trim(NDato.Text)) > 0 Then .strPresent = Label3.Text & ": " & NDato.Text
            If Len(Trim(NKlokke.Text)) > 0 Then
                If .strPresent = "" Then .strPresent = Label7.Text & ": " & NKlokke.Text Else .strPresent = .strPresent & vbCrLf & Label7.Text & ": " & NKlokke.Text
            End If
            If Len(Trim(NSkadested.Text)) > 0 Then
                If .strPresent = "" Then .strPresent = Label8.Text & ": " & NSkadested.Text Else .strPresent = .strPresent & vbCrLf & Label8.Text & ": " & NSkadested.Text
            End If
            If Len(Trim(NHendelse.Text)) > 0 Then
                If .strPresent = "" Then .strPresent = Label9.Text & ": " & NHendelse.Text Else .strPresent = .strPresent & vbCrLf & Label9.Text & ": " & NHendelse.Text
            End If
            ' FTekst is appended without a label, unlike the other entries, so the first-aid block
            ' can be the bare text alone.
            If Len(Trim(FDato.Text)) > 0 Then .strFirstAid = Label11.Text & ": " & FDato.Text
            If Len(Trim(FTekst.Text)) > 0 Then
                If .strFirstAid = "" Then .strFirstAid = FTekst.Text Else .strFirstAid = .strFirstAid & vbCrLf & FTekst.Text
            End If
            If Len(Trim(ETekst1.Text)) > 0 Then .strExartikulation = Label13.Text & ": " & ETekst1.Text
            If Len(Trim(ETekst2.Text)) > 0 Then
                If .strExartikulation = "" Then .strExartikulation = Label14.Text & ": " & ETekst2.Text Else .strExartikulation = .strExartikulation & vbCrLf & Label14.Text & ": " & ETekst2.Text
            End If

            ' Diagnosis lines are driven by dTann only: a row with a tooth but an empty dTekst
            ' still prints "tooth: ", while a row with text but no tooth is dropped.
            If Len(Trim(dTann(0).Text)) > 0 Then .strDiagnosis = dTann(0).Text & ": " & dTekst(0).Text
            If Len(Trim(dTann(1).Text)) > 0 Then
                If .strDiagnosis = "" Then .strDiagnosis = dTann(1).Text & ": " & dTekst(1).Text Else .strDiagnosis = .strDiagnosis & vbCrLf & dTann(1).Text & ": " & dTekst(1).Text
            End If
            If Len(Trim(dTann(2).Text)) > 0 Then
                If .strDiagnosis = "" Then .strDiagnosis = dTann(2).Text & ": " & dTekst(2).Text Else .strDiagnosis = .strDiagnosis & vbCrLf & dTann(2).Text & ": " & dTekst(2).Text
            End If
            If Len(Trim(dTann(3).Text)) > 0 Then
                If .strDiagnosis = "" Then .strDiagnosis = dTann(3).Text & ": " & dTekst(3).Text Else .strDiagnosis = .strDiagnosis & vbCrLf & dTann(3).Text & ": " & dTekst(3).Text
            End If
            If Len(Trim(dTann(4).Text)) > 0 Then
                If .strDiagnosis = "" Then .strDiagnosis = dTann(4).Text & ": " & dTekst(4).Text Else .strDiagnosis = .strDiagnosis & vbCrLf & dTann(4).Text & ": " & dTekst(4).Text
            End If
            If Len(Trim(dTann(5).Text)) > 0 Then
                If .strDiagnosis = "" Then .strDiagnosis = dTann(5).Text & ": " & dTekst(5).Text Else .strDiagnosis = .strDiagnosis & vbCrLf & dTann(5).Text & ": " & dTekst(5).Text
            End If

            ' These fields take the entered text unchanged and without a label. strBiteDiff can
            ' additionally gain a Label10 line from BehKjOrt, or consist of that line alone when
            ' Oklusjon is blank.
            If Len(Trim(Allmen.Text)) > 0 Then .strCondition = Allmen.Text
            If Len(Trim(Skader.Text)) > 0 Then .strDamages = Skader.Text
            If Len(Trim(Oklusjon.Text)) > 0 Then .strBiteDiff = Oklusjon.Text
            If Len(Trim(BehKjOrt.Text)) > 0 Then
                If .strBiteDiff = "" Then .strBiteDiff = Label10.Text & ": " & BehKjOrt.Text Else .strBiteDiff = .strBiteDiff & vbCrLf & Label10.Text & ": " & BehKjOrt.Text
            End If
            If Len(Trim(Spesielle.Text)) > 0 Then .strSpecialInfo = Spesielle.Text
            If Len(Trim(BehPlan.Text)) > 0 Then .strTherapyPlan = BehPlan.Text
            If Len(Trim(RontgenFunn.Text)) > 0 Then .strXray = RontgenFunn.Text
            If Len(Trim(Merknader.Text)) > 0 Then .strNote = Merknader.Text

            .wrkNavn.Text = objWkr.Name


            ' Resource string 5793 supplies the title passed with the report.
            Call PrintUI.PrintReport(Skjema, LoadResString(5793), PrintType.Normal)

        End With

        ' This runs after the With block whatever happened during printing, because errors are
        ' resumed. It records the print against GLBPID.
        MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintTraumaDiagnoseChart, clsAudit.AuditSeverity.Low, "Print TraumaDiagnosis PatientID " & GLBPID, False)

    End Sub

    ''' <summary>
    ''' Uppercases the Farge entry and picks its colours. When the text starts with a digit, its
    ''' last character is compared with resource strings 8551–8553. Otherwise the whole text is
    ''' compared with 8554–8557. Any unmatched value gives a white background.
    ''' </summary>
    Private Sub Farge_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Farge.TextChanged
        Dim Index As Short = Farge.GetIndex(eventSender)

        On Error Resume Next

        ' ForeColor is reset to black on every change, so white text appears only while the 8554
        ' match holds and reverts as soon as the text changes.
        Farge(Index).ForeColor = System.Drawing.Color.Black
        Farge(Index).Text = UCase(Farge(Index).Text)
        If IsNumeric(VB.Left(Farge(Index).Text, 1)) Then
            Farge(Index).BackColor = System.Drawing.ColorTranslator.FromOle(VB.Right(Farge(Index).Text, 1))
            If VB.Right(Farge(Index).Text, 1) = LoadResString(8551) Then
                Farge(Index).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 193, 225))
            ElseIf VB.Right(Farge(Index).Text, 1) = LoadResString(8552) Then
                Farge(Index).BackColor = System.Drawing.Color.Yellow
            ElseIf VB.Right(Farge(Index).Text, 1) = LoadResString(8553) Then
                Farge(Index).BackColor = System.Drawing.ColorTranslator.FromOle(&HFF80FF)
            Else
                Farge(Index).BackColor = System.Drawing.Color.White
            End If
        Else
            If Farge(Index).Text = LoadResString(8554) Then
                Farge(Index).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(125, 125, 125))
                Farge(Index).ForeColor = System.Drawing.Color.White
            ElseIf Farge(Index).Text = LoadResString(8555) Then
                Farge(Index).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(125, 125, 125))
            ElseIf Farge(Index).Text = LoadResString(8556) Then
                Farge(Index).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(60, 60, 100))
            ElseIf Farge(Index).Text = LoadResString(8557) Then
                Farge(Index).BackColor = System.Drawing.ColorTranslator.FromOle(RGB(75, 100, 75))
            Else
                Farge(Index).BackColor = System.Drawing.Color.White
            End If

        End If

        ' Reassigning the uppercased Text moves the caret, so {END} is sent to put it back after
        ' the last character and let typing continue in place.
        System.Windows.Forms.SendKeys.Send("{END}")

    End Sub

    ''' <summary>
    ''' The order matters: Blank clears the form first, so when no matching row is found the user
    ''' gets an empty form, and HentData only overwrites it when a row is found.
    ''' </summary>
    Private Sub frm_TraumeD_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim n As Short
        On Error Resume Next

        Call Translate()

        FormatMSDate(NDato)
        FormatMSDate(FDato)
        FormatMSDate(UDato)

        ' Each of the twelve cboP lists starts with an empty item, so a choice can be cleared,
        ' followed by three resource texts.
        For n = 0 To 11
            cboP(n).Items.Clear()
            cboP(n).Items.Add("")
            cboP(n).Items.Add(LoadResString(5773))
            cboP(n).Items.Add(LoadResString(5774))
            cboP(n).Items.Add(LoadResString(5775))
        Next

        Call Blank()

        ' A nonzero State means rs is still open from earlier use, so it is closed before being
        ' reopened.
        If rs.State Then rs.Close()

        ' Opens all TraumeD rows for patient GLBPID with a keyset cursor and optimistic locking;
        ' -1 leaves the open options unspecified.
        rs.Open("Select * From TraumeD Where PID=" & GLBPID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, -1)

        ' The primary-key index is set only when the provider supports it, because Seek below
        ' depends on it.
        If rs.Supports(CursorOptionEnum.adIndex) Then rs.Index = "PK_TraumeD"

        ' An ID of zero or less leaves the freshly blanked form as it is.
        If ID > 0 Then
            If rs.Supports(CursorOptionEnum.adSeek) Then
                rs.Seek(ID, SeekEnum.adSeekFirstEQ)
            Else
                ' Fallback when Seek is unavailable: Requery returns to the first row, then Find
                ' searches forward for the ID. Ending on EOF after either path means no match, so
                ' HentData is not called.
                rs.Requery(-1)
                If Not rs.EOF Then rs.Find("ID=" & ID, 0, SearchDirectionEnum.adSearchForward)
            End If

            If Not rs.EOF Then Call HentData()

        End If


    End Sub

    ''' <summary>
    ''' Sensibilitet is uppercased only when the field is left, so no caret handling is needed while
    ''' typing, unlike Farge.
    ''' </summary>
    Private Sub Sensibilitet_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Sensibilitet.Leave
        Dim Index As Short = Sensibilitet.GetIndex(eventSender)
        On Error Resume Next

        Sensibilitet(Index).Text = UCase(Sensibilitet(Index).Text)

    End Sub

    ''' <summary>
    ''' Tann(i) is copied into dTann(i) and pTann(i) on every change, so the diagnosis and pulp rows
    ''' follow the tooth entered. Any edits made directly in those rows are overwritten the next
    ''' time Tann(i) changes.
    ''' </summary>
    Private Sub Tann_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Tann.TextChanged
        Dim Index As Short = Tann.GetIndex(eventSender)
        On Error Resume Next

        dTann(Index).Text = Tann(Index).Text
        pTann(Index).Text = Tann(Index).Text

    End Sub


End Class
