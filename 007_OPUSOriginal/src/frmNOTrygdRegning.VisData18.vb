' Fills the settlement grid for one refund claim type, either from open journal lines when no
' stored settlement is selected (RegnID = 0) or from a stored TKassen header and the journal lines
' linked to it through TVRID. The first branch builds the line query from filter fragments taken
' from form state: coverage list, frikort checkboxes, direct settlement, the line-type setting and
' an optional treatment day. The second branch restores the header fields into the form's
' controls. Both branches end with one query in strSQL that a shared loop turns into arrGrid rows,
' while adding up the form-level totals for included rows. The grid columns are set up before the
' table is bound and resized after the rebind.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase
#Region "Form variables"

#End Region



    ''' <summary>
    ''' RegnType is used twice: as the integer RT for every branch, and as text in the Fordeling
    ''' LIKE filter. _Dato limits new settlements to one treatment day and switches the sort to
    ''' BehDato. KeepIDC10 keeps the diagnosis fields only in the Case Else branch for new
    ''' settlements. Any runtime error jumps to VisDataErr.
    ''' </summary>
    Private Sub VisData18(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)
        'Viser data for regning type 1-11 (prod 50-100)
        'RegnID = oppgjørsID
        Dim tDelOppgNr As Long
        ' strSQL is reused as scratch for stored partial numbers, formatted dates, rate codes and
        ' the ID list. The journal query must therefore be opened before the row loop overwrites
        ' it.
        Dim strSQL As String
        ' Each filter fragment is either empty or starts with " AND ", so all of them can be
        ' appended to the WHERE clause as they are.
        Dim strFordeling As String = ""
        Dim strDekning As String = ""
        Dim strDato As String = ""
        Dim strUkurant As String = ""
        Dim cnn As ADODB.Connection
        Dim rsJournal As ADODB.Recordset
        Dim rsTKassen As ADODB.Recordset
        ' RadNr counts the rows for lblLinjer and grows in step with Nr.
        Dim RadNr As Long
        Dim dblHon As Double
        Dim dblRef As Double
        Dim dblEgen As Double
        Dim Forhanddata As Boolean
        ' Nr first serves as the index for the cboBehForm scan. It is then reset to 0 and used as
        ' the grid row index.
        Dim Nr As Long
        Dim arrTannNr As String = ""
        Dim Takstkode As String = ""
        ' Nr2 is the line multiplier for types 11, 12 and 18. It is CodeX when the rate uses a
        ' count above 1, and 1 otherwise.
        Dim Nr2 As Integer
        On Error GoTo VisDataErr
        ' cIDs receives the TSID of every included line through UpdateCollection. Only type 4
        ' reads it, to look up grant dates.
        Dim cIDs As Collection
        Dim RT As Integer = CInt(RegnType)
        ' A value that is not a date is treated as no day filter. For example, "abc" gives no
        ' BehDato condition and ordering by Dato.
        If Not IsDate(_Dato) Then _Dato = ""
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        cIDs = New Collection

        ' OK stays disabled until the loop finds at least one line that is not excluded.
        cmdOK.Enabled = False
        Me.chkVedtakTilsagn.Checked = False
        Me.cboDatoVedtakTilsagn.Text = ""
        Me.txtAnbefaltBeløpTilsagn.Text = ""
        chkTilleggssøknad.Checked = False
        cboDatoVedtakTilleggssøknad.Text = ""
        txtAnbefaltBeløpTilleggssøknad.Text = ""
        txtBeløpTidligereFakturert.Text = ""

        Me.chkTimeMedEnSekretær.Checked = False
        Me.chkTimeMedEkstraSekretær.Checked = False

        ' The partial-settlement checkbox is always checked and its fields are cleared before
        ' either branch fills them again.
        Me.chkDeloppgjør.Checked = True
        Me.txtDeloppgjørNummer.Text = ""
        Me.cboDatoForrigeDeloppgjør.Text = ""
        Me.txtBeløpTidligereFakturert.Text = ""
        Me.txtSum2.Text = ""
        Me.txtSum3.Text = ""
        Me.txtSum4.Text = ""
        lblLinjer.Text = ""

        ' Lets the wait cursor and the cleared controls repaint before the database work starts.
        Application.DoEvents()


        ' This connection is private to the method and is closed on the early type-0 exits, at the
        ' normal end, and in the error handler.
        cnn = New ADODB.Connection
        cnn.ConnectionString = AdoCon.ConnectionString
        cnn.Open()


        If RegnID = 0 Then '(RegnID ikke skal benyttes blir det ikke unikt)
            '------------------------
            'Finn siste delOppgjørsnummer for forrige regning for kontroll
            '------------------------
            Select Case RT
                ' Type 0 shows nothing: the connection is closed, the cursor restored and the grid
                ' left as it was.
                Case 0 'Forløpig oppgjør
                    cnn.Close()
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Exit Sub

                Case 7, 16, 18 'Spesialtilsagn/stønad
                    arrGrid.ReDim(0, 0, 0, 12)
                    Dim RsIC10 As New ADODB.Recordset
                    ' Only the first row is used. Because of the descending date order, that is
                    ' the patient's newest entry with this code and a non-null ICD10.
                    strSQL = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
                    RsIC10.Open(strSQL, cnn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not RsIC10.EOF Then
                        txtICD10.Text = BStr(RsIC10.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(RsIC10.Fields("Tekst").Value)
                    End If
                    ' Type 7 filters lines by the Refusjon value taken from the selected item's
                    ' ItemData, with 0 when nothing is selected. The next partial number is the
                    ' last one plus one: the settlement number when settling directly, the claim
                    ' number otherwise. For example, a last number of 3 shows 4.
                    If RT = 7 Then
                        'þ-reg.
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            strFordeling = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            strFordeling = " AND Refusjon = 0"
                        End If

                        If DirekteOppgjor = True Then
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2018
                                        ' For insurance systems other than IS2018, tDelOppgNr
                                        ' keeps its initial 0, so the field shows 1.
                                        tDelOppgNr = Norsk.SisteTDelOppgjorNummer18(GLBPID, lRid, 0, RT, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select

                                txtDeloppgjørNummer.Text = (tDelOppgNr + 1)
                            End If
                        Else
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2018
                                        tDelOppgNr = Norsk.SisteTDelRegningNummer18(GLBPID, lRid, 0, RT, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select

                                txtDeloppgjørNummer.Text = (tDelOppgNr + 1)
                            End If
                        End If
                    End If

                    ' Type 18 keeps only lines with ForhojdErs <> 0 when the selected item's data
                    ' is 100, and only ForhojdErs = 0 for any other item. With no selection there
                    ' is no filter.
                    If RT = 18 Then
                        'F-reg.
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                                strFordeling = " AND ForhojdErs <> 0"
                            Else
                                strFordeling = " AND ForhojdErs = 0"
                            End If
                        End If

                        If DirekteOppgjor = True Then
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2018
                                        tDelOppgNr = Norsk.SisteTDelOppgjorNummer18(GLBPID, lRid, 0, RT, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select

                                txtDeloppgjørNummer.Text = (tDelOppgNr + 1)
                            End If
                        Else
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2018
                                        tDelOppgNr = Norsk.SisteTDelRegningNummer18(GLBPID, lRid, 0, RT, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select

                                txtDeloppgjørNummer.Text = (tDelOppgNr + 1)
                            End If
                        End If
                    End If

                    ' Type 16 has no coverage list, so the lookup always passes Ref0.
                    If RT = 16 Then
                        'tilsagn/stønad tannpleier
                        If DirekteOppgjor = True Then
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2018
                                    tDelOppgNr = Norsk.SisteTDelOppgjorNummer18(GLBPID, lRid, 0, RT, Norsk.OpusNRefusion.Ref0)
                            End Select

                            txtDeloppgjørNummer.Text = (tDelOppgNr + 1)
                        Else
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2018
                                    tDelOppgNr = Norsk.SisteTDelRegningNummer18(GLBPID, lRid, 0, RT, Norsk.OpusNRefusion.Ref0)
                            End Select

                            txtDeloppgjørNummer.Text = (tDelOppgNr + 1)
                        End If
                    End If

                ' Unlike types 7, 16 and 18, this branch calls the 2018 number lookups without
                ' checking InsuranceSystem.
                Case Else
                    arrGrid.ReDim(0, 0, 0, 12)
                    If Not KeepIDC10 Then
                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If
                    If DirekteOppgjor = True Then
                        tDelOppgNr = Norsk.SisteTDelOppgjorNummer18(GLBPID, lRid, 0, RT, Norsk.OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = (tDelOppgNr + 1)
                    Else
                        tDelOppgNr = Norsk.SisteTDelRegningNummer18(GLBPID, lRid, 0, RT, Norsk.OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = (tDelOppgNr + 1)
                    End If
            End Select

            ' Chooses which lines to show by Debitering. In direct settlement, types 11, 12 and 18
            ' with their frikort box checked take 'F' lines with FKHon; everything else takes 'D'.
            ' UseFrikort is set only in this direct branch.
            If DirekteOppgjor Then
                If RT = 11 OrElse RT = 12 OrElse RT = 18 Then
                    'Viser kun Fkort i forhold til oppgjørstype (din/min)
                    If chkFrikort08(RT).Checked Then
                        strDekning = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                        UseFrikort = True
                    Else
                        strDekning = " AND Debitering IN ('D')"
                        UseFrikort = False
                    End If
                Else
                    strDekning = " AND Debitering IN ('D')"
                    UseFrikort = False
                End If
            Else
                'Vis både frikort og ordinær ved kravinnsending
                If RT = 11 OrElse RT = 12 OrElse RT = 18 Then
                    If chkFrikort08(RT).Checked Then
                        strDekning = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                    Else
                        strDekning = " AND (Debitering IS NULL OR Debitering IN (''))"
                    End If
                Else
                    strDekning = " AND (Debitering IS NULL OR Debitering IN (''))"
                End If
            End If

            'sorteringen av grid'en blir endret
            If _Dato <> "" Then
                ' The whole day: from midnight up to, but not including, midnight of the next day.
                strDato = " AND (BehDato >= " & sqlDato(_Dato) & ") AND (BehDato < " & sqlDato(DateAdd(DateInterval.Day, 1, CDate(_Dato))) & ")"
            End If

            ' Any TaMedLinjer value other than the two named ones keeps the empty fragment, which
            ' is the same as Begge.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    strUkurant = ""

                Case Norsk.LinjeTyper.IkkeTilbakefort
                    strUkurant = " AND (OrgKode IS NULL) "

                Case Norsk.LinjeTyper.Tilbakefort
                    strUkurant = " AND (NOT (OrgKode IS NULL)) "

            End Select

            strSQL = "SELECT * FROM Journal WHERE "
            ' A practitioner filter is added only when lBID is positive.
            If lBID > 0 Then
                strSQL = strSQL & "BID = " & lBID & " AND "
            End If
            ' Without wildcards, the LIKE on RegnType matches the literal value; for example, 11
            ' matches only '11'. TVRID IS NULL keeps lines not yet tied to a settlement, and the
            ' last condition keeps only lines of the chosen insurance system.
            strSQL = strSQL & "RID = " & lRid & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) " & "AND Fordeling LIKE '" & RegnType & "'" & strDekning & strFordeling & strDato & strUkurant & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & CInt(InsuranceSystem)
            ' A single day is sorted by treatment date, and everything else by entry date.
            If _Dato <> "" Then
                strSQL = strSQL & " ORDER BY BehDato"
            Else
                strSQL = strSQL & " ORDER BY Dato"
            End If
        Else
            'hent data fra kasse....

            strSQL = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID

            rsTKassen = New ADODB.Recordset
            ' Forward-only and read-only, because the header row is read once.
            rsTKassen.Open(strSQL, cnn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            If Not rsTKassen.EOF Then
                ' lTVRID identifies the stored header and is later used to fetch its journal
                ' lines.
                lTVRID = DataKonv.IkkeNullTall(rsTKassen.Fields("ID").Value)
                Select Case RT
                    Case 0 'Forløpig oppgjør
                        rsTKassen.Close()
                        cnn.Close()
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        Exit Sub

                    ' These types restore the full header: diagnosis, new-patient flag, previous
                    ' dentist, frikort date and office, HPR, right, giro choice, partial data and
                    ' final flag.
                    Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24 'ortodonti primær/sekundærregning m.m.
                        arrGrid.ReDim(0, 0, 0, 12)

                        txtDiagnose.Text = DataKonv.IkkeNull(rsTKassen.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(rsTKassen.Fields("PasICD10").Value)

                        If rsTKassen.Fields("NyPasient").Value = True Then
                            Me.chkNyPasient.Checked = True
                        Else
                            Me.chkNyPasient.Checked = False
                        End If

                        txtForrigeTannlege.Text = DataKonv.IkkeNull(rsTKassen.Fields("PasForrigeTannlege").Value)

                        cboEgenandelDato.Text = DataKonv.IkkeNull(rsTKassen.Fields("PasFriKortDato").Value)
                        txtEgenandelTK.Text = DataKonv.IkkeNull(rsTKassen.Fields("PasFrikortTrygdekontor").Value)

                        txtHPR.Text = BStr(rsTKassen.Fields("HPR").Value)

                        ' The option indexes are reversed: Rettighet 0 selects option 1, and any
                        ' other value selects option 0.
                        If rsTKassen.Fields("Rettighet").Value = 0 Then
                            Me.optRettighet(1).Checked = True
                        Else
                            Me.optRettighet(0).Checked = True
                        End If

                        ' The giro choice is restored only for claim submission, with the same
                        ' reversed mapping.
                        If DirekteOppgjor = False Then
                            If rsTKassen.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                        'Deloppgjørsnr og dato
                        strSQL = DataKonv.IkkeNull(rsTKassen.Fields("DelOppgjorNr").Value)
                        ' The stored partial number is shown as it is and is not recomputed,
                        ' unlike new settlements.
                        txtDeloppgjørNummer.Text = strSQL
                        txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(rsTKassen.Fields("DelOppgjorTidlFakturert").Value)
                        ' If the stored date is not a date, the control keeps its current value.
                        If IsDate(rsTKassen.Fields("DelOppgjorTidlDato").Value) Then cboDatoForrigeDeloppgjør.Value = rsTKassen.Fields("DelOppgjorTidlDato").Value

                        ' The field value is assigned straight to Checked, so the stored flag must
                        ' convert to Boolean.
                        chkSluttOppgjor.Checked = rsTKassen.Fields("SluttRegning").Value

                    ' Type 7 restores partial data, diagnosis, HPR, right and giro, but not the
                    ' new-patient, previous-dentist, frikort or final fields.
                    Case 7 'þ-reg
                        arrGrid.ReDim(0, 0, 0, 12)

                        strSQL = DataKonv.IkkeNull(rsTKassen.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = strSQL
                        txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(rsTKassen.Fields("DelOppgjorTidlFakturert").Value)
                        If IsDate(rsTKassen.Fields("DelOppgjorTidlDato").Value) Then cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(rsTKassen.Fields("DelOppgjorTidlDato").Value)

                        txtDiagnose.Text = DataKonv.IkkeNull(rsTKassen.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(rsTKassen.Fields("PasICD10").Value)

                        txtHPR.Text = BStr(rsTKassen.Fields("HPR").Value)
                        If rsTKassen.Fields("Rettighet").Value = 0 Then
                            Me.optRettighet(1).Checked = True
                        Else
                            Me.optRettighet(0).Checked = True
                        End If

                        If DirekteOppgjor = False Then
                            If rsTKassen.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                    ' Other types do not restore the earlier invoiced amount, so that field stays
                    ' as cleared at the start.
                    Case Else
                        arrGrid.ReDim(0, 0, 0, 12)

                        strSQL = DataKonv.IkkeNull(rsTKassen.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = strSQL
                        If IsDate(rsTKassen.Fields("DelOppgjorTidlDato").Value) Then cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(rsTKassen.Fields("DelOppgjorTidlDato").Value)

                        txtDiagnose.Text = DataKonv.IkkeNull(rsTKassen.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(rsTKassen.Fields("PasICD10").Value)

                        txtHPR.Text = BStr(rsTKassen.Fields("HPR").Value)
                        If rsTKassen.Fields("Rettighet").Value = 0 Then
                            Me.optRettighet(1).Checked = True
                        Else
                            Me.optRettighet(0).Checked = True
                        End If

                        If DirekteOppgjor = False Then
                            If rsTKassen.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                End Select

                ' For any reloaded settlement, the coverage lists and assistant checkboxes are
                ' locked, whatever the type.
                Me.lstDekningsgrad08.Enabled = False
                Me.lstDekningsgrad08F.Enabled = False
                Me.chkTimeMedEnSekretær.Enabled = False
                Me.chkTimeMedEkstraSekretær.Enabled = False
                Me.txtMerknad.Text = BStr(rsTKassen.Fields("Merknad").Value)


                If RegnID > 0 Then
                    ' The treatment-form list is filled for the stored RegningType. The stored
                    ' form code is then converted to an ID and matched against each item's
                    ' ItemData.
                    FillNoBehForm(rsTKassen.Fields("RegningType").Value)

                    Dim lBehForm As Long = Norsk.GetBehFormIDFraKode(BStr(rsTKassen.Fields("BehForm").Value))

                    For Nr = 0 To cboBehForm.Items.Count - 1
                        If VB6.GetItemData(cboBehForm, Nr) = lBehForm Then
                            cboBehForm.SelectedIndex = Nr
                            ' The illness list point is shown only when the matched form's code is
                            ' "1". Otherwise it is cleared.
                            If Norsk.GetBehFormKodeFraID(lBehForm) = "1" Then
                                txtSykdomslistepunkt.Text = BStr(rsTKassen.Fields("Sykdomslistepunkt").Value)
                            Else
                                txtSykdomslistepunkt.Text = ""
                            End If
                            Exit For
                        End If
                    Next

                    ' Type 4 also shows the work-injury frame with the stored teeth and grant
                    ' date.
                    If RT = 4 Then
                        frameYrke.Visible = True
                        txtYrkeTenner.Text = BStr(rsTKassen.Fields("Tenner").Value)
                        If IsDate(rsTKassen.Fields("Tilsagndato").Value) Then cboYrkeVedtakDato.Value = rsTKassen.Fields("Tilsagndato").Value
                    End If
                End If

            Else
                ' With no header, lTVRID becomes 0 and the journal query that follows asks for
                ' TVRID = 0.
                lTVRID = 0
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            End If

            ' The header recordset is closed before the line query, which leaves out three
            ' specific codes, is built.
            rsTKassen.Close()
            rsTKassen = Nothing


            'hent legehonorarer..
            strSQL = "SELECT * FROM Journal WHERE InsuranceSystem=" & CInt(InsuranceSystem) & " AND Journal.TVRID = " & CStr(lTVRID) & " AND Kode NOT IN (32000,32001,22400)"
        End If

        'Ønsketregnvalg:
        Nr = 0


        'Må slette griden først. når vi kommer til denne rutinen.. slik at vi viser avregning for ønsket regning
        arrGrid.ReDim(0, 0, 0, 12)

        'Totalsummer blir utregnet i denne funksjonen den også..
        m_Tekniker = 0
        ' The totals are reset before the loop so that reloading never adds to the earlier
        ' figures. Only rows marked "+" add to them.
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0
        Application.DoEvents()
        rsJournal = New ADODB.Recordset
        ' This opens whichever query the branch above left in strSQL.
        rsJournal.Open(strSQL, cnn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rsJournal.EOF Then
            Do While Not rsJournal.EOF
                ' In the RT 500 layout, each row is sized with ReDim. It has no tooth, patient
                ' share or validity columns, and coverage adds the refund.
                If RT = 500 Then
                    'ortodonti
                    arrGrid.ReDim(0, Nr, 0, 12)
                    arrGrid(Nr, 0) = DataKonv.IkkeNullTall(rsJournal.Fields("ID").Value)

                    Forhanddata = True
                    arrGrid(Nr, 1) = "+"
                    ' A line whose ID is in m_IkkeTaMed is still shown, but it is marked "-" and
                    ' left out of all totals and of the OK enabling.
                    For Each IkkeTaMedID As Object In m_IkkeTaMed
                        If IkkeTaMedID = arrGrid(Nr, 0) Then
                            arrGrid(Nr, 1) = "-"
                            Forhanddata = False
                            Exit For
                        End If
                    Next

                    If Forhanddata Then cmdOK.Enabled = True
                    ' Column 2 gets "s" when the line has a positive TSID.
                    If DataKonv.IkkeNullTall(rsJournal.Fields("TSID").Value) > 0 Then arrGrid(Nr, 2) = "s" 'TSID
                    arrGrid(Nr, 3) = GetProviderNo(rsJournal.Fields("BID").Value)
                    ' Column 4 uses the treatment date, and falls back to the entry date when that
                    ' is empty.
                    strSQL = Format(DataKonv.IkkeNull(rsJournal.Fields("BehDato").Value), "Short Date")
                    If strSQL = "" Then strSQL = Format(DataKonv.IkkeNull(rsJournal.Fields("Dato").Value), "Short Date")
                    arrGrid(Nr, 4) = strSQL

                    ' Column 8 prefers UtskTekst over Tekst and is cut to 60 characters.
                    If IsDBNull(rsJournal.Fields("UtskTekst").Value) Then
                        arrGrid(Nr, 8) = Strings.Left(DataKonv.IkkeNull(rsJournal.Fields("Tekst").Value), 60)
                    Else
                        arrGrid(Nr, 8) = Strings.Left(DataKonv.IkkeNull(rsJournal.Fields("UtskTekst").Value), 60)
                    End If

                    dblHon = DataKonv.IkkeNullTall(rsJournal.Fields("FKHon2").Value) 'Honorar
                    ' Zero amounts leave the cell empty rather than showing 0.
                    If dblHon <> 0 Then
                        arrGrid(Nr, 9) = dblHon
                        If Forhanddata Then m_Hon = m_Hon + dblHon
                    End If

                    ' The refund comes from FKHon in direct settlement and from FKHon1 in claim
                    ' submission.
                    If DirekteOppgjor Then
                        dblRef = DataKonv.IkkeNullTall(rsJournal.Fields("FKHon").Value)
                    Else
                        dblRef = DataKonv.IkkeNullTall(rsJournal.Fields("FKHon1").Value)
                    End If
                    If dblRef <> 0 Then
                        arrGrid(Nr, 10) = dblRef
                        If Forhanddata Then m_Ref = m_Ref + dblRef
                    End If

                    strSQL = DataKonv.IkkeNull(rsJournal.Fields("TakstIDRef").Value)
                    Takstkode = DataKonv.IkkeNull(rsJournal.Fields("TakstIDRef").Value)

                    arrGrid(Nr, 6) = strSQL
                    tDelOppgNr = 0
                    ' tDelOppgNr is reused for the count. Column 7 shows CodeX only when the rate
                    ' uses a count above 1. For example, CodeX 3 shows 3, and CodeX 1 leaves the
                    ' cell blank.
                    If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rsJournal.Fields("Kode").Value)) Then
                        tDelOppgNr = DataKonv.IkkeNullTall(rsJournal.Fields("CodeX").Value)
                    End If
                    If tDelOppgNr > 1 Then arrGrid(Nr, 7) = tDelOppgNr

                    If Forhanddata Then m_Dekning = m_Dekning + dblRef

                Else 'Ordinær og spesialbehandling
                    ' One row is appended per record, and Nr points at it.
                    arrGrid.AppendRows()
                    arrGrid(Nr, 0) = DataKonv.IkkeNullTall(rsJournal.Fields("ID").Value)

                    Forhanddata = True
                    arrGrid(Nr, 1) = "+"
                    For Each IkkeTaMedID As Object In m_IkkeTaMed
                        If IkkeTaMedID = arrGrid(Nr, 0) Then
                            arrGrid(Nr, 1) = "-"
                            Forhanddata = False
                            Exit For
                        End If
                    Next

                    ' Included lines enable OK and add their TSID to cIDs for the type-4 grant
                    ' lookup.
                    If Forhanddata Then
                        cmdOK.Enabled = True

                        tDelOppgNr = DataKonv.IkkeNullTall(rsJournal.Fields("TSID").Value)
                        If tDelOppgNr > 0 Then UpdateCollection(cIDs, tDelOppgNr, True)

                    End If
                    If DataKonv.IkkeNullTall(rsJournal.Fields("TSID").Value) > 0 Then arrGrid(Nr, 2) = "s" 'TSID
                    arrGrid(Nr, 3) = GetProviderNo(rsJournal.Fields("BID").Value)
                    strSQL = Format(DataKonv.IkkeNull(rsJournal.Fields("BehDato").Value), "Short Date")
                    If strSQL = "" Then strSQL = Format(DataKonv.IkkeNull(rsJournal.Fields("Dato").Value), "Short Date")
                    arrGrid(Nr, 4) = strSQL
                    arrGrid(Nr, 5) = DataKonv.IkkeNull(rsJournal.Fields("Tann").Value)

                    strSQL = DataKonv.IkkeNull(rsJournal.Fields("TakstIDRef").Value)
                    Takstkode = DataKonv.IkkeNull(rsJournal.Fields("TakstIDRef").Value)
                    arrGrid(Nr, 6) = strSQL

                    tDelOppgNr = 0
                    If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rsJournal.Fields("Kode").Value)) Then
                        tDelOppgNr = DataKonv.IkkeNullTall(rsJournal.Fields("CodeX").Value)
                    End If
                    If tDelOppgNr > 1 Then arrGrid(Nr, 7) = tDelOppgNr

                    If IsDBNull(rsJournal.Fields("UtskTekst").Value) Then
                        arrGrid(Nr, 8) = Strings.Left(DataKonv.IkkeNull(rsJournal.Fields("Tekst").Value), 60)
                    Else
                        arrGrid(Nr, 8) = Strings.Left(DataKonv.IkkeNull(rsJournal.Fields("UtskTekst").Value), 60)
                    End If

                    If DirekteOppgjor Then
                        dblRef = DataKonv.IkkeNullTall(rsJournal.Fields("FKHon").Value)
                    Else
                        dblRef = DataKonv.IkkeNullTall(rsJournal.Fields("FKHon1").Value)
                    End If
                    If dblRef <> 0 Then
                        arrGrid(Nr, 10) = dblRef
                        If Forhanddata Then m_Ref = m_Ref + dblRef
                    End If

                    ' Ref50 lines round the fee with Math.Round, which uses banker's rounding. For
                    ' example, 1234.5 becomes 1234.
                    If rsJournal.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                        'Modifisert Agder
                        dblHon = System.Math.Round(DataKonv.IkkeNullTall(rsJournal.Fields("FKHon2").Value)) 'Honorar
                    Else
                        dblHon = DataKonv.IkkeNullTall(rsJournal.Fields("FKHon2").Value) 'Honorar
                    End If
                    If dblHon <> 0 Then
                        arrGrid(Nr, 9) = dblHon
                        If Forhanddata Then m_Hon = m_Hon + dblHon
                    End If

                    ' When IsFrikortRef14 is false, no patient share is written. Otherwise, an 'F'
                    ' line is 0 and any other line is the rounded fee minus the refund. For
                    ' example, 850.4 and 500 give 350. Type 9, type 18, and rate codes 705–707 in
                    ' types 11 and 12 are set to 0.
                    If Not Norsk.IsFrikortRef14(RegnType, "") Then
                        If RT = 9 Then
                            dblEgen = 0
                        Else
                            dblEgen = 0
                        End If
                    Else
                        If BStr(rsJournal.Fields("Debitering").Value) = "F" Then
                            dblEgen = 0
                        Else
                            dblEgen = (System.Math.Round(dblHon)) - dblRef
                        End If
                        If RT = 9 Then
                            dblEgen = 0
                        End If

                        If RT = 11 OrElse RT = 12 Then
                            'Modifisert Agder
                            If Takstkode = "705" OrElse Takstkode = "706" OrElse Takstkode = "707" Then
                                dblEgen = 0
                            End If
                        ElseIf RT = 18 Then
                            dblEgen = 0
                        End If
                        ' Column 11 and m_Egen change only for a non-zero share.
                        If dblEgen <> 0 Then
                            arrGrid(Nr, 11) = dblEgen
                            If Forhanddata Then m_Egen = m_Egen + dblEgen
                        End If
                    End If

                    ' Column 12 holds the combination check. Direct settlement checks against the
                    ' item selected in lstDato, so a missing selection ends in the error handler.
                    ' Claim submission uses the line's entry date.
                    If DirekteOppgjor Then
                        arrGrid(Nr, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, Takstkode, lstDato.SelectedItem.ToString, InsuranceSystem, DirekteOppgjor, rsJournal.Fields("ID").Value, False)
                    Else
                        arrGrid(Nr, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, Takstkode, rsJournal.Fields("Dato").Value, InsuranceSystem, DirekteOppgjor, rsJournal.Fields("ID").Value, False)
                    End If

                    ' For frikort in types 11, 12 and 18, coverage adds the fee; in all other
                    ' cases it adds the refund. When frikort is off, the frikort date and office
                    ' are cleared on every row.
                    If RT = 11 OrElse RT = 12 OrElse RT = 18 Then
                        'Viser kun Fkort i forhold til oppgjørstype (din/min)
                        If chkFrikort08(RT).Checked Then
                            ' The frikort date is filled only for new settlements and only when
                            ' m_FrikortDato is after the OLE Automation zero date.
                            If RegnID = 0 AndAlso m_FrikortDato > Date.FromOADate(0) Then
                                cboEgenandelDato.Value = m_FrikortDato
                                If objPas.PasFKNr <> "" Then
                                    'følgende gjelder i praksis ikke lenger, de blir utelukket...
                                    HentTK2(objPas.PasFKNr)
                                End If
                            End If
                            If Forhanddata Then m_Dekning = m_Dekning + dblHon
                        Else
                            cboEgenandelDato.Value = Nothing
                            txtEgenandelTK.Text = ""
                            If Forhanddata Then m_Dekning = m_Dekning + dblRef
                        End If
                    Else
                        cboEgenandelDato.Value = Nothing
                        txtEgenandelTK.Text = ""
                        If Forhanddata Then m_Dekning = m_Dekning + dblRef
                    End If

                    ' Type 4 gathers positive tooth numbers separated by commas. For example,
                    ' teeth 11, 0 and 21 give "11,21".
                    If RT = 4 Then 'Ortonti primær
                        If CDbl(BNum(rsJournal.Fields("Tann").Value)) > 0 Then
                            If Nr = 0 Then
                                arrTannNr = CStr(rsJournal.Fields("Tann").Value)
                            ElseIf arrTannNr = "" Then
                                arrTannNr = CStr(rsJournal.Fields("Tann").Value)
                            Else
                                arrTannNr += "," & rsJournal.Fields("Tann").Value
                            End If
                        End If
                    End If

                    If RT = 11 OrElse RT = 12 OrElse RT = 18 Then
                        ' Both sides of And are evaluated, so the CodeX read happens even when the
                        ' rate does not use a count.
                        If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rsJournal.Fields("Kode").Value)) And DataKonv.IkkeNullTall(rsJournal.Fields("CodeX").Value) > 1 Then
                            Nr2 = CInt(CStr(rsJournal.Fields("CodeX").Value))
                        Else
                            Nr2 = 1
                        End If
                        ' For types 11, 12 and 18 this replaces the patient share when Hon is
                        ' below (RefBel - RefHon) times the count. Example: Hon 400, RefBel 500,
                        ' RefHon 50, count 2 gives 400 < 900, so the share becomes (FKHon2 -
                        ' refund) * 2.
                        If BNum(rsJournal.Fields("Hon").Value) < (rsJournal.Fields("RefBel").Value - rsJournal.Fields("RefHon").Value) * Nr2 Then
                            ' The earlier share is kept so that m_Egen can swap it for the new
                            ' one. For example, an old 350 and a new 200 change m_Egen by −150. A
                            ' new share of 0 leaves the cell and the total as they were.
                            Dim dblEgenForrige As Double = dblEgen
                            If DirekteOppgjor Then
                                ' The refund column subtracted follows direct or claim settlement,
                                ' as in column 10, and the result is multiplied by Nr2.
                                dblEgen = (BNum(rsJournal.Fields("FKHon2").Value) - BNum(rsJournal.Fields("FKHon").Value)) * Nr2
                            Else
                                dblEgen = (BNum(rsJournal.Fields("FKHon2").Value) - BNum(rsJournal.Fields("FKHon1").Value)) * Nr2
                            End If
                            If dblEgen <> 0 Then
                                arrGrid(Nr, 11) = dblEgen
                                If Forhanddata Then m_Egen = m_Egen - dblEgenForrige + dblEgen
                            End If
                        End If
                    End If

                End If

                RadNr = RadNr + 1

                Nr = Nr + 1
                ' Yielding on each row keeps the form responsive while long result sets load.
                Application.DoEvents()

                rsJournal.MoveNext()
            Loop

            ' Only the fee, refund and patient-share totals are shown here; m_Dekning is kept but
            ' not displayed.
            lblLinjer.Text = "Antall linjer: " & CStr(RadNr)
            txtSum3.Text = CStr(m_Ref)
            txtSum2.Text = CStr(m_Hon)
            txtSum4.Text = CStr(m_Egen)

            ' This check runs only when lines were found. Type 4 is the only type with follow-up
            ' work.
            Select Case RT
                Case 3, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 500
                    'Akseptere alle

                Case 4
                    ' For a new type-4 settlement, the included lines' TSIDs are sent as a CSV
                    ' list. The False lookup fills the grant decision date and the True lookup
                    ' fills the supplementary application date, each only when it returns a date.
                    If RegnID = 0 Then
                        frameYrke.Visible = True
                        strSQL = CSVFromCol(cIDs)
                        If Not strSQL = "" Then
                            strDato = Norsk.SisteDatoTilsagnStonadBidrag(False, strSQL)
                            If IsDate(strDato) Then
                                Me.chkVedtakTilsagn.Checked = True
                                Me.cboDatoVedtakTilsagn.Value = CDate(strDato)
                                Me.cboYrkeVedtakDato.Value = CDate(strDato)
                            End If
                            strDato = Norsk.SisteDatoTilsagnStonadBidrag(True, strSQL)
                            If IsDate(strDato) Then
                                Me.chkTilleggssøknad.Checked = True
                                Me.cboDatoVedtakTilleggssøknad.Value = CDate(strDato)
                            End If
                        End If
                        ' The collected teeth are used only when the field is still empty, so a
                        ' value already entered is kept.
                        If arrTannNr <> "" And Me.txtYrkeTenner.Text = "" Then Me.txtYrkeTenner.Text = arrTannNr
                    End If

            End Select

        Else
            ' With no lines, the grid is emptied and OK stays disabled.
            arrGrid.Clear()
            cmdOK.Enabled = False
        End If
        rsJournal.Close()
        rsJournal = Nothing

        ' The connection is closed here because the rest only works on arrGrid.
        cnn.Close()
        cnn = Nothing

        ' The columns are configured only for IS2018, and before binding, so the rebind uses the
        ' new layout.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2018
                IniGridCols13(CInt(RegnType))
        End Select


        TDBGrid.FetchRowStyles = True
        uKurr = ""

        ' The grid is bound to the table behind arrGrid, so the rows filled above appear after the
        ' rebind.
        TDBGrid.DataSource = arrGrid.DataTable
        TDBGrid.Rebind(True)

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2018
                ' Column widths are adjusted after the rebind, once the bound data is present.
                ResizeGridCols13(CInt(RegnType))
        End Select

        System.Windows.Forms.Cursor.Current = Cursors.Default
        Application.DoEvents()
        Exit Sub

        '------------
VisDataErr:
        ' Each ADO object is closed only if it exists and is open, because the error can happen
        ' before or after any of them is opened. VisErr then reports it under this method's name.
        If Not rsJournal Is Nothing AndAlso rsJournal.State = ADODB.ObjectStateEnum.adStateOpen Then rsJournal.Close()
        If Not rsTKassen Is Nothing AndAlso rsTKassen.State = ADODB.ObjectStateEnum.adStateOpen Then rsTKassen.Close()
        If Not cnn Is Nothing AndAlso cnn.State = ADODB.ObjectStateEnum.adStateOpen Then cnn.Close()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        VisErr("frmNOTrygdRegning.VisData18")

    End Sub

End Class
