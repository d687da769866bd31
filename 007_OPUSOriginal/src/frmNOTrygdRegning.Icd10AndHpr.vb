' Adds diagnosis-code handling, HPR number lookup, grid row styling and a coverage-type handler to
' the frmNOTrygdRegning form. SjekkICD10 and GetICD10 query the ICD10 table through
' UpgradeSupport.AdoCon, and both use the same split between six listed codes and all others. The
' three HPR buttons share one pattern: they save MainOpus.GLBLong, open the search window for one
' actor type, call GetHpr when the value has changed, and then restore it. The lstDekningsgrad08
' handler sets calculation type 7 and dispatches on InsuranceSystem to version-specific VisType,
' VisDatoer and VisData routines. It then sets the rights option, the default date and the
' treatment form, using form fields such as m_RegnType, RegnID and DirekteOppgjor.
Imports OPUS.BusinessLogic.Controllers

Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase


    ''' <summary>
    ''' Returns True only when _kode is not blank, the ICD10 table has at least one row, and some
    ''' row's ICD10CODE equals _kode; for codes outside the list below, that row must also have a
    ''' non-null Kode2.
    ''' </summary>
    Private Function SjekkICD10(ByVal _kode As String) As Boolean
        Dim trec As ADODB.Recordset
        Dim ret As Boolean = False

        ' Trim makes a code of only spaces count as empty, so the method returns False without
        ' opening any recordset.
        If Len(Trim(_kode)) > 0 Then
            Dim rs As New ADODB.Recordset
            ' This query only tests whether the ICD10 table holds any rows at all; none of its
            ' fields are read.
            rs.Open("Select * From ICD10", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)
            If rs.EOF Then
                ' Tells the user the table has no diagnoses and must be updated from the standard
                ' list; the check then fails.
                OPUS.UI.General.UserMessage.ShowInformation("Databasen inneholder ingen diagnoser, og diagnosesjekk kan ikke utføres." & vbCrLf & "Oppdater diagnoser fra standard.")
                ret = False
            Else
                trec = New ADODB.Recordset
                ' The six listed codes are accepted on ICD10CODE alone, while every other code
                ' needs a row with Kode2 filled in; GetICD10 uses the same two queries, so a code
                ' that passes here also yields text there.
                Select Case _kode
                    Case "K20", "K30", "K36", "K37", "Z21", "Z33"
                        ' Single quotes in the code are doubled so the value stays inside the SQL
                        ' string literal, e.g. A'B is sent as A''B.
                        trec.Open("SELECT ID, Kode, SubKode, Kode2, Tekst60N, ICD10CODE FROM ICD10 WHERE (ICD10CODE = '" & Replace(_kode, "'", "''") & "')", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)
                    Case Else
                        trec.Open("SELECT ID, Kode, SubKode, Kode2, Tekst60N, ICD10CODE FROM ICD10 WHERE (NOT (Kode2 IS NULL)) AND (ICD10CODE = '" & Replace(_kode, "'", "''") & "')", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)
                End Select
                ' Any matching row is enough; the number of matches plays no part.
                If Not trec.EOF Then _
                ret = True _
                Else _
                ret = False
                trec.Close()
            End If
            ' rs is closed after trec on this branch, so the blank-code path is the only one that
            ' opens nothing.
            rs.Close()
        Else
            ret = False
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Builds display text for a code. For the six listed codes it is ICD10CODE, a space and
    ''' Tekst60N; otherwise it is SubKode, a dot, Kode2, a space and Tekst60N, so SubKode A, Kode2 1
    ''' and Tekst60N Text give A.1 Text. Unlike SjekkICD10, it does not check for a blank code or an
    ''' empty table, and no match returns an empty string.
    ''' </summary>
    Private Function GetICD10(ByVal _kode As String) As String
        Dim ret As String = ""
        Dim trec As New ADODB.Recordset
        trec = New ADODB.Recordset
        Select Case _kode
            Case "K20", "K30", "K36", "K37", "Z21", "Z33"
                trec.Open("SELECT ID, Kode, SubKode, Kode2, Tekst60N, ICD10CODE FROM ICD10 WHERE (ICD10CODE = '" & Replace(_kode, "'", "''") & "')", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)
                If Not trec.EOF Then
                    ret = trec("ICD10code").Value & " " & trec("Tekst60N").Value
                Else
                    ret = ""
                End If
            Case Else
                trec.Open("SELECT ID, Kode, SubKode, Kode2, Tekst60N, ICD10CODE FROM ICD10 WHERE (NOT (Kode2 IS NULL)) AND (ICD10CODE = '" & Replace(_kode, "'", "''") & "')", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)
                If Not trec.EOF Then
                    ret = trec("SubKode").Value & "." & trec("Kode2").Value & " " & trec("Tekst60N").Value
                Else
                    ret = ""
                End If
        End Select
        ' Both branches open trec before this point, so it is open on every path that reaches the
        ' close.
        trec.Close()

        Return ret
    End Function

    Private Sub txtICD10_TextChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles txtICD10.TextChanged
        ' The diagnosis text is filled only while ICDUpdate is True and the input has at least
        ' three characters; it comes from Norsk.GetICD10 and overwrites txtDiagnose, while shorter
        ' input leaves txtDiagnose unchanged.
        If ICDUpdate Then
            If Len(txtICD10.Text) >= 3 Then
                txtDiagnose.Text = Norsk.GetICD10(txtICD10.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick an employee in the search window and copies that actor's HPR number into
    ''' txtHPR.
    ''' </summary>
    Private Sub btnGetDentistHpr_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnGetDentistHpr.Click
        ' The current GLBLong is kept; a different value after the search is taken as the chosen
        ' actor's ID, and the kept value is written back afterwards, so the global ends up
        ' unchanged whether or not anything was chosen.
        Dim tmp As Integer = MainOpus.GLBLong

        Call OpenSearchWindow(sender, OPUS.Data.Main.ActorType.Employee, False, False, Nothing)
        If tmp <> MainOpus.GLBLong Then Call GetHpr(MainOpus.GLBLong)
        MainOpus.GLBLong = tmp
    End Sub



    ''' <summary>
    ''' Reads the Customer row whose ActorID equals ID and puts its AlternativeID into txtHPR; a
    ''' NULL AlternativeID instead asks the user to register the HPR number on the archive card.
    ''' </summary>
    Private Sub GetHpr(ByVal ID As Integer)
        Dim Rs As DataSet
        Dim strSQL As String
        Try
            ' ID is an Integer, so the concatenated condition is always a plain number.
            strSQL = "select * from Customer where ActorID = " & ID
            Rs = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(strSQL, Nothing, Nothing, Nothing, 30, CommandType.Text)

            ' With no matching row, Rows(0) throws; the empty Catch then leaves txtHPR as it was,
            ' and no message is shown.
            If IsDBNull(Rs.Tables(0).Rows(0).Item("AlternativeID")) Then
                OPUS.UI.General.UserMessage.ShowInformation("Det er ikke registrert HPR-nummer på denne tannlegen/spesialisten. Du må legge inn HPR-nummer i arkivkortet.")
            Else
                Me.txtHPR.Text = Rs.Tables(0).Rows(0).Item("AlternativeID").ToString
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' uKurr holds the column 12 text of the "+" row being fetched. A "+" row with text there is
    ''' painted red and its text shown in txtRules.
    ''' </summary>
    Private Sub TDBGrid_FetchRowStyle(ByVal sender As Object, _
    ByVal e As C1.Win.C1TrueDBGrid.FetchRowStyleEventArgs) Handles TDBGrid.FetchRowStyle
        ' Only rows whose column 1 shows + are restyled; other rows keep their default style and
        ' leave txtRules and the grid height alone.
        If TDBGrid.Columns(1).CellText(e.Row).ToString = "+" Then
            uKurr = TDBGrid.Columns(12).CellText(e.Row).ToString
            ' Line breaks become comma separators so multi-line text fits on one line, e.g. two
            ' lines A and B give A, B.
            uKurr = Replace(uKurr, vbCrLf, ", ")
            ' Every fetched + row overwrites txtRules and the grid height, so what is on screen
            ' follows the last such row the grid fetched.
            If uKurr = "" Then
                e.CellStyle.BackColor = Color.White
                txtRules.Visible = False
                txtRules.Text = ""
                ' The grid is 232 high while txtRules is hidden and 200 while it is shown.
                TDBGrid.Height = 232
            Else
                e.CellStyle.BackColor = Color.Red
                txtRules.Visible = True
                txtRules.Text = uKurr
                TDBGrid.Height = 200
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up the employee by license ID elid and returns that actor's Orthodontist flag from the
    ''' global employee handler; no matching employee gives False.
    ''' </summary>
    Private Function IsOrthodontist(ByVal elid As Integer) As Boolean
        Dim employeeController As Object = New EmployeeController
        Dim employees As DataSet = employeeController.GetEmployeeByEmployeeLicenseID(elid)
        Dim aid As Integer

        If employees.Tables(0).Rows.Count = 0 Then
            Return False
        Else
            ' When several employees share the license ID, only the first row's ActorId is used.
            aid = Convert.ToInt32(employees.Tables(0).Rows(0)("ActorId"))

            Dim selectedEmployee As OPUS.Global.EmployeeHandlerBase = OPUS.Global.OpusGlobal.Instance().SelectedEmployeeHandler(aid)

            Return selectedEmployee.Orthodontist
        End If
    End Function

    ''' <summary>
    ''' Shows the referral date label and picker, caps the picker at today, then sets it to
    ''' henvisningsDato.
    ''' </summary>
    Private Sub ActivateHenvisningsDato(henvisningsDato As Date?)
        Me.lblHenvisningsDato.Visible = True
        ' Setting Value to Today first keeps it within range when MaxDate is lowered to Today.
        Me.dtpHenvisningsDato.Value = Today
        Me.dtpHenvisningsDato.MaxDate = Today
        Me.dtpHenvisningsDato.Visible = True
        ' henvisningsDato must not be later than today, because a DateTimePicker rejects a Value
        ' above its MaxDate.
        Me.dtpHenvisningsDato.Value = henvisningsDato
    End Sub



    ''' <summary>
    ''' Each change of selection in lstDekningsgrad08 switches the form to calculation type 7 and
    ''' redraws it with the routines for the active InsuranceSystem.
    ''' </summary>
    Private Sub lstDekningsgrad08_SelectedIndexChanged(ByVal sender As System.Object, _
ByVal e As System.EventArgs) Handles lstDekningsgrad08.SelectedIndexChanged
        ' m_Fordeling mirrors m_RegnType as a Short, and both are passed to the VisDatoer and
        ' VisData routines below.
        m_RegnType = 7
        m_Fordeling = CShort(m_RegnType)
        Try
            ' chkFrikort08 is indexed by the type; if that lookup fails, UseFrikort falls back to
            ' False and the handler carries on.
            UseFrikort = chkFrikort08(CShort(m_RegnType)).Checked
        Catch ex As Exception
            UseFrikort = False
        End Try
        ' Each case picks its own VisType, date and VisData routines. Under DirekteOppgjor the
        ' dates are loaded first, then VisData gets the selected date, or an empty string when
        ' lstDato is empty, together with True; otherwise it gets an empty date and False.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2008
                VisType08(CType(m_RegnType, Norsk.OpusNRefType08))
                VisData08(m_RegnType)
            Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011
                VisType09(CType(m_RegnType, Norsk.OpusNRefType09))
                If DirekteOppgjor Then
                    Call VisDatoer09(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then Call VisData09(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData09(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData09(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
                ' Because m_RegnType is 7 here, optRettighet(1) is checked. For other types, the
                ' DateDiff by year counts calendar-year changes, not exact age, so a patient
                ' counts as 20 from the first day of the year they turn 20.
                If m_RegnType = 7 Or m_RegnType = 18 Then
                    optRettighet(1).Checked = True
                ElseIf IsDate(objPas.PasFDato) Then
                    If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then optRettighet(0).Checked = True Else optRettighet(1).Checked = True
                End If
                If DirekteOppgjor Then
                    ' On an empty lstDato, setting SelectedIndex to 0 throws and is ignored; the
                    ' first date is preselected only when RegnID is 0.
                    Try
                        If RegnID = 0 Then lstDato.SelectedIndex = 0
                    Catch ex As Exception
                        'Ingen datoer tilgjengelig
                    End Try
                End If
                ' FillNoBehForm runs only when RegnID is 0; any other RegnID leaves the treatment
                ' form as it is.
                If RegnID = 0 Then Call FillNoBehForm(CType(m_RegnType, Norsk.OpusNRefType14))

                ' DoEvents processes pending window messages, such as repaints caused by the
                ' changes above, before the handler goes on.
                System.Windows.Forms.Application.DoEvents()
            ' Same steps as the case above, but the data are shown with VisData12.
            Case Norsk.OpusNInsuranceSystem.IS2012
                VisType09(CType(m_RegnType, Norsk.OpusNRefType09))
                If DirekteOppgjor Then
                    Call VisDatoer09(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then Call VisData12(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData12(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData12(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
                If m_RegnType = 7 Or m_RegnType = 18 Then
                    optRettighet(1).Checked = True
                ElseIf IsDate(objPas.PasFDato) Then
                    If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then optRettighet(0).Checked = True Else optRettighet(1).Checked = True
                End If
                If DirekteOppgjor Then
                    Try
                        If RegnID = 0 Then lstDato.SelectedIndex = 0
                    Catch ex As Exception
                        'Ingen datoer tilgjengelig
                    End Try
                End If
                If RegnID = 0 Then Call FillNoBehForm(CType(m_RegnType, Norsk.OpusNRefType14))

                System.Windows.Forms.Application.DoEvents()
            ' Same steps again, with the data shown by VisData13.
            Case Norsk.OpusNInsuranceSystem.IS2013
                VisType09(CType(m_RegnType, Norsk.OpusNRefType09))
                If DirekteOppgjor Then
                    Call VisDatoer09(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then Call VisData13(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData13(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData13(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
                If m_RegnType = 7 Or m_RegnType = 18 Then
                    optRettighet(1).Checked = True
                ElseIf IsDate(objPas.PasFDato) Then
                    If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then optRettighet(0).Checked = True Else optRettighet(1).Checked = True
                End If
                If DirekteOppgjor Then
                    Try
                        If RegnID = 0 Then lstDato.SelectedIndex = 0
                    Catch ex As Exception
                        'Ingen datoer tilgjengelig
                    End Try
                End If
                If RegnID = 0 Then Call FillNoBehForm(CType(m_RegnType, Norsk.OpusNRefType14))

                System.Windows.Forms.Application.DoEvents()
            ' IS2014 switches to VisType14 and VisDatoer14, which takes an extra True argument,
            ' and shows the data with VisData14.
            Case Norsk.OpusNInsuranceSystem.IS2014
                VisType14(CType(m_RegnType, Norsk.OpusNRefType14))
                If DirekteOppgjor Then
                    Call VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then Call VisData14(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData14(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData14(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
                If m_RegnType = 7 Or m_RegnType = 18 Then
                    Me.optRettighet(1).Checked = True
                ElseIf IsDate(objPas.PasFDato) Then
                    If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then Me.optRettighet(0).Checked = True Else Me.optRettighet(1).Checked = True
                End If
                If DirekteOppgjor Then
                    Try
                        If RegnID = 0 Then Me.lstDato.SelectedIndex = 0
                    Catch ex As Exception
                        'Ingen datoer tilgjengelig
                    End Try
                End If
                If RegnID = 0 Then Call FillNoBehForm(CType(m_RegnType, Norsk.OpusNRefType14))

                System.Windows.Forms.Application.DoEvents()
            ' From IS2015 on, the cases only show the type, the dates and the data; the rights
            ' option, the default date and the treatment form are set after the Select.
            Case Norsk.OpusNInsuranceSystem.IS2015
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then Call VisData15(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData15(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData15(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2016
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then Call VisData16(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData16(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData16(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2017
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then Call VisData17(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData17(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData17(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2018
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then Call VisData18(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData18(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData18(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2019
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then Call VisData19(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData19(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData19(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            ' IS2020 to IS2023 load dates with VisDatoer14and20 instead of VisDatoer14.
            Case Norsk.OpusNInsuranceSystem.IS2020
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then Call VisData20(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData20(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData20(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2021
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then Call VisData21(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData21(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData21(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2022
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then Call VisData22(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData22(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData22(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2023
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then Call VisData23(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData23(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData23(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            ' IS2024 to IS2026 show the type with VisType24.
            Case Norsk.OpusNInsuranceSystem.IS2024
                VisType24(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then Call VisData24(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData24(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData24(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2025
                VisType24(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then Call VisData25(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData25(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData25(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2026
                VisType24(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then Call VisData26(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData26(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData26(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
        End Select

        ' This follow-up applies to IS2015 and IS2016 and repeats the rights, date and form steps
        ' that the earlier cases run inside the Select.
        If Me.InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2015 Or Me.InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2016 Then
            If m_RegnType = 7 Or m_RegnType = 18 Then
                Me.optRettighet(1).Checked = True
            ElseIf IsDate(objPas.PasFDato) Then
                If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then Me.optRettighet(0).Checked = True Else Me.optRettighet(1).Checked = True
            End If
            If DirekteOppgjor Then
                Try
                    If RegnID = 0 Then Me.lstDato.SelectedIndex = 0
                Catch ex As Exception
                    'Ingen datoer tilgjengelig
                End Try
            End If
            If RegnID = 0 Then Call FillNoBehForm(CType(m_RegnType, Norsk.OpusNRefType14))

            System.Windows.Forms.Application.DoEvents()
        ElseIf Me.InsuranceSystem >= 201701 Then
            If m_RegnType = 7 Or m_RegnType = 18 Then
                Me.optRettighet(1).Checked = True
            ElseIf IsDate(objPas.PasFDato) Then
                If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then Me.optRettighet(0).Checked = True Else Me.optRettighet(1).Checked = True
            End If
            If DirekteOppgjor Then
                Try
                    If RegnID = 0 Then Me.lstDato.SelectedIndex = 0
                Catch ex As Exception
                    'Ingen datoer tilgjengelig
                End Try
            End If
            If RegnID = 0 Then Call FillNoBehForm(CType(m_RegnType, Norsk.OpusNRefType14))

            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as btnGetDentistHpr_Click, but the search window opens for ActorType.Orthodontist.
    ''' </summary>
    Private Sub btGetSpecialistHpr_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btGetSpecialistHpr.Click
        Dim tmp As Integer = MainOpus.GLBLong

        Call OpenSearchWindow(sender, OPUS.Data.Main.ActorType.Orthodontist, False, False, Nothing)
        If tmp <> MainOpus.GLBLong Then Call GetHpr(MainOpus.GLBLong)
        MainOpus.GLBLong = tmp

    End Sub

    ''' <summary>
    ''' Same flow as btnGetDentistHpr_Click, but the search window opens for
    ''' ActorType.DentalHygienistCustomer.
    ''' </summary>
    Private Sub btnGetDentalHygenistHpr_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnGetDentalHygenistHpr.Click
        Dim tmp As Integer = MainOpus.GLBLong

        Call OpenSearchWindow(sender, OPUS.Data.Main.ActorType.DentalHygienistCustomer, False, False, Nothing)
        If tmp <> MainOpus.GLBLong Then Call GetHpr(MainOpus.GLBLong)
        MainOpus.GLBLong = tmp
    End Sub

End Class
