' VisData22 loads the lines for one claim into the form's grid and shows their totals. It first
' clears the claim controls and opens its own ADO connection. It then builds a Journal query in
' one of two ways. For a new claim (RegnID = 0), the query filters the patient's open lines by
' RID, Fordeling, debit flag, optional date and line type. For a claim that goes on (RegnID set),
' it restores the form from the linked TKassen row and selects the lines already attached through
' TVRID. Each returned row becomes a grid row, and the shared totals m_Hon, m_Ref, m_Egen and
' m_Dekning are added up before the grid is rebound.
Imports OPUS.Original
#Region "Imports"

Imports ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#End Region

Namespace Global.OPUS.Original
Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' RegnType picks both the branch taken and the Fordeling filter. _Dato, when it is a valid
    ''' date, limits the lines to that day or minute and orders them by BehDato. KeepIDC10 only
    ''' matters for new claims of the types in the Case Else branch, where it keeps the diagnosis
    ''' fields instead of clearing them. The method reads form state set elsewhere: RegnID, lRid,
    ''' lBID, GLBPID, DirekteOppgjor, TaMedLinjer and m_IkkeTaMed.
    ''' </summary>
    Private Sub VisData22(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)
        Dim sWhere As String
        ' The filter pieces start empty, so any filter a branch does not set adds nothing to the
        ' SQL text.
        Dim sKrav As String = ""
        Dim sTid As String = ""
        Dim sPRID As String = ""

        Dim CN As ADODB.Connection
        Dim RC As ADODB.Recordset, RC2 As ADODB.Recordset
        ' Kurs is reused in turn as the last part number, the rate count from CodeX and a TSID
        ' value. Its meaning depends on where it is read.
        Dim i As Long, Kurs As Long, nnTeller As Long
        Dim Ref As Double, Tot As Double, n As Double
        ' Feil is True for a line that is counted (its ID is not in m_IkkeTaMed). Only such lines
        ' enable cmdOK and add to the totals.
        Dim Feil As Boolean
        Dim sTakstIDRef As String = ""
        Dim sTenner As String = ""
        Dim sVisitTaTillegg As String = ""
        ' Any runtime error jumps to ErrHandler, which reports it and closes whatever recordsets
        ' and connection are still open.
        On Error GoTo ErrHandler

        Dim cols As Collection
        ' The integer copy is compared against the enum cases. The original Long RegnType is what
        ' goes to the Norsk helper calls and into the SQL.
        Dim iDRType As Integer = CInt(RegnType)

        ' An invalid or empty date becomes "", which turns off the date filter and makes the query
        ' order by Dato instead of BehDato.
        If Not IsDate(_Dato) Then
            _Dato = ""
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' cols gathers the TSID of every counted line. After the loop, CSVFromCol turns it into a
        ' list for the IT_Bidrag date lookups.
        cols = New Collection

        ' cmdOK stays disabled unless the loop finds at least one counted line.
        cmdOK.Enabled = False
        chkVedtakTilsagn.Checked = False
        cboDatoVedtakTilsagn.Text = ""
        txtAnbefaltBeløpTilsagn.Text = ""
        chkTilleggssøknad.Checked = False
        cboDatoVedtakTilleggssøknad.Text = ""
        txtAnbefaltBeløpTilleggssøknad.Text = ""
        txtBeløpTidligereFakturert.Text = ""
        chkTimeMedEnSekretær.Checked = False
        chkTimeMedEkstraSekretær.Checked = False
        chkDeloppgjør.Checked = True
        txtDeloppgjørNummer.Text = ""
        cboDatoForrigeDeloppgjør.Text = ""
        txtBeløpTidligereFakturert.Text = ""
        txtSum2.Text = ""
        txtSum3.Text = ""
        txtSum4.Text = ""
        lblLinjer.Text = ""
        ' DoEvents lets the cleared controls repaint before the slower database work starts.
        System.Windows.Forms.Application.DoEvents()

        ' A private connection is opened from the shared connection string. It is closed at the
        ' end of the method or in ErrHandler.
        CN = New ADODB.Connection
        CN.ConnectionString = AdoCon.ConnectionString
        CN.Open()

        ' RegnID 0 means a new claim, whose lines are picked by filters. Any other value means a
        ' claim that goes on, whose lines are found through the Journal row RegnID and its TVRID.
        If RegnID = 0 Then
            ' *** Ny regning/oppgjør ***
            Select Case iDRType
                Case 0 ' None
                    ' Gjøres ikke
                Case Norsk.OpusNRefType14.IT_GTbFp2014, Norsk.OpusNRefType14.IT_GKbEp2014, Norsk.OpusNRefType14.IT_GIGp2016 ' Oppgjør
                    ' The grid is reset to its 13 columns, indexes 0 to 12, before any new row is
                    ' written.
                    arrGrid.ReDim(0, 0, 0, 12)

                    RC2 = New ADODB.Recordset

                    ' The rows are in descending date order, so the first row read is the newest
                    ' journal entry with that Kode that has an ICD10. Only that entry fills the
                    ' diagnosis fields.
                    sWhere = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
                    RC2.Open(sWhere, CN, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                    'kan ikke åpne som readonly, refresh virker ikke
                    If Not RC2.EOF Then
                        txtICD10.Text = BStr(RC2.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(RC2.Fields("Tekst").Value)
                    End If

                    ' The part number shown is the last stored number plus one, so a last number
                    ' of 3 gives 4. DirekteOppgjor chooses between the settlement counter and the
                    ' claim counter. sKrav limits the lines to the Refusjon value in the selected
                    ' list item's data, or to Refusjon = 0 when nothing is selected.
                    If iDRType = Norsk.OpusNRefType14.IT_GTbFp2014 Then  ' Tilskudd ved behandling på fritt prisområde
                        ' Finne delopppgjørnummeret
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            sKrav = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            sKrav = " AND Refusjon = 0"
                        End If

                        If DirekteOppgjor = True Then
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                ' Only IS2022 is handled. For any other system Kurs keeps its
                                ' earlier value, 0 at first, and the number shown becomes 1.
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2022
                                        Kurs = Norsk.SisteTDelOppgjorNummer22(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                ' When no coverage item is selected, the part number field stays
                                ' blank.
                                txtDeloppgjørNummer.Text = Kurs + 1
                            End If
                        Else
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2022
                                        Kurs = Norsk.SisteTDelRegningNummer22(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = Kurs + 1
                            End If
                        End If

                    ElseIf iDRType = Norsk.OpusNRefType14.IT_GIGp2016 Then  ' Tilskudd ved ortodonti
                        ' Finne delopppgjørnummeret
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            ' Item data 100 selects lines with a nonzero ForhojdErs, and any other
                            ' value selects lines where it is zero. With no selection, no
                            ' ForhojdErs filter is added.
                            If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                                sKrav = " AND ForhojdErs <> 0"
                            Else
                                sKrav = " AND ForhojdErs = 0"
                            End If
                        End If

                        If DirekteOppgjor = True Then
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2022
                                        Kurs = Norsk.SisteTDelOppgjorNummer22(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = Kurs + 1
                            End If
                        Else
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2022
                                        Kurs = Norsk.SisteTDelRegningNummer22(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = Kurs + 1
                            End If
                        End If
                    End If

                    ' This is a separate If, not part of the chain above. Its part number is
                    ' always looked up with Ref0, whatever is selected in the lists.
                    If iDRType = Norsk.OpusNRefType14.IT_GKbEp2014 Then ' Bidrag ved ekstremprotetikk
                        ' Finne delopppgjørnummeret
                        If DirekteOppgjor = True Then
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2022
                                    Kurs = Norsk.SisteTDelOppgjorNummer22(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                            End Select
                            txtDeloppgjørNummer.Text = Kurs + 1
                        Else
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2022
                                    Kurs = Norsk.SisteTDelRegningNummer22(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                            End Select
                            txtDeloppgjørNummer.Text = Kurs + 1
                        End If
                    End If
                ' All remaining types always use the IS2022 counters with Ref0, whatever
                ' InsuranceSystem is. The diagnosis is cleared unless the caller asked to keep it.
                Case Else
                    ' Opprette Regning/Dekningsgrad i frmNoTrygdDekning
                    arrGrid.ReDim(0, 0, 0, 12)
                    If KeepIDC10 = False Then
                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If
                    If DirekteOppgjor = True Then
                        Kurs = Norsk.SisteTDelOppgjorNummer22(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = Kurs + 1
                    Else
                        Kurs = Norsk.SisteTDelRegningNummer22(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = Kurs + 1
                    End If
            End Select

            ' sPRID chooses lines by Debitering. For direct settlement, frikort lines are 'F' with
            ' FKHon set and other lines are 'D'. Otherwise, frikort lines are 'F' with FKHon1 set
            ' and other lines have an empty or null Debitering. UseFrikort is only updated in the
            ' direct branch.
            If DirekteOppgjor = True Then
                ' Velge journal poster for regningen/depokningen/dekningsgraden/stønaden
                Select Case iDRType
                    Case Norsk.OpusNRefType14.IT_GIGp2010, _
                        Norsk.OpusNRefType14.IT_GIGp2014, _
                        Norsk.OpusNRefType14.IT_GIGp2016
                        ' The frikort checkbox is taken from the control array at index RegnType,
                        ' so each claim type has its own box.
                        If chkFrikort08(RegnType).Checked Then
                            ' Frikort regning
                            ' Brukes kun til å ta med informasjon om bruk av frikort
                            ' På direkteoppgjør skal det bare settes frikort-flagg
                            ' på trinnene over fritt prisområde.
                            sPRID = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                            UseFrikort = True
                        Else
                            sPRID = " AND Debitering IN ('D')"
                            UseFrikort = False
                        End If
                    Case Else
                        sPRID = " AND Debitering IN ('D')"
                        UseFrikort = False
                End Select
            Else
                ' Velge journal poster for regningen/depokningen/dekningsgraden/stønaden
                Select Case iDRType
                    Case Norsk.OpusNRefType14.IT_GIGp2010, _
                        Norsk.OpusNRefType14.IT_GIGp2014, _
                        Norsk.OpusNRefType14.IT_GIGp2016
                        If chkFrikort08(RegnType).Checked Then
                            ' Frikort regning
                            ' Brukes kun til å ta med informasjon om bruk av frikort
                            sPRID = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                        Else
                            sPRID = " AND (Debitering IS NULL OR Debitering IN (''))"
                        End If
                    Case Else
                        sPRID = " AND (Debitering IS NULL OR Debitering IN (''))"
                End Select
            End If
            ' A 16-character value, a date with hours and minutes, limits lines to that minute:
            ' from second 00 up to, but not including, the next minute. A date alone limits lines
            ' to that day: from 00:00:00 up to, but not including, 00:00:00 of the next day.
            If _Dato <> "" Then
                If Len(_Dato) = 16 Then
                    sTid = " AND (BehDato >= CONVERT(nchar(16), '" & Format(CDate(_Dato), "yyyy-MM-dd HH:mm:00") & "', 120)" & " AND BehDato < CONVERT(nchar(16), '" & Format(DateAdd(DateInterval.Minute, 1, CDate(_Dato)), "yyyy-MM-dd HH:mm:00") & "', 120))"
                Else
                    sTid = " AND (BehDato >= " & DataKonv.sqlDato(CDate(_Dato), False, "00:00:00") & ") AND (BehDato < " & DataKonv.sqlDato(DateAdd(DateInterval.Day, 1, CDate(_Dato)), False, "00:00:00") & ")"
                End If
            End If
            ' TaMedLinjer filters on OrgKode: Begge adds nothing, IkkeTilbakefort keeps rows where
            ' it is null, and Tilbakefort keeps rows where it is set. Any other value adds no
            ' filter.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    sVisitTaTillegg = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    sVisitTaTillegg = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    sVisitTaTillegg = " AND (NOT (OrgKode IS NULL)) "
            End Select

            sWhere = "SELECT * FROM Journal WHERE "
            ' A provider filter is added only when lBID is positive. Zero or less lists the lines
            ' of all providers.
            If lBID > 0 Then
                sWhere = sWhere & "BID = " & lBID & " AND "
            End If
            ' Lines must belong to this RID and patient, have a positive Kode and some fee, and
            ' carry a Fordeling equal to the RegnType text (it has no wildcards). They must also
            ' have no TVRID yet, not be in status P, STP or STU, and belong to the given insurance
            ' system.
            sWhere = sWhere & "RID = " & lRid & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & sPRID & sKrav & sTid & sVisitTaTillegg & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP','STU')) AND Journal.InsuranceSystem=" & CInt(InsuranceSystem)
            ' With a date filter the rows come in treatment time order, otherwise in Dato order.
            If _Dato <> "" Then
                sWhere = sWhere & " ORDER BY BehDato"
            Else
                sWhere = sWhere & " ORDER BY Dato"
            End If
        Else
            ' *** Regning/oppgjør går videre ***
            'Les den forrige rekningen og sett den opp med informasjonen på denne. Hent journalpostene med TVRID = lTVRID ( = Tvr.ID)
            sWhere = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
            ' RegnID is a Journal.ID whose TVRID points to the TKassen row of the earlier claim.
            ' That row's ID becomes lTVRID, which selects the lines already on that claim. If no
            ' row is found, a message is shown and lTVRID is cleared, so no lines are loaded
            ' below.
            RC = New ADODB.Recordset
            ' Only the first row is read, so a forward-only, read-only cursor is enough.
            RC.Open(sWhere, CN, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            If Not RC.EOF Then
                ' lTVRID is kept in form state and is the key of the line query built after this
                ' block.
                lTVRID = DataKonv.IkkeNullTall(RC.Fields("ID").Value)

                ' Which TKassen fields are restored depends on the type. The first group also
                ' restores new-patient, previous-dentist, frikort and final-claim fields. The
                ' other branches restore only the part number, dates, diagnosis, HPR and the
                ' option buttons.
                Select Case iDRType
                    Case 0 ' None
                        ' Gjøres ikke
                    Case Norsk.OpusNRefType14.IT_Forstegangregning, _
                        Norsk.OpusNRefType14.Ny_8_1_1, _
                        Norsk.OpusNRefType14.Ny_8_1_2, _
                        Norsk.OpusNRefType14.Ny_8_2_1, _
                        Norsk.OpusNRefType14.Ny_8_3_1, _
                        Norsk.OpusNRefType14.Ny_8_4_1, _
                        Norsk.OpusNRefType14.Ny_8_4_2, _
                        Norsk.OpusNRefType14.Ny_8_4_3, _
                        Norsk.OpusNRefType14.Ny_8_4_4, _
                        Norsk.OpusNRefType14.Ny_8_5_1, _
                        Norsk.OpusNRefType14.Ny_8_5_5, _
                        Norsk.OpusNRefType14.Ny_8_5_6, _
                        Norsk.OpusNRefType14.IT_GIGp2010, _
                        Norsk.OpusNRefType14.IT_GIGp2014, _
                        Norsk.OpusNRefType14.IT_GIGp2016, _
                        Norsk.OpusNRefType14.IT_GKbEp2014, _
                        Norsk.OpusNRefType14.IT_NotRefusjon, _
                        Norsk.OpusNRefType14.IT_FremtidigProp, _
                        Norsk.OpusNRefType14.IT_FremtidigProtese, _
                        Norsk.OpusNRefType14.IT_FremtidigTannregulering, _
                        Norsk.OpusNRefType14.IT_KorrektionForstegangregning, _
                        Norsk.OpusNRefType14.IT_KorrektionNyRegning, _
                        Norsk.OpusNRefType14.IT_Bidrag, _
                        Norsk.OpusNRefType14.IT_Bidragsberegning, _
                        Norsk.OpusNRefType14.IT_Bidragsvedtak, _
                        Norsk.OpusNRefType14.IT_StonadUtbetalt, _
                        Norsk.OpusNRefType14.IT_YrkesSkadeTrygdRegning_Krav, _
                        Norsk.OpusNRefType14.IT_YrkesSkadeTrygdRegning_Regning

                        arrGrid.ReDim(0, 0, 0, 12)
                        txtDiagnose.Text = DataKonv.IkkeNull(RC.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(RC.Fields("PasICD10").Value)
                        If RC.Fields("NyPasient").Value = True Then
                            chkNyPasient.Checked = True
                        Else
                            chkNyPasient.Checked = False
                        End If
                        txtForrigeTannlege.Text = DataKonv.IkkeNull(RC.Fields("PasForrigeTannlege").Value)
                        cboEgenandelDato.Text = DataKonv.IkkeNull(RC.Fields("PasFriKortDato").Value)
                        txtEgenandelTK.Text = DataKonv.IkkeNull(RC.Fields("PasFrikortTrygdekontor").Value)
                        txtHPR.Text = BStr(RC.Fields("HPR").Value)
                        ' A Rettighet of 0 checks option 1, and any other value checks option 0.
                        ' The DirekteGiro pair below follows the same mapping.
                        If RC.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        ' The DirekteGiro choice is only restored for claims that are not direct
                        ' settlements.
                        If Not DirekteOppgjor Then
                            If RC.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                        ' sWhere is borrowed here as a temporary string. It is replaced by the
                        ' line query before the query runs.
                        sWhere = DataKonv.IkkeNull(RC.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = sWhere
                        txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(RC.Fields("DelOppgjorTidlFakturert").Value)
                        If IsDate(RC.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = RC.Fields("DelOppgjorTidlDato").Value
                        End If
                        chkSluttOppgjor.Checked = CBool(RC.Fields("SluttRegning").Value)

                    Case Norsk.OpusNRefType14.IT_GTbFp2014, _
                        Norsk.OpusNRefType14.IT_GIGp2016
                        ' Tillegg på dekningsgrad

                        arrGrid.ReDim(0, 0, 0, 12)
                        sWhere = DataKonv.IkkeNull(RC.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = sWhere
                        txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(RC.Fields("DelOppgjorTidlFakturert").Value)
                        If IsDate(RC.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(RC.Fields("DelOppgjorTidlDato").Value)
                        End If
                        txtDiagnose.Text = DataKonv.IkkeNull(RC.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(RC.Fields("PasICD10").Value)
                        txtHPR.Text = BStr(RC.Fields("HPR").Value)
                        If RC.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If Not DirekteOppgjor Then
                            If RC.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                    ' This branch does not restore the amount billed earlier, so that field stays
                    ' blank from the reset above.
                    Case Else
                        arrGrid.ReDim(0, 0, 0, 12)
                        sWhere = DataKonv.IkkeNull(RC.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = sWhere
                        If IsDate(RC.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(RC.Fields("DelOppgjorTidlDato").Value)
                        End If
                        txtDiagnose.Text = DataKonv.IkkeNull(RC.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(RC.Fields("PasICD10").Value)
                        txtHPR.Text = BStr(RC.Fields("HPR").Value)
                        If RC.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If Not DirekteOppgjor Then
                            If RC.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                End Select

                ' On a claim that goes on, the coverage lists and secretary checkboxes are locked,
                ' so the restored choices cannot be changed.
                lstDekningsgrad08.Enabled = False
                lstDekningsgrad08F.Enabled = False
                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False
                txtMerknad.Text = BStr(RC.Fields("Merknad").Value)
                ' This test only fails for a negative RegnID, which skips the treatment-form and
                ' Bidrag fields.
                If RegnID > 0 Then
                    If DirekteOppgjor Then
                        ' The treatment-form list is filled for the stored RegningType. The item
                        ' whose data matches the ID of the stored BehForm code is then selected.
                        ' Sykdomslistepunkt is kept only when that code is "1". If no item
                        ' matches, the selection is left as it is.
                        FillNoBehForm(RC.Fields("RegningType").Value)
                        Dim subKodeID As Long = Norsk.GetBehFormIDFraKode(BStr(RC.Fields("BehForm").Value))
                        For i = 0 To cboBehForm.Items.Count - 1
                            If VB6.GetItemData(cboBehForm, i) = subKodeID Then
                                cboBehForm.SelectedIndex = i
                                If Norsk.GetBehFormKodeFraID(subKodeID) = "1" Then
                                    txtSykdomslistepunkt.Text = BStr(RC.Fields("Sykdomslistepunkt").Value)
                                Else
                                    txtSykdomslistepunkt.Text = ""
                                End If
                                Exit For
                            End If
                        Next i

                    Else
                        ' Outside direct settlement, Sykdomslistepunkt is restored only for
                        ' IT_Forstegangregning.
                        Select Case RegnType
                            Case Norsk.OpusNRefType14.IT_Forstegangregning
                                txtSykdomslistepunkt.Text = BStr(RC.Fields("Sykdomslistepunkt").Value)
                            Case Else
                                txtSykdomslistepunkt.Text = ""
                        End Select
                    End If
                    ' For IT_Bidrag the frame is shown with the stored teeth. The grant date is
                    ' filled only when the stored value parses as a date.
                    If iDRType = Norsk.OpusNRefType14.IT_Bidrag Then  ' Bidrag ved ekstremprotetikk
                        frameYrke.Visible = True
                        txtYrkeTenner.Text = BStr(RC.Fields("Tenner").Value)
                        If IsDate(RC.Fields("Tilsagndato").Value) Then
                            cboYrkeVedtakDato.Value = RC.Fields("Tilsagndato").Value
                        End If
                    End If
                End If
            Else
                ' Clearing lTVRID keeps the line query below from using the key left over from an
                ' earlier call.
                lTVRID = 0
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
            End If
            RC.Close()
            RC = Nothing

            ' Lines already on the earlier claim are selected by TVRID. The three listed Kode
            ' values are left out.
            sWhere = "SELECT * FROM Journal WHERE InsuranceSystem=" & CInt(InsuranceSystem) & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
        End If

        ' i is the grid row index. The grid is reset again so both branches start writing at row
        ' 0.
        i = 0
        arrGrid.ReDim(0, 0, 0, 12)

        ' All running totals start at zero for each call. The loop below adds to m_Hon, m_Ref,
        ' m_Egen and m_Dekning.
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0

        System.Windows.Forms.Application.DoEvents()
        RC = New ADODB.Recordset
        ' Rows are read once in order, so a forward-only, read-only cursor is used.
        RC.Open(sWhere, CN, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        If Not RC.EOF Then
            Do While Not RC.EOF
                ' For iDRType 500 the grid is re-dimensioned to i rows on each pass. These rows
                ' get no tooth, own-share or validity value, and their refund is always added to
                ' m_Dekning.
                If iDRType = 500 Then
                    arrGrid.ReDim(0, i, 0, 12)

                    ' Column 0 holds the Journal ID. It is compared with m_IkkeTaMed to mark the
                    ' line "+" (counted) or "-" (left out).
                    arrGrid(i, 0) = DataKonv.IkkeNullTall(RC.Fields("ID").Value)
                    Feil = True
                    arrGrid(i, 1) = "+"
                    For Each IkkeID As Object In m_IkkeTaMed
                        If IkkeID = arrGrid(i, 0) Then
                            arrGrid(i, 1) = "-"
                            Feil = False
                            Exit For
                        End If
                    Next
                    If Feil Then
                        cmdOK.Enabled = True
                    End If
                    ' Column 2 shows "s" for any line with a positive TSID, whether it is counted
                    ' or not.
                    If DataKonv.IkkeNullTall(RC.Fields("TSID").Value) > 0 Then
                        arrGrid(i, 2) = "s"
                    End If
                    arrGrid(i, 3) = GetProviderNo(CInt(RC.Fields("BID").Value))


                    ' The date column uses BehDato and falls back to Dato when BehDato is empty.
                    sWhere = Format(DataKonv.IkkeNull(RC.Fields("BehDato").Value), "Short Date")
                    If sWhere = "" Then
                        sWhere = Format(DataKonv.IkkeNull(RC.Fields("Dato").Value), "Short Date")
                    End If
                    arrGrid(i, 4) = sWhere

                    ' The text column prefers UtskTekst and uses Tekst only when UtskTekst is
                    ' null. Either is cut to 60 characters.
                    If IsDBNull(RC.Fields("UtskTekst").Value) = True Then
                        arrGrid(i, 8) = Strings.Left(DataKonv.IkkeNull(RC.Fields("Tekst").Value), 60)
                    Else
                        arrGrid(i, 8) = Strings.Left(DataKonv.IkkeNull(RC.Fields("UtskTekst").Value), 60)
                    End If

                    ' Column 9 holds FKHon2, which is added to m_Hon for counted lines. A zero
                    ' value leaves the cell empty.
                    Tot = DataKonv.IkkeNullTall(RC.Fields("FKHon2").Value)
                    If Tot <> 0 Then
                        arrGrid(i, 9) = Tot
                        If Feil = True Then
                            m_Hon = m_Hon + Tot
                        End If
                    End If

                    ' The refund comes from FKHon for direct settlement and from FKHon1 otherwise.
                    ' The same choice is made in the other path and in the own-share step.
                    If DirekteOppgjor Then
                        Ref = DataKonv.IkkeNullTall(RC.Fields("FKHon").Value)
                    Else
                        Ref = DataKonv.IkkeNullTall(RC.Fields("FKHon1").Value)
                    End If
                    If Ref <> 0 Then
                        arrGrid(i, 10) = Ref
                        If Feil = True Then
                            m_Ref = m_Ref + Ref
                        End If
                    End If

                    sWhere = DataKonv.IkkeNull(RC.Fields("TakstIDRef").Value)
                    sTakstIDRef = DataKonv.IkkeNull(RC.Fields("TakstIDRef").Value)
                    arrGrid(i, 6) = sWhere

                    ' The count column is filled only when the rate uses a count and CodeX is
                    ' above 1. CodeX 3 shows 3, and CodeX 1 leaves the cell empty.
                    Kurs = 0
                    If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(RC.Fields("Kode").Value))) = True Then
                        Kurs = DataKonv.IkkeNullTall(RC.Fields("CodeX").Value)
                    End If
                    If Kurs > 1 Then
                        arrGrid(i, 7) = Kurs
                    End If

                    If Feil = True Then
                        m_Dekning = m_Dekning + Ref
                    End If
                Else
                    ' Outside the 500 path, one row is appended for each record, and all 13
                    ' columns may be used.
                    arrGrid.AppendRows()

                    arrGrid(i, 0) = DataKonv.IkkeNullTall(RC.Fields("ID").Value)
                    Feil = True
                    arrGrid(i, 1) = "+"
                    For Each IkkeID As Object In m_IkkeTaMed
                        If IkkeID = arrGrid(i, 0) Then
                            arrGrid(i, 1) = "-"
                            Feil = False
                            Exit For
                        End If
                    Next
                    ' Only counted lines put their positive TSID into cols, so left-out lines
                    ' never feed the grant-date lookup.
                    If Feil = True Then
                        cmdOK.Enabled = True

                        Kurs = DataKonv.IkkeNullTall(RC.Fields("TSID").Value)
                        If Kurs > 0 Then
                            UpdateCollection(cols, Kurs, True)
                        End If
                    End If
                    If DataKonv.IkkeNullTall(RC.Fields("TSID").Value) > 0 Then
                        arrGrid(i, 2) = "s"
                    End If
                    arrGrid(i, 3) = GetProviderNo(CInt(RC.Fields("BID").Value))

                    sWhere = Format(DataKonv.IkkeNull(RC.Fields("BehDato").Value), "Short Date")
                    If sWhere = "" Then
                        sWhere = Format(DataKonv.IkkeNull(RC.Fields("Dato").Value), "Short Date")
                    End If
                    arrGrid(i, 4) = sWhere

                    ' Column 5 holds the tooth, which only this path fills.
                    arrGrid(i, 5) = DataKonv.IkkeNull(RC.Fields("Tann").Value)

                    sWhere = DataKonv.IkkeNull(RC.Fields("TakstIDRef").Value)
                    sTakstIDRef = DataKonv.IkkeNull(RC.Fields("TakstIDRef").Value)
                    arrGrid(i, 6) = sWhere


                    Kurs = 0
                    If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(RC.Fields("Kode").Value))) = True Then
                        Kurs = DataKonv.IkkeNullTall(RC.Fields("CodeX").Value)
                    End If
                    If Kurs > 1 Then
                        arrGrid(i, 7) = Kurs
                    End If

                    If IsDBNull(RC.Fields("UtskTekst").Value) = True Then
                        arrGrid(i, 8) = Strings.Left(DataKonv.IkkeNull(RC.Fields("Tekst").Value), 60)
                    Else
                        arrGrid(i, 8) = Strings.Left(DataKonv.IkkeNull(RC.Fields("UtskTekst").Value), 60)
                    End If

                    If DirekteOppgjor Then
                        Ref = DataKonv.IkkeNullTall(RC.Fields("FKHon").Value)
                    Else
                        Ref = DataKonv.IkkeNullTall(RC.Fields("FKHon1").Value)
                    End If
                    If Ref <> 0 Then
                        arrGrid(i, 10) = Ref
                        If Feil = True Then
                            m_Ref = m_Ref + Ref
                        End If
                    End If

                    ' For Ref50 lines FKHon2 is rounded to a whole amount with banker's rounding.
                    ' So 412.6 becomes 413, and 412.5 becomes 412.
                    If RC.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                        Tot = System.Math.Round(DataKonv.IkkeNullTall(RC.Fields("FKHon2").Value))
                    Else
                        Tot = DataKonv.IkkeNullTall(RC.Fields("FKHon2").Value)
                    End If
                    If Tot <> 0 Then
                        arrGrid(i, 9) = Tot
                        If Feil = True Then
                            m_Hon = m_Hon + Tot
                        End If
                    End If

                    ' An own share is only worked out when IsFrikortRef14 accepts RegnType.
                    ' Otherwise n stays 0 and column 11 is left empty.
                    If Not Norsk.IsFrikortRef14(RegnType, "") Then
                        ' Tillegg/bidrag visas med delregningen over fritt prisområde
                        If iDRType = 9 Then
                            n = 0
                        Else
                            n = 0
                        End If
                    Else
                        ' Egenandel
                        If BStr(RC.Fields("Debitering").Value) = "F" Then
                            n = 0
                        Else
                            ' The own share is the rounded fee minus the refund. Example: FKHon2
                            ' 850.4 and refund 600 give 850 - 600 = 250.
                            n = System.Math.Round(Tot) - Ref
                        End If
                        If iDRType = 9 Then
                            n = 0
                        End If

                        ' For IT_GIGp2010 and IT_GIGp2014 the own share is dropped for TakstIDRef
                        ' 705, 706 and 707. For IT_GIGp2016 it is always dropped here, though the
                        ' step check further down may set it again.
                        Select Case iDRType
                            Case Norsk.OpusNRefType14.IT_GIGp2010, _
                                Norsk.OpusNRefType14.IT_GIGp2014
                                ' Bidrag ved ortodontibehandling
                                If sTakstIDRef = "705" Or sTakstIDRef = "706" Or sTakstIDRef = "707" Then
                                    n = 0
                                End If
                            Case Norsk.OpusNRefType14.IT_GIGp2016
                                ' Frikort regning og oppgjørs egenandel settes denne på linja til den dekningsgraden avtalen gjelder for
                                n = 0
                            Case Else
                        End Select
                        ' Only a nonzero own share is written to column 11, and only counted lines
                        ' add it to m_Egen.
                        If n <> 0 Then
                            arrGrid(i, 11) = n ' Eget 2 desimalers kalkuleringsfelt - ikke eget felt i frmNotrygdDekning
                            If Feil = True Then
                                m_Egen = m_Egen + n
                            End If
                        End If
                    End If

                    ' Sjekk om kombinasjonen er gyldig
                    If DirekteOppgjor Then

                        ' For direct settlement the validity check uses the date selected in
                        ' lstDato, and column 12 stays empty when that list has no items.
                        ' Otherwise the line's own Dato is used.
                        If lstDato.Items.Count > 0 Then
                            arrGrid(i, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, sTakstIDRef, lstDato.SelectedItem.ToString(), InsuranceSystem, DirekteOppgjor, CInt(RC.Fields("ID").Value), False)
                        End If
                    Else
                        arrGrid(i, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, sTakstIDRef, RC.Fields("Dato").Value, InsuranceSystem, DirekteOppgjor, CInt(RC.Fields("ID").Value), False)
                    End If


                    ' For the frikort GIG types, m_Dekning adds the fee (Tot). Every other case
                    ' adds the refund. This step runs once per line, so each non-frikort line
                    ' clears the frikort date and office fields, including values restored from
                    ' TKassen.
                    Select Case iDRType
                        Case Norsk.OpusNRefType14.IT_GIGp2010, _
                            Norsk.OpusNRefType14.IT_GIGp2014, _
                            Norsk.OpusNRefType14.IT_GIGp2016
                            If chkFrikort08(RegnType).Checked Then
                                If RegnID = 0 Then
                                    ' Only a frikort date later than the OLE Automation zero date
                                    ' counts as set. The office is looked up only when the patient
                                    ' has a frikort number, and only for a new claim.
                                    If DateTime.Compare(m_FrikortDato, System.DateTime.FromOADate(0)) > 0 Then
                                        cboEgenandelDato.Value = m_FrikortDato
                                        If Not objPas.PasFKNr = "" Then
                                            HentTK2(CInt(objPas.PasFKNr))
                                        End If
                                    End If
                                End If
                                If Feil = True Then
                                    m_Dekning = m_Dekning + Tot
                                End If
                            Else
                                cboEgenandelDato.Value = Nothing
                                txtEgenandelTK.Text = ""
                                If Feil = True Then
                                    m_Dekning = m_Dekning + Ref
                                End If
                            End If
                        Case Else
                            cboEgenandelDato.Value = Nothing
                            txtEgenandelTK.Text = ""
                            If Feil = True Then
                                m_Dekning = m_Dekning + Ref
                            End If
                    End Select

                    ' Teeth above zero are joined with commas across lines, so teeth 11 and 12
                    ' give "11,12".
                    If iDRType = Norsk.OpusNRefType14.IT_YrkesSkadeTrygdRegning_Krav Then  ' Yrkestilsagn
                        If BNum(RC.Fields("Tann").Value) > 0 Then
                            If i = 0 Then
                                sTenner = RC.Fields("Tann").Value
                            Else
                                If sTenner = "" Then
                                    sTenner = RC.Fields("Tann").Value
                                Else
                                    sTenner = sTenner + ("," & RC.Fields("Tann").Value)
                                End If
                            End If
                        End If
                    End If

                    Select Case iDRType

                        Case Norsk.OpusNRefType14.IT_GIGp2010, _
                            Norsk.OpusNRefType14.IT_GIGp2014, _
                            Norsk.OpusNRefType14.IT_GIGp2016

                            ' The multiplier is CodeX when the rate uses a count and CodeX is
                            ' above 1, otherwise 1. It is used in the step limit and own share
                            ' below.
                            Dim iKurs As Integer
                            If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(RC.Fields("Kode").Value))) = True And DataKonv.IkkeNullTall(RC.Fields("CodeX").Value) > 1 Then
                                iKurs = CStr(RC.Fields("CodeX").Value)
                            Else
                                iKurs = 1
                            End If
                            ' When Hon is below (RefBel - RefHon) times the count, only part of
                            ' this step's fee is on the claim, and the own share becomes (FKHon2 -
                            ' refund) times the count. Example: RefBel 1000, RefHon 200 and count 2
                            ' give a limit of 1600. Hon 1200 is below it, so FKHon2 500 and FKHon
                            ' 300 give an own share of 400. This replaces any own share
                            ' already added for the line above.
                            If BNum(RC.Fields("Hon").Value) < (RC.Fields("RefBel").Value - RC.Fields("RefHon").Value) * iKurs Then
                                ' Ikke all regninka i dette trinnet er med.
                                Dim nForrige As Double = n
                                ' The refund side follows the same DirekteOppgjor choice as the
                                ' refund column.
                                If DirekteOppgjor Then
                                    n = (BNum(RC.Fields("FKHon2").Value) - BNum(RC.Fields("FKHon").Value)) * iKurs
                                Else
                                    n = (BNum(RC.Fields("FKHon2").Value) - BNum(RC.Fields("FKHon1").Value)) * iKurs
                                End If

                                ' If the step's own share is zero, the value written earlier stays
                                ' in column 11 and in m_Egen.
                                If n <> 0 Then
                                    arrGrid(i, 11) = n ' Eget 2 desimalers kalkuleringsfelt - ikke eget felt i frmNotrygdDekning
                                    If Feil = True Then
                                        m_Egen = m_Egen - nForrige + n
                                    End If
                                End If
                            End If
                    End Select
                End If

                ' i indexes the grid and nnTeller counts rows for the label. Both grow together,
                ' and nnTeller starts at the Long default of 0.
                i = i + 1
                nnTeller = nnTeller + 1
                ' Behandle neste journal-post
                System.Windows.Forms.Application.DoEvents()
                ' DoEvents on each row keeps the form responsive during long reads before moving
                ' to the next record.
                RC.MoveNext()
            Loop
            ' Column totals: txtSum3 shows the refunds, txtSum2 the fees and txtSum4 the own
            ' shares. m_Dekning is not shown here.
            lblLinjer.Text = "Antall linjer: " & CStr(nnTeller)
            txtSum3.Text = CStr(m_Ref)
            txtSum2.Text = CStr(m_Hon)
            txtSum4.Text = CStr(m_Egen)

            ' After the loop only IT_Bidrag does more work, and only for a new claim. The other
            ' types listed are skipped on purpose.
            Select Case iDRType
                Case 0 ' None
                    '
                Case Norsk.OpusNRefType14.IT_GTbFp2014, _
                    Norsk.OpusNRefType14.IT_GKbEp2014, _
                    Norsk.OpusNRefType14.IT_GIGp2016, _
                    500

                    ' Gjøres ikke her

                Case Norsk.OpusNRefType14.IT_Bidrag


                    ' - - Tilsagnsdatoen ligger på første journal-posten
                    If RegnID = 0 Then
                        ' Bidrag ved ekstremprotetikk
                        frameYrke.Visible = True

                        ' The TSIDs of the counted lines become the list passed to the date
                        ' lookups. If none of those lines had a TSID, no dates are looked up.
                        sWhere = CSVFromCol(cols)
                        If sWhere <> "" Then

                            ' The call with False gives the grant date, which fills both
                            ' grant-date controls. The call with True gives the supplementary
                            ' date. Each control is filled only when the result parses as a date.
                            sKrav = Norsk.SisteDatoTilsagnStonadBidrag(False, sWhere)
                            If IsDate(sKrav) Then
                                chkVedtakTilsagn.Checked = True
                                cboDatoVedtakTilsagn.Value = CDate(sKrav)
                                cboYrkeVedtakDato.Value = CDate(sKrav)
                            End If

                            sKrav = Norsk.SisteDatoTilsagnStonadBidrag(True, sWhere)
                            If IsDate(sKrav) Then
                                chkTilleggssøknad.Checked = True
                                cboDatoVedtakTilleggssøknad.Value = CDate(sKrav)
                            End If
                        End If

                        ' The collected teeth fill the field only when it is still empty.
                        If sTenner <> "" And txtYrkeTenner.Text = "" Then
                            txtYrkeTenner.Text = sTenner
                        End If

                    End If
            End Select
        Else
            ' When no lines are found, the grid is cleared and OK stays disabled.
            arrGrid.Clear()
            cmdOK.Enabled = False
        End If
        RC.Close()
        RC = Nothing

        CN.Close()
        CN = Nothing


        ' Grid columns are set up only for IS2022, before the data is bound. They are resized
        ' after Rebind.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2022
                IniGridCols13(RegnType)
        End Select
        ' FetchRowStyles makes the grid ask for a style for each row as it draws.
        TDBGrid.FetchRowStyles = True
        uKurr = ""
        ' The grid is bound to a table built from arrGrid. Rebind(True) then redraws it with the
        ' new rows.
        TDBGrid.DataSource = arrGrid.DataTable()
        TDBGrid.Rebind(True)

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2022
                ResizeGridCols13(CInt(RegnType))
        End Select
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()
        Exit Sub

' ErrMod.VisErr reports the error with the method name. Each object is closed only if it is still
' open, so no object is closed twice.
ErrHandler:
        Call ErrMod.VisErr("frmNOTrygdRegning.VisData22")
        If Not RC Is Nothing Then
            If RC.State <> ObjectStateEnum.adStateClosed Then RC.Close()
            RC = Nothing
        End If
        If Not RC2 Is Nothing Then
            If RC2.State <> ObjectStateEnum.adStateClosed Then RC2.Close()
            RC2 = Nothing
        End If
        If Not CN Is Nothing Then
            If CN.State <> ObjectStateEnum.adStateClosed Then CN.Close()
            CN = Nothing
        End If

    End Sub

End Class
End Namespace
