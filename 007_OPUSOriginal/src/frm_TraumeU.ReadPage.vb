' Loads one side of a TraumeU record into the form and prints the form's data as a report.
' ReadPage reopens the form-level recordset rs for the requested side and fills date pickers, text
' boxes and six 48-slot control arrays from the row. It then chooses the first group of six slots
' whose Tann slot is empty as the starting point and locks every group whose date is before today.
' SetFrameStatus ties each group index 0 to 7 to one date picker, one txtRontgen box and six
' consecutive slots in each array. PrintSkjema copies patient, worker and page-1 values into an
' rptTraumeU report, prints it and writes an audit record.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports Opus.DAM
Imports OPUS.UI.Main
Imports OPUS.UI.General
Imports OPUS.UI.General.FormUtils
Partial Friend Class frm_TraumeU
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Fills the controls for side Page (1 or 2) and then sets which of the eight groups are
    ''' editable; the later steps run even when no row is found, so they then work on whatever the
    ''' controls already hold.
    ''' </summary>
    Private Sub ReadPage(ByRef Page As Short)
        Dim j As Short
        Dim i As Short

        ' Any runtime error in the reads or loops jumps to the handler at the end, which reports
        ' it instead of raising it to the caller.
        On Error GoTo Error_Renamed
        ' rs is shared by the form and reused for every page, so an open recordset must be closed
        ' before it can be reopened.
        If rs.State Then rs.Close()

        ' Side 1 is looked up by its own ID and side 2 by RefID pointing at that ID; any other
        ' Page value leaves rs closed, so reading rs.EOF raises an error that the handler reports.
        If Page = 1 Then
            rs.Open("Select * From TraumeU Where ID=" & CStr(ID) & " And Side=" & CStr(Page), UpgradeSupport.AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        ElseIf Page = 2 Then
            rs.Open("Select * From TraumeU Where RefID=" & CStr(ID) & " And Side=" & CStr(Page), UpgradeSupport.AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        End If

        ' An empty result leaves every control as it was, including values from a previously read
        ' page.
        If rs.EOF = False Then

            ' The FSelskap, Dato8, Dato9 and YrkesSkade fields are read only for side 1; side 2
            ' keeps what those controls already show.
            If Page = 1 Then
                txtFSelskap.Text = DataKonv.IkkeNull(rs.Fields("FSelskap"))

                If IsDate(rs.Fields("Dato8").Value) Then
                    cboDato8.Value = rs.Fields("Dato8").Value
                Else
                    cboDato8.Text = ""
                End If

                If IsDate(rs.Fields("Dato9").Value) Then
                    cboDato9.Value = rs.Fields("Dato9").Value
                Else
                    cboDato9.Text = ""
                End If

                ' Any nonzero stored value counts as checked, not only 1.
                If rs.Fields("YrkesSkade").Value <> 0 Then
                    chkYrkesSkade.CheckState = System.Windows.Forms.CheckState.Checked
                ElseIf rs.Fields("YrkesSkade").Value = 0 Then
                    chkYrkesSkade.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
            End If

            ' A stored value that is not a valid date blanks the picker's text rather than leaving
            ' the previous value shown.
            If IsDate(rs.Fields("Dato0").Value) Then
                cboDato0.Value = rs.Fields("Dato0").Value
            Else : cboDato0.Text = ""
            End If

            If IsDate(rs.Fields("Dato1").Value) Then
                cboDato1.Value = rs.Fields("Dato1").Value
            Else : cboDato1.Text = ""
            End If

            If IsDate(rs.Fields("Dato2").Value) Then
                cboDato2.Value = rs.Fields("Dato2").Value
            Else : cboDato2.Text = ""
            End If

            If IsDate(rs.Fields("Dato3").Value) Then
                cboDato3.Value = rs.Fields("Dato3").Value
            Else : cboDato3.Text = ""
            End If

            If IsDate(rs.Fields("Dato4").Value) Then
                cboDato4.Value = rs.Fields("Dato4").Value
            Else : cboDato4.Text = ""
            End If

            If IsDate(rs.Fields("Dato5").Value) Then
                cboDato5.Value = rs.Fields("Dato5").Value
            Else : cboDato5.Text = ""
            End If

            If IsDate(rs.Fields("Dato6").Value) Then
                cboDato6.Value = rs.Fields("Dato6").Value
            Else : cboDato6.Text = ""
            End If

            If IsDate(rs.Fields("Dato7").Value) Then
                cboDato7.Value = rs.Fields("Dato7").Value
            Else : cboDato7.Text = ""
            End If

            Dim sTann As String
            Dim sTann0 As String

            Dim sTenner As String
            Dim sLuk As String
            Dim sSub As String
            Dim sPerk As String
            Dim sFarg As String
            Dim sSensib As String

            ' Each of these six columns packs 48 two-character slots end to end; j moves by 2, so
            ' slot 0 reads characters 1-2, slot 5 reads 11-12 and slot 47 reads 95-96. A shorter
            ' string gives empty or one-character text for the trailing slots, and trimming turns
            ' a padded value like "5 " into "5".
            If Not IsDBNull(rs.Fields("Tenner").Value) Then
                sTenner = rs.Fields("Tenner").Value

                j = 1
                For i = 0 To 47
                    sTann = Mid(sTenner, j, 2)
                    Tann(i).Text = LTrim(RTrim(sTann))
                    j = j + 2
                Next i
            End If

            If Not IsDBNull(rs.Fields("Lukasjon").Value) Then
                sLuk = rs.Fields("Lukasjon").Value
                j = 1
                For i = 0 To 47
                    sTann = Mid(sLuk, j, 2)
                    Lukasjon(i).Text = LTrim(RTrim(sTann))
                    j = j + 2
                Next i
            End If

            If Not IsDBNull(rs.Fields("Sublukasjon").Value) Then
                sSub = rs.Fields("Sublukasjon").Value
                j = 1
                For i = 0 To 47
                    sTann = Mid(sSub, j, 2)
                    Sublukasjon(i).Text = LTrim(RTrim(sTann))
                    j = j + 2
                Next i
            End If

            If Not IsDBNull(rs.Fields("Perkusjon").Value) Then
                sPerk = rs.Fields("Perkusjon").Value
                j = 1
                For i = 0 To 47
                    sTann = Mid(sPerk, j, 2)
                    Perkusjon(i).Text = LTrim(RTrim(sTann))
                    j = j + 2
                Next i
            End If

            If Not IsDBNull(rs.Fields("Farge").Value) Then
                sFarg = rs.Fields("Farge").Value

                j = 1
                For i = 0 To 47
                    sTann = Mid(sFarg, j, 2)
                    Farge(i).Text = LTrim(RTrim(sTann))
                    j = j + 2
                Next i
            End If

            If Not IsDBNull(rs.Fields("Sensibilitet").Value) Then
                sSensib = rs.Fields("Sensibilitet").Value
                j = 1
                For i = 0 To 47
                    sTann = Mid(sSensib, j, 2)
                    Sensibilitet(i).Text = LTrim(RTrim(sTann))
                    j = j + 2
                Next i
            End If

            ' Each of the eight groups has one txtRontgen box, with index equal to the group
            ' number; nulls become text through DataKonv.IkkeNull.
            txtRontgen.Item(0).Text = DataKonv.IkkeNull(rs.Fields("Rontgen0").Value)
            txtRontgen.Item(1).Text = DataKonv.IkkeNull(rs.Fields("Rontgen1").Value)
            txtRontgen.Item(2).Text = DataKonv.IkkeNull(rs.Fields("Rontgen2").Value)
            txtRontgen.Item(3).Text = DataKonv.IkkeNull(rs.Fields("Rontgen3").Value)
            txtRontgen.Item(4).Text = DataKonv.IkkeNull(rs.Fields("Rontgen4").Value)
            txtRontgen.Item(5).Text = DataKonv.IkkeNull(rs.Fields("Rontgen5").Value)
            txtRontgen.Item(6).Text = DataKonv.IkkeNull(rs.Fields("Rontgen6").Value)
            txtRontgen.Item(7).Text = DataKonv.IkkeNull(rs.Fields("Rontgen7").Value)

            ' Group k starts at Tann slot 6*k, so slots 0, 6, ..., 42 mark whether the group holds
            ' data; a group with an empty first slot also has its date text cleared, even if a
            ' date was stored.
            If Tann.Item(0).Text = "" Then
                cboDato0.Text = ""
            End If
            If Tann.Item(6).Text = "" Then
                cboDato1.Text = ""
            End If
            If Tann.Item(12).Text = "" Then
                cboDato2.Text = ""
            End If
            If Tann.Item(18).Text = "" Then
                cboDato3.Text = ""
            End If
            If Tann.Item(24).Text = "" Then
                cboDato4.Text = ""
            End If
            If Tann.Item(30).Text = "" Then
                cboDato5.Text = ""
            End If
            If Tann.Item(36).Text = "" Then
                cboDato6.Text = ""
            End If
            If Tann.Item(42).Text = "" Then
                cboDato7.Text = ""
            End If

        End If

        ' Finds the first group whose first Tann slot is empty, for example slot 18 when groups 0
        ' to 2 are filled, dates it with the current time and stops; when all eight are filled no
        ' date changes here and SettTabStart is not called.
        For i = 0 To 42 Step 6
            If Tann.Item(i).Text = "" Then
                Select Case i
                    Case 0
                        cboDato0.Value = Now
                    Case 6
                        cboDato1.Value = Now
                    Case 12
                        cboDato2.Value = Now
                    Case 18
                        cboDato3.Value = Now
                    Case 24
                        cboDato4.Value = Now
                    Case 30
                        cboDato5.Value = Now
                    Case 36
                        cboDato6.Value = Now
                    Case 42
                        cboDato7.Value = Now
                End Select
                ' The group's first slot index is passed to SettTabStart, so the search ends at
                ' the first match and later empty groups keep their cleared dates.
                Select Case i
                    Case 0
                        i = 0
                        SettTabStart(0)
                        Exit For
                    Case 6
                        i = 6
                        SettTabStart(6)
                        Exit For
                    Case 12
                        i = 12
                        SettTabStart(12)
                        Exit For
                    Case 18
                        i = 18
                        SettTabStart(18)
                        Exit For
                    Case 24
                        i = 24
                        SettTabStart(24)
                        Exit For
                    Case 30
                        i = 30
                        SettTabStart(30)
                        Exit For
                    Case 36
                        i = 36
                        SettTabStart(36)
                        Exit For
                    Case 42
                        i = 42
                        SettTabStart(42)
                        Exit For
                End Select
            End If
            j = j + 1
        Next i

        ' Every group is first enabled and then locked again when its date is in the past, so
        ' groups left editable from an earlier read are recalculated.
        For i = 0 To 7

            SetFrameStatus(i, True)

            Select Case i
                Case 0
                    ' Formatting Now as a short date and converting back gives today at midnight,
                    ' so a date of yesterday 23:00 locks the group while any time today, including
                    ' the Now set above, keeps it editable.
                    If cboDato0.Value < CDate(Microsoft.VisualBasic.Compatibility.VB6.Format(Now, "Short Date")) Then

                        SetFrameStatus(i, False)

                    End If
                Case 1
                    If cboDato1.Value < CDate(Microsoft.VisualBasic.Compatibility.VB6.Format(Now, "Short Date")) Then

                        SetFrameStatus(i, False)

                    End If
                Case 2
                    If cboDato2.Value < CDate(Microsoft.VisualBasic.Compatibility.VB6.Format(Now, "Short Date")) Then

                        SetFrameStatus(i, False)

                    End If
                Case 3
                    If cboDato3.Value < CDate(Microsoft.VisualBasic.Compatibility.VB6.Format(Now, "Short Date")) Then

                        SetFrameStatus(i, False)

                    End If
                Case 4
                    If cboDato4.Value < CDate(Microsoft.VisualBasic.Compatibility.VB6.Format(Now, "Short Date")) Then

                        SetFrameStatus(i, False)

                    End If
                Case 5
                    If cboDato5.Value < CDate(Microsoft.VisualBasic.Compatibility.VB6.Format(Now, "Short Date")) Then

                        SetFrameStatus(i, False)

                    End If
                Case 6
                    If cboDato6.Value < CDate(Microsoft.VisualBasic.Compatibility.VB6.Format(Now, "Short Date")) Then

                        SetFrameStatus(i, False)

                    End If
                Case 7
                    If cboDato7.Value < CDate(Microsoft.VisualBasic.Compatibility.VB6.Format(Now, "Short Date")) Then
                        SetFrameStatus(i, False)

                    End If
            End Select

        Next i

        ' On side 2 the first date is blanked when aDato7(1) does not hold a valid date; this runs
        ' after locking, so it changes only the shown text.
        If Page = 2 Then

            If Not IsDate(aDato7(1)) Then
                cboDato0.Text = ""
            End If

        End If

        Exit Sub
' Shows the error number and text to the user and clears the error, so ReadPage returns normally
' to its caller.
Error_Renamed:
        UserMessage.ShowError(Me, CStr(VB.Err.Number) & " " & VB.Err.Description)
        VB.Err.Clear()
    End Sub
    ''' <summary>
    ''' Group iFrame (0 to 7) maps to cboDatoN with N = iFrame and to slots 6*iFrame to 6*iFrame+5;
    ''' for example group 3 covers slots 18 to 23. For a value outside 0 to 7 no case matches and
    ''' iStart stays 0.
    ''' </summary>
    Private Sub SetFrameStatus(ByRef iFrame As Short, ByRef bState As Boolean)

        Dim ii As Short
        Dim iStart As Short

        Select Case iFrame

            Case 0
                cboDato0.Enabled = bState
                iStart = 0
            Case 1
                cboDato1.Enabled = bState
                iStart = 6
            Case 2
                cboDato2.Enabled = bState
                iStart = 12
            Case 3
                cboDato3.Enabled = bState
                iStart = 18
            Case 4
                cboDato4.Enabled = bState
                iStart = 24
            Case 5
                cboDato5.Enabled = bState
                iStart = 30
            Case 6
                cboDato6.Enabled = bState
                iStart = 36
            Case 7
                cboDato7.Enabled = bState
                iStart = 42
        End Select

        ' The flag is flipped so that ReadOnly becomes the opposite of Enabled; because bState is
        ' ByRef, a caller passing a variable rather than a literal gets it back inverted.
        If bState = True Then
            bState = False
        ElseIf bState = False Then
            bState = True
        End If

        txtRontgen.Item(iFrame).ReadOnly = bState

        ' Applies the same read-only state to the six slots of this group in each of the six
        ' arrays, so a group is always locked or unlocked as a whole.
        For ii = iStart To (iStart + 5)
            Tann.Item(ii).ReadOnly = bState
            Lukasjon.Item(ii).ReadOnly = bState
            Sublukasjon.Item(ii).ReadOnly = bState
            Perkusjon.Item(ii).ReadOnly = bState
            Farge.Item(ii).ReadOnly = bState
            Sensibilitet.Item(ii).ReadOnly = bState
        Next ii

    End Sub
    ''' <summary>
    ''' Builds an rptTraumeU report from the current patient, worker and side-1 controls, sends it
    ''' to the printer and records the print in the audit log.
    ''' </summary>
    Private Sub PrintSkjema()
        Dim Rapp As rptTraumeU

        Rapp = New rptTraumeU

        ' From here on, a failing line is skipped and the next one runs, so a missing value leaves
        ' its report field blank and the audit record is still written after a failed print.
        On Error Resume Next
        m_vb6FormDefInstance = Me
        With Rapp

            ' The six header lines come from the printing worker's settings, indexed 1 to 6.
            .C1.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(1)
            .C2.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(2)
            .C3.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(3)
            .C4.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(4)
            .C5.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(5)
            .C6.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(6)

            .S1.Text = UpgradeSupport.objPas.PasFNavn & " " & UpgradeSupport.objPas.PasENavn
            .S2.Text = UpgradeSupport.objPas.PasAdr1
            .S3.Text = UpgradeSupport.objPas.PasAdr2
            .S4.Text = UpgradeSupport.objPas.PasPostNr & " " & UpgradeSupport.objPas.PasPostSted
            .Dato.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(Now, "Short Date")
            .Pasientnr.Text = CStr(UpgradeSupport.objPas.Code1)

            ' The work phone is copied only when it is not a database null; otherwise the report's
            ' default text stays.
            If Not IsDBNull(UpgradeSupport.objPas.PasTlfArbeid) Then
                .Telefon.Text = UpgradeSupport.objPas.PasTlfArbeid
            End If

            ' The municipality is looked up from the patient's postal number rather than stored on
            ' the patient.
            .Kommune.Text = Norsk.FinnKommune(UpgradeSupport.objPas.PasPostNr)

            ' The identity field's format depends on the language setting: Swedish and Finnish
            ' build a personal number from birth date and number, USA shows the displayed personal
            ' number, and all others print the birth date as it is.
            If (Not IsDBNull(UpgradeSupport.objPas.PasFDato)) Then
                Select Case UpgradeSupport.OpusLang
                    Case OpusLanguage.Svenska, OpusLanguage.Finland
                        .FDato.Text = Svensk.SkapaPnr(UpgradeSupport.objPas.PasFDato, UpgradeSupport.objPas.PasPersNr, True, True)
                    Case OpusLanguage.USA
                        .FDato.Text = UpgradeSupport.objPas.DisplayedPersonalNo
                    Case Else
                        .FDato.Text = CStr(UpgradeSupport.objPas.PasFDato)
                End Select
            End If

            If Not txtFSelskap.Text = "" Then
                .fldFSelskap.Text = DataKonv.IkkeNull(txtFSelskap.Text)
            End If

            ' Both dates use the program-wide date format rather than the short date used for the
            ' print date.
            .fldTDato1.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(cboDato8.Value, UpgradeSupport.GLBDateFormat)
            .fldTDato2.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(cboDato9.Value, UpgradeSupport.GLBDateFormat)

            ' Only Checked and Unchecked are mapped; an indeterminate state leaves the report
            ' checkbox as it is.
            If chkYrkesSkade.CheckState = System.Windows.Forms.CheckState.Checked Then
                .chkYrkesSkade.Checked = True
            ElseIf chkYrkesSkade.CheckState = 0 Then
                .chkYrkesSkade.Checked = False
            End If

            .wrkNavn.Text = UpgradeSupport.objWkr.Name
            Call PrintUI.PrintReport(Rapp, UpgradeSupport.LoadResString(5781), OPUS.UI.General.PrintType.Traume)
        End With

        ' The audit entry is written after the With block for every call, tagged with the current
        ' worker, client and patient IDs and a text naming the patient ID.
        MainOpus.Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintTraumaTreatmentChart, clsAudit.AuditSeverity.Low, "Print TraumaTreatment PatientID " & UpgradeSupport.GLBPID, False)
    End Sub

End Class
