' Writes the values entered on this form back to the TKassen record linked to a Journal entry,
' then rewrites the Tekst of the matching journal rows with a summary holding the record ID and
' m_Dekning. The fields written to rs1 depend on InsuranceSystem, on the RegnType passed in and on
' the form-level DirekteOppgjor flag. DirekteOppgjor also chooses which journal codes and texts
' are used. One ADO connection is opened for each call and carries a single transaction, so the
' record update and the journal updates commit together or are rolled back together by the error
' handler. The function returns the TKassen ID, or 0 when it returns early or fails, and asks the
' global forms to refresh after a successful commit.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' RegnID is a Journal row ID, not a TKassen ID; the TKassen ID is reached through
    ''' Journal.TVRID and returned. RegnType chooses the type-specific fields and is also the index
    ''' into the chkFrikort and chkFrikort08 control arrays, so it must be a valid index there for
    ''' the types that reach those lines.
    ''' </summary>
    Private Function OppdaterTrygdRegning(ByVal RegnType As Integer, ByVal RegnID As Integer) As Integer

        Dim Svar As String
        ' Delsum is never assigned in this function, so where it is appended to the journal texts
        ' it adds nothing.
        Dim Delsum As String = ""
        ' TVRID holds the TKassen ID once the record is saved, and it ties the journal rows to
        ' this record in the WHERE clauses below.
        Dim TVRID As Integer
        ' Execute fills RecordsAffected with a row count, but nothing reads it afterwards, so an
        ' UPDATE that matches no journal row goes on without notice.
        Dim RecordsAffected As Integer

        Dim VerifySql As String

        Dim Kode As String

        On Error GoTo ErrHandler

        ' With RegnType 0 the function returns 0 at once, before the wait cursor is set or any
        ' connection is opened.
        If RegnType = 0 Then
            Exit Function
        End If

        'Hourglass on
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Oppdatere verdiene
        Dim Db As New ADODB.Connection
        ' A separate connection is built from AdoCon's connection string, so the transaction below
        ' covers only this function's work and the error handler can roll it back on its own.
        Db.ConnectionString = AdoCon.ConnectionString
        Db.Open()
        ' Everything from here to CommitTrans runs in this one transaction: the recordset update
        ' and each journal UPDATE.
        Db.BeginTrans()

        Dim rs1 As New ADODB.Recordset
        ' The join finds the TKassen row that Journal entry RegnID refers to. A keyset cursor with
        ' optimistic locking is used because fields are assigned directly on rs1 and written back
        ' with Update further down.
        rs1.Open("SELECT TKassen.* FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID, Db, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        ' If no journal entry matches, every write is skipped, but the empty transaction is still
        ' committed, the forms are still refreshed, and the function returns 0.
        If Not rs1.EOF Then

            ' The NyPasient fields are written for every insurance system and every type.
            If chkNyPasient.CheckState = System.Windows.Forms.CheckState.Checked Then
                rs1("NyPasient").Value = True
                rs1("PasForrigeKommune").Value = TilNull(txtTidlKommune.Text)
                rs1("PasForrigeTannlege").Value = TilNull(txtForrigeTannlege.Text)
            Else
                rs1("NyPasient").Value = False
                ' When the box is unchecked, both text fields are cleared with empty strings
                ' rather than DBNull, unlike most of the other fields this function clears.
                rs1("PasForrigeKommune").Value = ""
                rs1("PasForrigeTannlege").Value = ""
            End If

            ' Each case writes the fields that apply to one InsuranceSystem value, and 0 is
            ' handled the same way as IS2007. A value that matches no case writes none of these
            ' fields, only the NyPasient and DelOppgjor ones.
            Select Case InsuranceSystem
                Case Norsk.OpusNInsuranceSystem.IS2007, 0
                    ' In this system PasDiagnose, PasICD10 and the PasFrikort fields are written
                    ' only for types 1, 9, 10, 11 and 12; other types keep their stored values.
                    If (RegnType = 1) Or (RegnType = 11) Or (RegnType = 12) Or (RegnType = 9) Or (RegnType = 10) Then
                        rs1("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                        rs1("PasICD10").Value = TilNull(txtICD10.Text)
                        ' chkFrikort is indexed by RegnType, so each of these types has its own
                        ' check box. Checked copies the date and office, and unchecked stores
                        ' DBNull in both.
                        If chkFrikort(RegnType).CheckState = System.Windows.Forms.CheckState.Checked Then
                            rs1("PasFrikortDato").Value = cboEgenandelDato.Value
                            rs1("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                        Else
                            rs1("PasFrikortDato").Value = System.DBNull.Value
                            rs1("PasFrikortTrygdekontor").Value = System.DBNull.Value
                        End If
                    End If
                    ' TilsagnDato is written for every type when the box is checked, but
                    ' TilsagnBelop only for type 7. For any other type the amount keeps its stored
                    ' value while the box is checked and becomes DBNull when it is unchecked.
                    If chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Checked Then
                        rs1("TilsagnDato").Value = cboDatoVedtakTilsagn.Value
                        If RegnType = 7 Then
                            rs1("TilsagnBelop").Value = TilNull(txtAnbefaltBeløpTilsagn.Text)
                        End If
                    Else
                        rs1("TilsagnDato").Value = System.DBNull.Value
                        rs1("TilsagnBelop").Value = System.DBNull.Value
                    End If
                    ' TilleggsSoknad follows the same pattern as Tilsagn above, with the amount
                    ' again limited to type 7.
                    If chkTilleggssøknad.CheckState = System.Windows.Forms.CheckState.Checked Then
                        rs1("TilleggsSoknadDato").Value = cboDatoVedtakTilleggssøknad.Value
                        If RegnType = 7 Then
                            rs1("TilleggsSoknadBelop").Value = TilNull(txtAnbefaltBeløpTilleggssøknad.Text)
                        End If
                    Else
                        rs1("TilleggsSoknadDato").Value = System.DBNull.Value
                        rs1("TilleggsSoknadBelop").Value = System.DBNull.Value
                    End If
                    ' The two boxes give a level: the first alone gives 1 and both give 2. When
                    ' the first is unchecked the result is 0, whatever the state of the second.
                    If chkTimeMedEnSekretær.CheckState = System.Windows.Forms.CheckState.Checked Then
                        rs1("TimeHonTillegg").Value = 1
                        If chkTimeMedEkstraSekretær.CheckState = System.Windows.Forms.CheckState.Checked Then
                            rs1("TimeHonTillegg").Value = 2
                        End If
                    Else
                        rs1("TimeHonTillegg").Value = 0
                    End If

                ' From IS2008 on, PasDiagnose, PasICD10, HPR and Rettighet are written for every
                ' type, and the PasFrikort fields only for the types listed in the inner Select.
                Case Norsk.OpusNInsuranceSystem.IS2008
                    rs1("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                    rs1("PasICD10").Value = TilNull(txtICD10.Text)
                    Select Case RegnType
                        Case 11, 12, 18
                            ' IS2008 uses the chkFrikort08 array, still indexed by RegnType, and
                            ' covers types 11, 12 and 18; the later systems add type 9.
                            If chkFrikort08(RegnType).CheckState = System.Windows.Forms.CheckState.Checked Then
                                rs1("PasFrikortDato").Value = cboEgenandelDato.Value
                                rs1("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                            Else
                                rs1("PasFrikortDato").Value = System.DBNull.Value
                                rs1("PasFrikortTrygdekontor").Value = System.DBNull.Value
                            End If
                        Case Else
                    End Select
                    rs1("HPR").Value = BStr(txtHPR.Text)
                    ' Rettighet and DirekteGiro store -1 or 0, the numbers VB uses for True and
                    ' False, depending on whether option button 0 of the group is selected.
                    If optRettighet(0).Checked Then
                        rs1("Rettighet").Value = -1
                    Else
                        rs1("Rettighet").Value = 0
                    End If
                    ' DirekteGiro is written only outside DirekteOppgjor mode; in that mode its
                    ' stored value is left as it is.
                    If Not DirekteOppgjor Then
                        If optDirekteGiro(0).Checked Then
                            rs1("DirekteGiro").Value = -1
                        Else
                            rs1("DirekteGiro").Value = 0
                        End If
                    End If

                ' IS2009 through IS2012 repeat the IS2008 logic with type 9 added to the
                ' PasFrikort types. Each block is a separate copy, so a change made to one does
                ' not reach the others.
                Case Norsk.OpusNInsuranceSystem.IS2009
                    rs1("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                    rs1("PasICD10").Value = TilNull(txtICD10.Text)
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = System.Windows.Forms.CheckState.Checked Then
                                rs1("PasFrikortDato").Value = cboEgenandelDato.Value
                                rs1("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                            Else
                                rs1("PasFrikortDato").Value = System.DBNull.Value
                                rs1("PasFrikortTrygdekontor").Value = System.DBNull.Value
                            End If
                        Case Else
                    End Select
                    rs1("HPR").Value = BStr(txtHPR.Text)
                    If optRettighet(0).Checked Then
                        rs1("Rettighet").Value = -1
                    Else
                        rs1("Rettighet").Value = 0
                    End If
                    If Not DirekteOppgjor Then
                        If optDirekteGiro(0).Checked Then
                            rs1("DirekteGiro").Value = -1
                        Else
                            rs1("DirekteGiro").Value = 0
                        End If
                    End If

                Case Norsk.OpusNInsuranceSystem.IS2010
                    rs1("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                    rs1("PasICD10").Value = TilNull(txtICD10.Text)
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = System.Windows.Forms.CheckState.Checked Then
                                rs1("PasFrikortDato").Value = cboEgenandelDato.Value
                                rs1("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                            Else
                                rs1("PasFrikortDato").Value = System.DBNull.Value
                                rs1("PasFrikortTrygdekontor").Value = System.DBNull.Value
                            End If
                        Case Else
                    End Select
                    rs1("HPR").Value = BStr(txtHPR.Text)
                    If optRettighet(0).Checked Then
                        rs1("Rettighet").Value = -1
                    Else
                        rs1("Rettighet").Value = 0
                    End If
                    If Not DirekteOppgjor Then
                        If optDirekteGiro(0).Checked Then
                            rs1("DirekteGiro").Value = -1
                        Else
                            rs1("DirekteGiro").Value = 0
                        End If
                    End If

                Case Norsk.OpusNInsuranceSystem.IS2011
                    rs1("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                    rs1("PasICD10").Value = TilNull(txtICD10.Text)
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = System.Windows.Forms.CheckState.Checked Then
                                rs1("PasFrikortDato").Value = cboEgenandelDato.Value
                                rs1("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                            Else
                                rs1("PasFrikortDato").Value = System.DBNull.Value
                                rs1("PasFrikortTrygdekontor").Value = System.DBNull.Value
                            End If
                        Case Else
                    End Select
                    rs1("HPR").Value = BStr(txtHPR.Text)
                    If optRettighet(0).Checked Then
                        rs1("Rettighet").Value = -1
                    Else
                        rs1("Rettighet").Value = 0
                    End If
                    If Not DirekteOppgjor Then
                        If optDirekteGiro(0).Checked Then
                            rs1("DirekteGiro").Value = -1
                        Else
                            rs1("DirekteGiro").Value = 0
                        End If
                    End If

                Case Norsk.OpusNInsuranceSystem.IS2012
                    rs1("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                    rs1("PasICD10").Value = TilNull(txtICD10.Text)
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = System.Windows.Forms.CheckState.Checked Then
                                rs1("PasFrikortDato").Value = cboEgenandelDato.Value
                                rs1("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                            Else
                                rs1("PasFrikortDato").Value = System.DBNull.Value
                                rs1("PasFrikortTrygdekontor").Value = System.DBNull.Value
                            End If
                        Case Else
                    End Select
                    rs1("HPR").Value = BStr(txtHPR.Text)
                    If optRettighet(0).Checked Then
                        rs1("Rettighet").Value = -1
                    Else
                        rs1("Rettighet").Value = 0
                    End If
                    If Not DirekteOppgjor Then
                        If optDirekteGiro(0).Checked Then
                            rs1("DirekteGiro").Value = -1
                        Else
                            rs1("DirekteGiro").Value = 0
                        End If
                    End If

                ' IS2013 is the IS2009 logic plus the type 4 fields at the end of the block.
                Case Norsk.OpusNInsuranceSystem.IS2013
                    rs1("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                    rs1("PasICD10").Value = TilNull(txtICD10.Text)
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = System.Windows.Forms.CheckState.Checked Then
                                rs1("PasFrikortDato").Value = cboEgenandelDato.Value
                                rs1("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                            Else
                                rs1("PasFrikortDato").Value = System.DBNull.Value
                                rs1("PasFrikortTrygdekontor").Value = System.DBNull.Value
                            End If
                        Case Else
                    End Select
                    rs1("HPR").Value = BStr(txtHPR.Text)
                    If optRettighet(0).Checked Then
                        rs1("Rettighet").Value = -1
                    Else
                        rs1("Rettighet").Value = 0
                    End If
                    If Not DirekteOppgjor Then
                        If optDirekteGiro(0).Checked Then
                            rs1("DirekteGiro").Value = -1
                        Else
                            rs1("DirekteGiro").Value = 0
                        End If
                    End If
                    ' For type 4, TilsagnDato is overwritten only when the picker holds a valid
                    ' date, so an empty picker keeps the stored date; Tenner is written from the
                    ' text box either way.
                    If RegnType = 4 Then
                        If IsDate(cboYrkeVedtakDato.Value) Then rs1("TilsagnDato").Value = cboYrkeVedtakDato.Value
                        rs1("Tenner").Value = BStr(txtYrkeTenner.Text)
                    End If

                Case Norsk.OpusNInsuranceSystem.IS2014
                    rs1("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                    rs1("PasICD10").Value = TilNull(txtICD10.Text)
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = System.Windows.Forms.CheckState.Checked Then
                                rs1("PasFrikortDato").Value = cboEgenandelDato.Value
                                rs1("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                            Else
                                rs1("PasFrikortDato").Value = System.DBNull.Value
                                rs1("PasFrikortTrygdekontor").Value = System.DBNull.Value
                            End If
                        Case Else
                    End Select
                    rs1("HPR").Value = BStr(txtHPR.Text)
                    If optRettighet(0).Checked Then
                        rs1("Rettighet").Value = -1
                    Else
                        rs1("Rettighet").Value = 0
                    End If
                    If Not DirekteOppgjor Then
                        If optDirekteGiro(0).Checked Then
                            rs1("DirekteGiro").Value = -1
                        Else
                            rs1("DirekteGiro").Value = 0
                        End If
                    End If
                    If RegnType = 4 Then
                        If IsDate(cboYrkeVedtakDato.Value) Then rs1("TilsagnDato").Value = cboYrkeVedtakDato.Value
                        rs1("Tenner").Value = BStr(txtYrkeTenner.Text)
                    End If

                ' IS2015 and IS2016 share one block that matches IS2013 and IS2014.
                Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016
                    rs1("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                    rs1("PasICD10").Value = TilNull(txtICD10.Text)
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = System.Windows.Forms.CheckState.Checked Then
                                rs1("PasFrikortDato").Value = cboEgenandelDato.Value
                                rs1("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                            Else
                                rs1("PasFrikortDato").Value = System.DBNull.Value
                                rs1("PasFrikortTrygdekontor").Value = System.DBNull.Value
                            End If
                        Case Else
                    End Select
                    rs1("HPR").Value = BStr(txtHPR.Text)
                    If optRettighet(0).Checked Then
                        rs1("Rettighet").Value = -1
                    Else
                        rs1("Rettighet").Value = 0
                    End If
                    If Not DirekteOppgjor Then
                        If optDirekteGiro(0).Checked Then
                            rs1("DirekteGiro").Value = -1
                        Else
                            rs1("DirekteGiro").Value = 0
                        End If
                    End If
                    If RegnType = 4 Then
                        If IsDate(cboYrkeVedtakDato.Value) Then rs1("TilsagnDato").Value = cboYrkeVedtakDato.Value
                        rs1("Tenner").Value = BStr(txtYrkeTenner.Text)
                    End If

                ' Any InsuranceSystem value of 201701 or more that no earlier case matched lands
                ' here, so a higher value needs no new case. This block adds Merknad and
                ' Sykdomslistepunkt to the IS2015 fields.
                Case Is >= 201701
                    rs1("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                    rs1("PasICD10").Value = TilNull(txtICD10.Text)
                    rs1("Merknad").Value = BStr(txtMerknad.Text)
                    ' Sykdomslistepunkt keeps the text box value in two cases: in DirekteOppgjor
                    ' mode when the cboBehForm item maps to code "1" through GetBehFormKodeFraID,
                    ' and otherwise for type 3. In every other case it is set to an empty string,
                    ' which erases a stored value.
                    If DirekteOppgjor Then
                        If Norsk.GetBehFormKodeFraID(VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex)) = "1" Then
                            rs1("Sykdomslistepunkt").Value = BStr(txtSykdomslistepunkt.Text)
                        Else
                            rs1("Sykdomslistepunkt").Value = ""
                        End If
                    Else
                        If RegnType = 3 Then
                            rs1("Sykdomslistepunkt").Value = BStr(txtSykdomslistepunkt.Text)
                        Else
                            rs1("Sykdomslistepunkt").Value = ""
                        End If
                    End If
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = System.Windows.Forms.CheckState.Checked Then
                                rs1("PasFrikortDato").Value = cboEgenandelDato.Value
                                rs1("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                            Else
                                rs1("PasFrikortDato").Value = System.DBNull.Value
                                rs1("PasFrikortTrygdekontor").Value = System.DBNull.Value
                            End If
                        Case Else
                    End Select
                    rs1("HPR").Value = BStr(txtHPR.Text)
                    If optRettighet(0).Checked Then
                        rs1("Rettighet").Value = -1
                    Else
                        rs1("Rettighet").Value = 0
                    End If
                    If Not DirekteOppgjor Then
                        If optDirekteGiro(0).Checked Then
                            rs1("DirekteGiro").Value = -1
                        Else
                            rs1("DirekteGiro").Value = 0
                        End If
                    End If
                    If RegnType = 4 Then
                        If IsDate(cboYrkeVedtakDato.Value) Then rs1("TilsagnDato").Value = cboYrkeVedtakDato.Value
                        rs1("Tenner").Value = BStr(txtYrkeTenner.Text)
                    End If
            End Select

            ' The DelOppgjor fields are handled after the per-system block, so they are written
            ' for every system. Checked copies the number, the previously billed amount and the
            ' previous date, and unchecked stores DBNull in all three.
            If chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Checked Then
                rs1("DelOppgjorNr").Value = TilNull(txtDeloppgjørNummer.Text)
                rs1("DelOppgjorTidlFakturert").Value = TilNull(txtBeløpTidligereFakturert.Text)
                rs1("DelOppgjorTidlDato").Value = cboDatoForrigeDeloppgjør.Value
                ' Sluttregning is written only when InsuranceSystem is 200801 or more; for lower
                ' values neither branch touches it.
                Select Case InsuranceSystem
                    Case Is >= 200801
                        rs1("Sluttregning").Value = chkSluttOppgjor.Checked
                End Select
            Else
                rs1("DelOppgjorNr").Value = System.DBNull.Value
                rs1("DelOppgjorTidlFakturert").Value = System.DBNull.Value
                rs1("DelOppgjorTidlDato").Value = System.DBNull.Value
                Select Case InsuranceSystem
                    Case Is >= 200801
                        ' Unchecking resets Sluttregning to 0, so a stored final flag does not
                        ' stay behind once the DelOppgjor data is cleared.
                        rs1("Sluttregning").Value = 0
                End Select
            End If

            ' Update writes the edited fields inside the open transaction, and rs1 stays
            ' positioned on the row so its ID can be read next.
            rs1.Update()
            ' The return value and TVRID are both this TKassen ID. They are read after Update and
            ' before Close, because a closed recordset can no longer be read.
            OppdaterTrygdRegning = rs1("ID").Value
            TVRID = rs1("ID").Value

            rs1.Close()

            ' In DirekteOppgjor mode two sets of journal rows with codes 32000 or 32001 are
            ' updated; otherwise rows with code 22400 get a short text.
            If DirekteOppgjor Then
                If chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Checked Then
                    ' Checked uses code 32001 and unchecked uses 32000. For example, number 2, ID
                    ' 42 and m_Dekning 1500 give "Direkte deloppgjør 2, ID 42, kr 1500".
                    Kode = "32001"
                    Svar = "Direkte deloppgjør " & txtDeloppgjørNummer.Text & ", ID " & TVRID & ", kr " & m_Dekning
                Else
                    Kode = "32000"
                    Svar = "Direkte oppgjør, ID " & TVRID & ", kr " & m_Dekning
                End If

                ' Svar passes through SQLFix before it is placed between single quotes. The row is
                ' matched by code, by this TVRID and by GLBPID.
                VerifySql = "UPDATE Journal SET Tekst = '" & SQLFix(Svar) & "' WHERE Journal.Kode = " & Kode & " AND Journal.TVRID = " & TVRID & " AND Journal.PID = " & GLBPID
                Db.Execute(VerifySql, RecordsAffected)

                ' A second, longer text is built with the type description and the objPas code and
                ' name fields, for the journal rows filed under the PID returned by
                ' Svensk.FinnTVRPID(-32000).
                If chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Checked Then
                    Kode = "32001"
                    ' The description helper depends on the system: IS2009 to IS2012 share
                    ' NoRefTypeLangTekst09, and any value of 201501 or more uses
                    ' NoRefTypeLangTekst15. If no case matches, Svar keeps the short text built
                    ' above.
                    Select Case InsuranceSystem
                        Case Norsk.OpusNInsuranceSystem.IS2007, 0
                            ' With number 2, ID 42 and m_Dekning 1500 this reads "Deloppgjør 2 -
                            ' <description>, ID 42 - fra <Code1> <PasENavn>, <PasFNavn>, kr 1500".
                            Svar = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & Norsk.NoRefTypeLangTekst(RegnType) & Delsum & ", ID " & TVRID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                        Case Norsk.OpusNInsuranceSystem.IS2008
                            Svar = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & Norsk.NoRefTypeLangTekst08(RegnType) & Delsum & ", ID " & TVRID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                        Case Norsk.OpusNInsuranceSystem.IS2009
                            Svar = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & Norsk.NoRefTypeLangTekst09(RegnType) & Delsum & ", ID " & TVRID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                        Case Norsk.OpusNInsuranceSystem.IS2010
                            Svar = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & Norsk.NoRefTypeLangTekst09(RegnType) & Delsum & ", ID " & TVRID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                        Case Norsk.OpusNInsuranceSystem.IS2011
                            Svar = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & Norsk.NoRefTypeLangTekst09(RegnType) & Delsum & ", ID " & TVRID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                        Case Norsk.OpusNInsuranceSystem.IS2012
                            Svar = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & Norsk.NoRefTypeLangTekst09(RegnType) & Delsum & ", ID " & TVRID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                        Case Norsk.OpusNInsuranceSystem.IS2013
                            Svar = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & Norsk.NoRefTypeLangTekst13(RegnType) & Delsum & ", ID " & TVRID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                        Case Norsk.OpusNInsuranceSystem.IS2014
                            Svar = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & Norsk.NoRefTypeLangTekst14(RegnType) & Delsum & ", ID " & TVRID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                        Case Is >= 201501
                            Svar = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & Norsk.NoRefTypeLangTekst15(RegnType) & Delsum & ", ID " & TVRID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                    End Select
                Else
                    ' The texts here are the same as in the DelOppgjor branch but begin with
                    ' "Oppgjør - " and have no number.
                    Kode = "32000"
                    Select Case InsuranceSystem
                        Case Norsk.OpusNInsuranceSystem.IS2007, 0
                            Svar = "Oppgjør - " & Norsk.NoRefTypeLangTekst(RegnType) & Delsum & ", ID " & TVRID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                        Case Norsk.OpusNInsuranceSystem.IS2008
                            Svar = "Oppgjør - " & Norsk.NoRefTypeLangTekst08(RegnType) & Delsum & ", ID " & TVRID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                        Case Norsk.OpusNInsuranceSystem.IS2009
                            Svar = "Oppgjør - " & Norsk.NoRefTypeLangTekst09(RegnType) & Delsum & ", ID " & TVRID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                        Case Norsk.OpusNInsuranceSystem.IS2010
                            Svar = "Oppgjør - " & Norsk.NoRefTypeLangTekst09(RegnType) & Delsum & ", ID " & TVRID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                        Case Norsk.OpusNInsuranceSystem.IS2011
                            Svar = "Oppgjør - " & Norsk.NoRefTypeLangTekst09(RegnType) & Delsum & ", ID " & TVRID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                        Case Norsk.OpusNInsuranceSystem.IS2012
                            Svar = "Oppgjør - " & Norsk.NoRefTypeLangTekst09(RegnType) & Delsum & ", ID " & TVRID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                        Case Norsk.OpusNInsuranceSystem.IS2013
                            Svar = "Oppgjør - " & Norsk.NoRefTypeLangTekst13(RegnType) & Delsum & ", ID " & TVRID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                        Case Norsk.OpusNInsuranceSystem.IS2014
                            Svar = "Oppgjør - " & Norsk.NoRefTypeLangTekst14(RegnType) & Delsum & ", ID " & TVRID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                        Case Is >= 201501
                            Svar = "Oppgjør - " & Norsk.NoRefTypeLangTekst15(RegnType) & Delsum & ", ID " & TVRID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                    End Select
                End If

                ' This UPDATE matches the PID from FinnTVRPID(-32000) rather than GLBPID, so it
                ' reaches different journal rows than the first one.
                VerifySql = "UPDATE Journal SET Tekst = '" & SQLFix(Svar) & "' WHERE Journal.Kode = " & Kode & " AND Journal.TVRID = " & TVRID & " AND Journal.PID = " & Svensk.FinnTVRPID(-32000)
                ' This second UPDATE is skipped when objPas.ContactType is -32000, while the first
                ' one above runs either way.
                If objPas.ContactType <> -32000 Then
                    Db.Execute(VerifySql, RecordsAffected)
                End If

            Else
                ' Outside DirekteOppgjor mode, code 22400 rows get a text such as "Delregning 2,
                ' ID 42, kr 1500" or "Regning, ID 42, kr 1500".
                Kode = CStr(22400)
                If chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Checked Then
                    Svar = "Delregning " & txtDeloppgjørNummer.Text & ", ID " & TVRID & ", kr " & m_Dekning
                Else
                    Svar = "Regning, ID " & TVRID & ", kr " & m_Dekning
                End If

                VerifySql = "UPDATE Journal SET Tekst = '" & SQLFix(Svar) & "' WHERE Journal.Kode = " & Kode & " AND Journal.TVRID = " & TVRID & " AND Journal.PID = " & GLBPID
                ' As with the second direct UPDATE, this one is skipped when objPas.ContactType is
                ' -32000.
                If objPas.ContactType <> -32000 Then
                    Db.Execute(VerifySql, RecordsAffected)
                End If
            End If


        End If
        ' DoEvents handles pending window messages before the commit, while the transaction is
        ' still open.
        System.Windows.Forms.Application.DoEvents()

        ' The commit makes the TKassen update and every journal UPDATE permanent together.
        Db.CommitTrans()
        Db.Close()
        Db = Nothing

        System.Windows.Forms.Application.DoEvents()

        'Hourglass off
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' DoRefreshDentalForms is called only on this success path, never from the error handler.
        OPUS.[Global].OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)

        Exit Function

' Any error from the connection, the recordset or a journal UPDATE jumps here.
ErrHandler:

        VisErr("frmNOTrygdRegning.OppdaterTrygdRegning")

        ' Resume Next stops a failing cleanup step, such as a rollback when the error came before
        ' BeginTrans, from entering the handler again.
        On Error Resume Next

        ' The rollback undoes the rs1 update and each journal UPDATE already run, since all of
        ' them ran on Db inside the one transaction.
        Db.RollbackTrans()
        Db.Close()
        Db = Nothing

        ' 0 tells the caller that nothing was saved, the same value returned for RegnType 0 or a
        ' missing journal entry.
        OppdaterTrygdRegning = 0
        ' The cursor is reset here because the error skipped the reset on the normal path.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Function

End Class
