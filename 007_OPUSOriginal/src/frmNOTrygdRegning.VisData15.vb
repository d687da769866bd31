' Fills the journal-line grid on the refund form for one bill type (RegnType) and one insurance
' system, working in one of two modes. When RegnID is 0, it builds a filtered query for journal
' lines that have no TKassen link yet, and sets the next partial-settlement number from the
' SisteTDel… functions. When RegnID is nonzero, it reads the linked TKassen header into the form
' controls and then loads the lines that carry that header's ID in TVRID. Each line then becomes a
' 13-cell grid row, and the form-level totals m_Ref, m_Hon, m_Egen and m_Dekning are summed over
' lines not listed in m_IkkeTaMed. The grid columns are then set up, bound and sized.
Imports ADODB
Imports C1.Win.C1TrueDBGrid
Imports OPUS.Original.frmNOTrygdRegning
Imports OPUS.Helfo
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase

    'Populerer grid med egnet data for aktuell refusjonstype



    Private Sub VisData15(ByVal RegnType As Long, _
                          ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, _
                          Optional ByVal _Dato As String = "", _
                          Optional ByVal KeepIDC10 As Boolean = False)

        ' Row index into arrGrid for the line loop; it is also used as the loop counter when
        ' searching cboBehForm, so it is set back to 0 before the line loop starts.
        Dim lTek As Long
        ' Counts the lines read from the recordset; the count is shown in lblLinjer. It starts at
        ' 0 on each call.
        Dim lCount As Long
        Dim Sql2 As String
        Dim TakstID As String = ""

        ' Highest partial-settlement or bill number returned by a SisteTDel… function; the form
        ' shows DelOID + 1. If no Case matches the InsuranceSystem, it stays 0 and the box shows
        ' 1.
        Dim DelOID As Long
        ' strDeb, sqlRk, sqlDato and sqlTap are WHERE fragments, each beginning with " AND", that
        ' are appended to the new-bill query; an empty fragment adds no filter.
        Dim strDeb As String = ""
        Dim sqlRk As String = ""
        Dim sqlDato As String = ""
        Dim sqlTap As String = ""

        ' Comma-separated Tann values collected for RegnType 4 and copied into txtYrkeTenner after
        ' the loop.
        Dim PasYrke As String = ""

        Dim RsJ As Recordset

        ' Per-line amounts: mRef is the refund (FKHon or FKHon1), mHon2 is FKHon2, and mEgen is
        ' the patient share derived from the two.
        Dim mRef As Double, mHon2 As Double, mEgen As Double
        ' True while the current line is not found in m_IkkeTaMed; only lines where it stays True
        ' add to the totals and can enable cmdOK.
        Dim IkkeTaMed As Boolean
        ' TSID of an included line; positive values are collected in privReturnCol.
        Dim lSubID As Long
        Dim lAntall As Integer
        Dim BehFormID As Long
        ' Holds the TSIDs of included lines; for RegnType 4 on a new bill it is turned into CSV
        ' for the decision-date lookups after the loop.
        Dim privReturnCol As Collection

        ' Any runtime error jumps to InitErr_Renamed, which reports it under this method's name.
        ' The handler closes the open recordset and connection and restores the cursor; the other
        ' steps after the failing line do not run.
        On Error GoTo InitErr_Renamed
        Dim Idx As Integer = RegnType ' fremtidig endring


        ' A value that is not a date becomes empty, so no single-day filter is added and new-bill
        ' lines are ordered by Dato instead of BehDato.
        If Not IsDate(_Dato) Then
            _Dato = ""
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' A new collection on each call keeps TSIDs from an earlier load out of this one.
        privReturnCol = New Collection

        ' cmdOK starts disabled and is enabled again only when the loop finds at least one
        ' included line.
        Me.cmdOK.Enabled = False
        chkVedtakTilsagn.Checked = False
        cboDatoVedtakTilsagn.Text = ""
        txtAnbefaltBeløpTilsagn.Text = ""
        chkTilleggssøknad.Checked = False
        cboDatoVedtakTilleggssøknad.Text = ""
        txtAnbefaltBeløpTilleggssøknad.Text = ""
        txtBeløpTidligereFakturert.Text = ""
        chkTimeMedEnSekretær.Checked = False
        chkTimeMedEkstraSekretær.Checked = False

        ' Partial settlement is checked by default on every load; the number box is emptied here
        ' and refilled below.
        chkDeloppgjør.Checked = True
        txtDeloppgjørNummer.Text = ""
        cboDatoForrigeDeloppgjør.Text = ""

        txtBeløpTidligereFakturert.Text = ""
        txtSum2.Text = ""
        txtSum3.Text = ""
        txtSum4.Text = ""

        lblLinjer.Text = ""

        ' Lets the cleared controls repaint before the database work starts.
        System.Windows.Forms.Application.DoEvents()

        Dim Sql As String
        ' A separate connection is built from AdoCon's connection string; it is closed at the end
        ' of the method or in the error handler.
        Dim DB As New ADODB.Connection

        DB.ConnectionString = AdoCon.ConnectionString
        DB.Open()

        ' RegnID 0 means a new bill, which is built from unlinked journal lines. Any other value
        ' loads an existing bill through its TKassen header.
        If RegnID = 0 Then
            '-Eksisterende regning ikke funnet

            '--------------
            Select Case RegnType 'Legger til ID linje
                ' Type 0 leaves before the grid is reset, so the grid, totals and bindings keep
                ' whatever they held before the call.
                Case 0
                    DB.Close()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                ' Types 7, 16 and 18 prefill the diagnosis and ICD10 from the patient's newest
                ' journal row with Kode 29391 and a non-null ICD10, and then set the filter and
                ' the next partial number for their type.
                Case 7, 16, 18
                    arrGrid.ReDim(0, 0, 0, 12)
                    Dim RsRef08 As New ADODB.Recordset

                    ' Sorting by Dato descending puts the newest matching row first, and the EOF
                    ' check then reads only that row.
                    Sql = "Select ID, Tekst,ICD10 " & _
                          "From Journal " & _
                          "Where Kode=" & 29391 & " And PID=" & GLBPID & " " & _
                          "AND (NOT (ICD10 IS NULL)) " & _
                          "Order By Dato DESC"
                    RsRef08.Open(Sql, DB, _
                                      CursorTypeEnum.adOpenKeyset, _
                                      LockTypeEnum.adLockOptimistic)
                    If Not RsRef08.EOF Then
                        txtICD10.Text = BStr(RsRef08.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(RsRef08.Fields("Tekst").Value)
                    End If

                    ' For type 7, sqlRk limits lines to the Refusjon value held as ItemData of the
                    ' selected lstDekningsgrad08 entry; with no selection the filter becomes
                    ' Refusjon = 0 and no number is computed, so the number box stays empty.
                    If RegnType = 7 Then
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            '-Dekningsgrad er satt
                            'Legger til Refusjon
                            sqlRk = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            '-Dekningsgrad mangler
                            sqlRk = " AND Refusjon = 0"
                        End If

                        ' Direct settlement reads the last number from SisteTDelOppgjorNummer…,
                        ' and otherwise from SisteTDelRegningNummer…. The 15 or 16 variant follows
                        ' InsuranceSystem. Example: a returned 3 shows 4 in the number box.
                        If DirekteOppgjor Then
                            ' ---------------------------------------------
                            '  2.  Find DO regnr  <------------
                            '
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case OpusNInsuranceSystem.IS2015
                                        DelOID = [Norsk].SisteTDelOppgjorNummer15( _
                                                GLBPID, _
                                                lRid, _
                                                0, _
                                                RegnType, _
                                                VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                    Case OpusNInsuranceSystem.IS2016
                                        DelOID = [Norsk].SisteTDelOppgjorNummer16(GLBPID, _
                                            lRid, _
                                            0, _
                                            RegnType, _
                                            VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                ' The Long result is converted to text implicitly when assigned to
                                ' the text box.
                                txtDeloppgjørNummer.Text = DelOID + 1
                            End If

                        Else
                            '-Direkteoppgjør ikke satt
                            ' ---------------------------------------------
                            '  2.  Find ikke-DO regnr
                            '

                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case OpusNInsuranceSystem.IS2015
                                        DelOID = SisteTDelRegningNummer15(GLBPID, _
                                                lRid, _
                                                0, _
                                                RegnType, _
                                                VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                    Case OpusNInsuranceSystem.IS2016
                                        DelOID = SisteTDelRegningNummer16( _
                                            GLBPID, _
                                            lRid, _
                                            0, _
                                            RegnType, _
                                            VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = DelOID + 1
                            End If


                        End If
                    End If

                    ' For type 18, an ItemData of 100 keeps only lines with nonzero ForhojdErs,
                    ' and any other ItemData keeps lines where it is 0. Unlike type 7, no
                    ' selection adds no filter at all, and the number box stays empty.
                    If RegnType = 18 Then
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            '-Dekningsgrad er satt
                            'Legger til Refusjon
                            If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                                '-100%
                                sqlRk = " AND ForhojdErs <> 0"
                            Else
                                sqlRk = " AND ForhojdErs = 0"
                            End If
                        End If

                        If DirekteOppgjor Then
                            ' ---------------------------------------------
                            '  2.  Find DO regnr  <------------
                            '
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case OpusNInsuranceSystem.IS2015
                                        DelOID = [Norsk].SisteTDelOppgjorNummer15( _
                                                GLBPID, _
                                                lRid, _
                                                0, _
                                                RegnType, _
                                                VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                    Case OpusNInsuranceSystem.IS2016
                                        DelOID = [Norsk].SisteTDelOppgjorNummer16( _
                                                GLBPID, _
                                                lRid, _
                                                0, _
                                                RegnType, _
                                                VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = DelOID + 1
                            End If

                        Else
                            '-Direkteoppgjør ikke satt
                            ' ---------------------------------------------
                            '  2.  Find ikke-DO regnr
                            '

                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case OpusNInsuranceSystem.IS2015
                                        DelOID = SisteTDelRegningNummer15( _
                                                GLBPID, _
                                                lRid, _
                                                0, _
                                                RegnType, _
                                                VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                    Case OpusNInsuranceSystem.IS2016
                                        DelOID = SisteTDelRegningNummer16( _
                                                GLBPID, _
                                                lRid, _
                                                0, _
                                                RegnType, _
                                                VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = DelOID + 1
                            End If


                        End If
                    End If

                    ' Type 16 always computes the next number, because it passes the fixed Ref0
                    ' instead of a list selection.
                    If RegnType = 16 Then
                        If DirekteOppgjor Then
                            ' ---------------------------------------------
                            '  2.  Find DO regnr  <------------
                            '
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2015
                                    DelOID = [Norsk].SisteTDelOppgjorNummer15( _
                                            GLBPID, _
                                            lRid, _
                                            0, _
                                            RegnType, _
                                    [Norsk].OpusNRefusion.Ref0)
                                Case OpusNInsuranceSystem.IS2016
                                    DelOID = [Norsk].SisteTDelOppgjorNummer16( _
                                            GLBPID, _
                                            lRid, _
                                            0, _
                                            RegnType, _
                                    [Norsk].OpusNRefusion.Ref0)
                            End Select
                            txtDeloppgjørNummer.Text = DelOID + 1

                        Else
                            '-Direkteoppgjør ikke satt
                            ' ---------------------------------------------
                            '  2.  Find ikke-DO regnr
                            '
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2015
                                    DelOID = SisteTDelRegningNummer15( _
                                            GLBPID, _
                                            lRid, _
                                            0, _
                                            RegnType, _
                                            OpusNRefusion.Ref0)
                                Case OpusNInsuranceSystem.IS2016
                                    DelOID = SisteTDelRegningNummer16( _
                                            GLBPID, _
                                            lRid, _
                                            0, _
                                            RegnType, _
                                            OpusNRefusion.Ref0)
                            End Select
                            txtDeloppgjørNummer.Text = DelOID + 1
                        End If
                    End If
                ' All other types keep the diagnosis only when KeepIDC10 is True. They always use
                ' the …13 numbering functions with Ref0, whatever the InsuranceSystem.
                Case Else
                    arrGrid.ReDim(0, 0, 0, 12)
                    If Not KeepIDC10 Then
                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If

                    ' The next number here uses only the direct-settlement flag; no refund-rate
                    ' filter (sqlRk) is set for these types.
                    If DirekteOppgjor Then
                        ' ---------------------------------------------
                        '  2.  Find DO regnr  <------------
                        '
                        DelOID = [Norsk].SisteTDelOppgjorNummer13( _
                                GLBPID, _
                                lRid, _
                                0, _
                                RegnType, _
                        OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = DelOID + 1
                    Else
                        '-Direkteoppgjør ikke satt
                        ' ---------------------------------------------
                        '  2.  Find ikke-DO regnr
                        '
                        DelOID = SisteTDelRegningNummer13( _
                                GLBPID, _
                                lRid, _
                                0, _
                                RegnType, _
                        OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = DelOID + 1
                    End If
            End Select
            'Velger å la være å spesialbehandle de andre regningstypene

            '----------------
            If DirekteOppgjor Then
                '-Direkte oppgjør

                'Bruker Frikort sjekkes bare på reg11, 12 og 18
                Select Case CInt(RegnType)
                    ' Under direct settlement, types 11, 12 and 18 with their frikort box checked
                    ' take only Debitering 'F' lines that have FKHon. All other cases take
                    ' Debitering 'D'. UseFrikort records which choice was made.
                    Case 11, 12, 18
                        ' chkFrikort08 is indexed by the bill type, so each of types 11, 12 and 18
                        ' has its own checkbox.
                        If chkFrikort08(RegnType).Checked Then
                            strDeb = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                            UseFrikort = True
                        Else
                            strDeb = " AND Debitering IN ('D')"
                            UseFrikort = False
                        End If
                    Case Else
                        strDeb = " AND Debitering IN ('D')"
                        UseFrikort = False
                End Select
            Else
                ' Without direct settlement, checked frikort types take 'F' lines with FKHon1, and
                ' everything else takes lines whose Debitering is null or empty; UseFrikort is
                ' left unchanged on this path.
                Select Case CInt(RegnType)
                    Case 11, 12, 18
                        If chkFrikort08(RegnType).Checked Then
                            strDeb = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                        Else
                            strDeb = " AND (Debitering IS NULL OR Debitering IN (''))"
                        End If
                    Case Else
                        strDeb = " AND (Debitering IS NULL OR Debitering IN (''))"
                End Select
            End If


            ' The two bounds come from the same parsed day, so a time stored on BehDato falls
            ' inside the range.
            If _Dato <> "" Then
                ' The whole day: from 00:00:00 up to, but not including, 00:00:00 of the next day.
                sqlDato = " AND (BehDato >= " & _
                          DataKonv.sqlDato(CDate(_Dato), False, "00:00:00") & _
                          ") AND (BehDato < " & _
                          DataKonv.sqlDato(DateAdd(DateInterval.Day, 1, CDate(_Dato)), False, "00:00:00") & ")"
            End If

            ' With Begge no OrgKode filter is added; IkkeTilbakefort keeps rows where OrgKode is
            ' null, and Tilbakefort keeps rows where it is set. Any other value leaves sqlTap
            ' empty.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    sqlTap = ""  ' Visa bägge typer
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    sqlTap = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    sqlTap = " AND (NOT (OrgKode IS NULL)) "
            End Select

            'Endring for direkteoppgjør
            Sql = "SELECT * FROM Journal WHERE "
            ' A positive lBID limits the lines to that BID; 0 or less includes lines of every BID.
            If lBID > 0 Then
                Sql = Sql & "BID = " & lBID & " AND "
            End If

            ' New-bill lines must match RID, PID and InsuranceSystem, and must have Kode above 0,
            ' a Hon or FKHon value, no TVRID and a status outside P and STP. Fordeling LIKE the
            ' type number has no wildcard, so it works as an exact text match.
            Sql = Sql & "RID = " & lRid & _
            " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL)" & _
                        " AND Fordeling LIKE '" & RegnType & "'" & strDeb & _
                        sqlRk & sqlDato & sqlTap & _
                        " AND TVRID IS NULL AND (NOT STATUS IN('P','STP'))" & _
            " AND Journal.InsuranceSystem=" & InsuranceSystem

            ' A single-day load is ordered by treatment date; otherwise lines are ordered by Dato.
            If _Dato <> "" Then
                Sql = Sql & " ORDER BY BehDato"
            Else

                Sql = Sql & " ORDER BY Dato"
            End If

        Else
            ' Finds the TKassen header through the journal row whose ID is RegnID; that row's
            ' TVRID points to TKassen.ID.
            Sql = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID" & _
                  " WHERE Journal.ID = " & RegnID


            Dim TK As Recordset
            TK = New Recordset
            ' Forward-only and read-only, because the header row is read once.
            TK.Open(Sql, _
                    DB, _
                    CursorTypeEnum.adOpenForwardOnly, _
                    LockTypeEnum.adLockReadOnly)

            ' When no header is found, lTVRID is cleared, so the line query below loads no lines.
            If TK.EOF = False Then

                ' lTVRID is the header ID that selects the bill's lines in the line query below.
                lTVRID = CInt(IkkeNullTall(TK.Fields("ID").Value))

                Select Case CInt(RegnType)
                    ' Type 0 closes the header and the connection and leaves with the grid
                    ' untouched, the same as on the new-bill path.
                    Case 0
                        TK.Close()
                        DB.Close()
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    ' These types restore the patient fields, partial-settlement number, earlier
                    ' invoiced amount and date, and the final-settlement flag from the header.
                    Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24
                        arrGrid.ReDim(0, 0, 0, 12)
                        txtDiagnose.Text = IkkeNull(TK.Fields("PasDiagnose").Value)
                        txtICD10.Text = IkkeNull(TK.Fields("PasICD10").Value)
                        ' NyPasient is compared with True directly, so any other value clears the
                        ' checkbox.
                        If TK.Fields("NyPasient").Value = True Then
                            chkNyPasient.Checked = True
                        Else
                            chkNyPasient.Checked = False
                        End If
                        txtForrigeTannlege.Text = IkkeNull(TK.Fields("PasForrigeTannlege").Value)
                        cboEgenandelDato.Text = IkkeNull(TK.Fields("PasFriKortDato").Value)
                        txtEgenandelTK.Text = IkkeNull(TK.Fields("PasFrikortTrygdekontor").Value)


                        txtHPR.Text = BStr(TK.Fields("HPR").Value)
                        ' A Rettighet of 0 selects option 1, and any other value selects option 0;
                        ' DirekteGiro below uses the same mapping.
                        If TK.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If

                        ' DirekteGiro is restored only without direct settlement; under direct
                        ' settlement the options keep their current state.
                        If DirekteOppgjor = False Then
                            If TK.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                        ' Sql is used here as a temporary for the number text; it is overwritten
                        ' by the line query before it is run.
                        Sql = IkkeNull(TK.Fields("DelOppgjorNr").Value)
                        ' -- direkteoppgjor
                        txtDeloppgjørNummer.Text = Sql
                        'DeloppgjorNr
                        txtBeløpTidligereFakturert.Text = IkkeNullTall(TK.Fields("DelOppgjorTidlFakturert").Value)
                        'DeloppgjorTidlFakturert
                        If IsDate(TK.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = TK.Fields("DelOppgjorTidlDato").Value
                        End If

                        chkSluttOppgjor.Checked = CBool(TK.Fields("SluttRegning").Value)
                        'SluttRegning


                    Case 7 'Ortodonti
                        ' Type 7 restores the partial-settlement fields, diagnosis, HPR, Rettighet
                        ' and DirekteGiro, but not the frikort, NyPasient or SluttRegning fields.
                        arrGrid.ReDim(0, 0, 0, 12)
                        Sql = IkkeNull(TK.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = Sql
                        'DeloppgjorNr

                        txtBeløpTidligereFakturert.Text = IkkeNullTall(TK.Fields("DelOppgjorTidlFakturert").Value)
                        'DeloppgjorTidlFakturert

                        If IsDate(TK.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = IkkeNull(TK.Fields("DelOppgjorTidlDato").Value)
                        End If


                        'DeloppgjorTidlDato

                        txtDiagnose.Text = IkkeNull(TK.Fields("PasDiagnose").Value)
                        txtICD10.Text = IkkeNull(TK.Fields("PasICD10").Value)

                        txtHPR.Text = BStr(TK.Fields("HPR").Value)
                        If TK.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If DirekteOppgjor = False Then
                            If TK.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                    Case Else
                        ' The remaining types restore the number and previous date but not
                        ' DelOppgjorTidlFakturert, which stays empty from the reset at the start.
                        arrGrid.ReDim(0, 0, 0, 12)
                        Sql = IkkeNull(TK.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = Sql
                        'DeloppgjorNr


                        If IsDate(TK.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = IkkeNull(TK.Fields("DelOppgjorTidlDato").Value)
                        End If
                        'DeloppgjorTidlDato
                        txtDiagnose.Text = IkkeNull(TK.Fields("PasDiagnose").Value)
                        txtICD10.Text = IkkeNull(TK.Fields("PasICD10").Value)

                        txtHPR.Text = BStr(TK.Fields("HPR").Value)
                        If TK.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If DirekteOppgjor = False Then
                            If TK.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                End Select

                ' The refund-rate lists and the secretary checkboxes are disabled once a header is
                ' loaded; this method does not enable them again.
                lstDekningsgrad08.Enabled = False
                lstDekningsgrad08F.Enabled = False

                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False

                ' Inside this branch RegnID is nonzero, so this test also leaves out negative
                ' values. It fills cboBehForm for the header's RegningType and then selects the
                ' entry whose ItemData equals the header's BehForm ID.
                If RegnID > 0 Then
                    FillNoBehForm(TK.Fields("RegningType").Value)
                    '-Fyller cboBehForm med verdi
                    BehFormID = GetBehFormIDFraKode(BStr(TK.Fields("BehForm").Value))
                    ' If no entry matches, the selection and txtSykdomslistepunkt keep their
                    ' earlier values.
                    For lTek = 0 To cboBehForm.Items.Count - 1
                        If VB6.GetItemData(cboBehForm, lTek) = BehFormID Then
                            cboBehForm.SelectedIndex = lTek
                            ' Sykdomslistepunkt is shown only when the treatment-form code for the
                            ' matched ID is "1", and is cleared otherwise.
                            If GetBehFormKodeFraID(BehFormID) = "1" Then
                                txtSykdomslistepunkt.Text = BStr(TK.Fields("Sykdomslistepunkt").Value)
                            Else
                                txtSykdomslistepunkt.Text = ""
                            End If
                            Exit For
                        End If
                    Next

                    ' Type 4 shows frameYrke and restores the teeth text and the decision date
                    ' from the header.
                    If RegnType = 4 Then
                        frameYrke.Visible = True
                        txtYrkeTenner.Text = BStr(TK.Fields("Tenner").Value)
                        If IsDate(TK.Fields("Tilsagndato").Value) Then
                            cboYrkeVedtakDato.Value = TK.Fields("Tilsagndato").Value
                        End If
                    End If
                End If

            Else
                ' With lTVRID at 0, the line query matches only lines with TVRID 0.
                lTVRID = 0
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
            End If

            ' The header is closed before the line query is built, because all its values have
            ' been copied to controls.
            TK.Close()
            TK = Nothing
            ' An existing bill's lines are chosen only by InsuranceSystem and TVRID, leaving out
            ' Kode 32000, 32001 and 22400; the new-bill filters do not apply.
            Sql = "SELECT * FROM Journal WHERE " & _
                         "InsuranceSystem=" & InsuranceSystem & _
                         " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
        End If
        '-------------------------------------------------------------------------------------

        lTek = 0
        ' The grid and the form-level totals are reset so they reflect only this load. m_Tekniker,
        ' m_Tid and m_Tillegg are only zeroed here.
        arrGrid.ReDim(0, 0, 0, 12)
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0
        System.Windows.Forms.Application.DoEvents()


        ' The same code reads either query, so both must return the Journal columns used below.
        RsJ = New Recordset
        RsJ.Open(Sql, DB, _
                                   CursorTypeEnum.adOpenForwardOnly, _
                                   LockTypeEnum.adLockReadOnly)


        Dim KodeX As Long

        ' An empty result clears the grid and keeps cmdOK disabled; the totals and lblLinjer are
        ' then not updated.
        If RsJ.EOF = False Then
            Do While RsJ.EOF = False

                Select Case RegnType
                    ' Type 500 grows the grid by ReDim to lTek rows instead of appending. It fills
                    ' no tooth or patient-share cells, and m_Dekning takes the refund.
                    Case 500 '    Kreditnota tvungen tilbakeført
                        arrGrid.ReDim(0, lTek, 0, 12)
                        arrGrid(lTek, 0) = IkkeNullTall(RsJ.Fields("ID").Value)

                        IkkeTaMed = True
                        arrGrid(lTek, 1) = "+"
                        ' A line whose ID is listed in m_IkkeTaMed is marked "-" and left out of
                        ' every total; all other lines are marked "+".
                        For Each IkkeTaMedNr As Object In m_IkkeTaMed
                            If IkkeTaMedNr = arrGrid(lTek, 0) Then
                                arrGrid(lTek, 1) = "-"
                                IkkeTaMed = False
                                Exit For
                            End If
                        Next

                        '-Kan utføres kun dersom det er en journallinje
                        If IkkeTaMed Then
                            ' One included line is enough to enable cmdOK.
                            Me.cmdOK.Enabled = True
                        End If


                        '-Markerer følger noe
                        If IkkeNullTall(RsJ.Fields("TSID").Value) > 0 Then
                            arrGrid(lTek, 2) = "s"
                        End If

                        ' Column 3 holds the provider number looked up from the line's BID.
                        arrGrid(lTek, 3) = GetProviderNo(RsJ.Fields("BID").Value)

                        ' Column 4 holds BehDato as a short date, or Dato when BehDato is empty.
                        Sql = Format(IkkeNull(RsJ.Fields("BehDato").Value), "Short Date")
                        If Sql = "" Then
                            Sql = Format(IkkeNull(RsJ.Fields("Dato").Value), "Short Date")
                        End If
                        arrGrid(lTek, 4) = Sql
                        ' Column 8 holds UtskTekst when it is not DB null and Tekst otherwise, cut
                        ' to 60 characters.
                        If IsDBNull(RsJ.Fields("UtskTekst").Value) Then
                            arrGrid(lTek, 8) = Strings.Left(IkkeNull(RsJ.Fields("Tekst").Value), 60)
                        Else
                            arrGrid(lTek, 8) = Strings.Left(IkkeNull(RsJ.Fields("UtskTekst").Value), 60)
                        End If

                        ' Only nonzero amounts are written, so zero fee or refund cells stay empty
                        ' in the grid.
                        mHon2 = IkkeNullTall(RsJ.Fields("FKHon2").Value)
                        If mHon2 <> 0 Then
                            arrGrid(lTek, 9) = mHon2
                            If IkkeTaMed Then
                                m_Hon = m_Hon + mHon2
                            End If
                        End If

                        ' The refund column uses FKHon under direct settlement and FKHon1
                        ' otherwise; the same choice is made for the other types below.
                        If DirekteOppgjor Then
                            mRef = IkkeNullTall(RsJ.Fields("FKHon").Value)
                        Else
                            mRef = IkkeNullTall(RsJ.Fields("FKHon1").Value)
                        End If
                        If mRef <> 0 Then
                            arrGrid(lTek, 10) = mRef
                            If IkkeTaMed Then
                                m_Ref = m_Ref + mRef
                            End If
                        End If

                        ' TakstIDRef fills column 6 and is kept in TakstID for the validity check
                        ' and the type-12 share rule.
                        Sql = IkkeNull(RsJ.Fields("TakstIDRef").Value)

                        TakstID = IkkeNull(RsJ.Fields("TakstIDRef").Value)

                        arrGrid(lTek, 6) = Sql

                        ' Column 7 shows a count only for rates where RateUsesNoOf is True and
                        ' CodeX is above 1, so a count of 1 stays blank.
                        KodeX = 0
                        If RateUsesNoOf(IkkeNullTall(RsJ.Fields("Kode").Value)) Then
                            KodeX = IkkeNullTall(RsJ.Fields("CodeX").Value)
                        End If
                        If KodeX > 1 Then
                            arrGrid(lTek, 7) = KodeX
                        End If

                        If IkkeTaMed Then
                            m_Dekning = m_Dekning + mRef
                        End If
                    Case Else

                        ' Each record adds one row, and lTek, raised once per record, is the row
                        ' index written to.
                        arrGrid.AppendRows()
                        arrGrid(lTek, 0) = IkkeNullTall(RsJ.Fields("ID").Value)

                        IkkeTaMed = True
                        arrGrid(lTek, 1) = "+"

                        For Each IkkeTaMedNr As Object In m_IkkeTaMed
                            If IkkeTaMedNr = arrGrid(lTek, 0) Then
                                arrGrid(lTek, 1) = "-"
                                IkkeTaMed = False
                                Exit For
                            End If
                        Next

                        '-Kan utføres kun dersom det er en journallinje
                        If IkkeTaMed Then
                            Me.cmdOK.Enabled = True
                            ' Positive TSIDs of included lines are passed to UpdateCollection with
                            ' privReturnCol for the type-4 lookups after the loop.
                            lSubID = CLng(IkkeNullTall(RsJ.Fields("TSID").Value))
                            If lSubID > 0 Then
                                UpdateCollection(privReturnCol, lSubID, True)
                            End If
                        End If

                        If IkkeNullTall(RsJ.Fields("TSID").Value) > 0 Then
                            arrGrid(lTek, 2) = "s"
                        End If

                        arrGrid(lTek, 3) = GetProviderNo(RsJ.Fields("BID").Value)


                        Sql = Format(IkkeNull(RsJ.Fields("BehDato").Value), "Short Date")
                        If Sql = "" Then
                            Sql = Format(IkkeNull(RsJ.Fields("Dato").Value), "Short Date")
                        End If
                        arrGrid(lTek, 4) = Sql
                        ' Column 5 holds the tooth value, which type 500 rows do not fill.
                        arrGrid(lTek, 5) = IkkeNull(RsJ.Fields("Tann").Value)

                        Sql = IkkeNull(RsJ.Fields("TakstIDRef").Value)

                        TakstID = IkkeNull(RsJ.Fields("TakstIDRef").Value)

                        arrGrid(lTek, 6) = Sql

                        KodeX = 0
                        If RateUsesNoOf(IkkeNullTall(RsJ.Fields("Kode").Value)) Then
                            KodeX = IkkeNullTall(RsJ.Fields("CodeX").Value)
                        End If
                        If KodeX > 1 Then
                            arrGrid(lTek, 7) = KodeX
                        End If

                        If IsDBNull(RsJ.Fields("UtskTekst").Value) Then
                            arrGrid(lTek, 8) = Strings.Left(IkkeNull(RsJ.Fields("Tekst").Value), 60)
                        Else
                            arrGrid(lTek, 8) = Strings.Left(IkkeNull(RsJ.Fields("UtskTekst").Value), 60)
                        End If

                        If DirekteOppgjor Then
                            mRef = IkkeNullTall(RsJ.Fields("FKHon").Value)
                        Else
                            mRef = IkkeNullTall(RsJ.Fields("FKHon1").Value)
                        End If

                        If mRef <> 0 Then
                            arrGrid(lTek, 10) = mRef
                            If IkkeTaMed Then
                                m_Ref = m_Ref + mRef
                            End If
                        End If
                        ' Ref50 lines round FKHon2 with Math.Round, which rounds halves to the
                        ' even neighbour; for example 412.5 becomes 412 and 413.5 becomes 414.
                        If RsJ.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                            mHon2 = Math.Round(IkkeNullTall(RsJ.Fields("FKHon2").Value))
                        Else
                            mHon2 = IkkeNullTall(RsJ.Fields("FKHon2").Value)
                        End If
                        If mHon2 <> 0 Then
                            arrGrid(lTek, 9) = mHon2
                            If IkkeTaMed Then
                                m_Hon = m_Hon + mHon2
                            End If
                        End If

                        '-Egenandel
                        If Not IsFrikortRef14(RegnType, "") Then
                            ' When IsFrikortRef14 is False, both branches set the share to 0 and
                            ' column 11 is not written here, although the count rule below may
                            ' still write it.
                            If RegnType = 9 Then
                                mEgen = 0
                            Else
                                mEgen = 0
                            End If
                        Else
                            ' Example: FKHon2 450.4 and a refund of 300 give a share of 450 − 300
                            ' = 150. 'F' lines, type 9 and type-12 rates 705 to 707 always get 0.
                            If BStr(RsJ.Fields("Debitering").Value) = "F" Then
                                mEgen = 0
                            Else
                                mEgen = Math.Round(mHon2) - mRef
                            End If
                            If RegnType = 9 Then
                                mEgen = 0
                            End If
                            '-Ortodonti
                            If RegnType = 12 Then
                                If TakstID = "705" Or _
                                    TakstID = "706" Or _
                                    TakstID = "707" Then
                                    mEgen = 0
                                End If
                            End If
                            ' Only a nonzero share is written to column 11 and added to m_Egen.
                            If mEgen <> 0 Then
                                '-Egenandel
                                arrGrid(lTek, 11) = mEgen
                                If IkkeTaMed Then
                                    m_Egen = m_Egen + mEgen
                                End If
                            End If
                        End If

                        ' Column 12 holds the result of Check_GyldigKombinasjon. Under direct
                        ' settlement the date comes from the selected lstDato item, so an item
                        ' must be selected; without a selection, the error handler takes over.
                        ' Otherwise the line's own Dato is used.
                        If DirekteOppgjor Then
                            arrGrid(lTek, 12) = Check_GyldigKombinasjon(GLBPID, _
                                                                        TakstID, _
                                                                        lstDato.SelectedItem.ToString, _
                                                                        InsuranceSystem, _
                                                                        DirekteOppgjor, _
                                                                        RsJ.Fields("ID").Value, _
                                                                        False)
                        Else
                            arrGrid(lTek, 12) = Check_GyldigKombinasjon(GLBPID, _
                                                                        TakstID, _
                                                                        CStr(RsJ.Fields("Dato").Value), _
                                                                        InsuranceSystem, _
                                                                        DirekteOppgjor, _
                                                                        RsJ.Fields("ID").Value, _
                                                                        False)
                        End If

                        'Sjekker frikort

                        Select Case CInt(RegnType)
                            ' For types 11, 12 and 18 with frikort checked, m_Dekning adds the
                            ' whole FKHon2 amount; in every other case it adds the refund.
                            Case 11, 12, 18
                                If chkFrikort08(RegnType).Checked Then
                                    ' On a new bill with a frikort date after the OLE zero date,
                                    ' that date is shown. HentTK2 is called when the patient has a
                                    ' frikort number. This runs again for every matching line.
                                    If RegnID = 0 AndAlso m_FrikortDato > Date.FromOADate(0) Then
                                        cboEgenandelDato.Value = m_FrikortDato
                                        If objPas.PasFKNr <> "" Then
                                            HentTK2(objPas.PasFKNr)
                                        End If
                                    End If
                                    If IkkeTaMed Then
                                        m_Dekning = m_Dekning + mHon2
                                    End If
                                Else
                                    ' Clearing the share date and office on each line keeps stale
                                    ' frikort details off bills that do not use them.
                                    cboEgenandelDato.Value = Nothing
                                    txtEgenandelTK.Text = ""
                                    If IkkeTaMed Then
                                        m_Dekning = m_Dekning + mRef
                                    End If
                                End If
                            Case Else
                                cboEgenandelDato.Value = Nothing
                                txtEgenandelTK.Text = ""

                                '-Sumerer enkelttimer
                                If IkkeTaMed Then
                                    m_Dekning = m_Dekning + mRef
                                End If

                        End Select

                        If RegnType = 4 Then
                            'Yrke
                            If BNum(RsJ.Fields("Tann").Value) > 0 Then
                                ' Tann values with a positive number are joined with commas.
                                ' Example: lines with 11, 0 and 21 give "11,21".
                                If lTek = 0 Then
                                    PasYrke = RsJ.Fields("Tann").Value
                                Else
                                    If PasYrke = "" Then
                                        PasYrke = RsJ.Fields("Tann").Value
                                    Else
                                        PasYrke += "," & RsJ.Fields("Tann").Value
                                    End If
                                End If
                            End If
                        End If

                        ' For types 11, 12 and 18, the rate-limit check below can replace the
                        ' share computed above.
                        Select Case RegnType
                            Case 11, 12, 18
                                ' The count comes from CodeX only when the rate uses a count and
                                ' CodeX is above 1; otherwise it is 1.
                                If RateUsesNoOf(IkkeNullTall(RsJ.Fields("Kode").Value)) And (IkkeNullTall(RsJ.Fields("CodeX").Value) > 1) Then
                                    lAntall = CInt(CStr(RsJ.Fields("CodeX").Value))
                                Else
                                    lAntall = 1
                                End If

                                ' When the fee Hon is below (RefBel - RefHon) × count, the patient
                                ' share becomes (FKHon2 - refund) × count and overwrites column 11.
                                ' Example: RefBel 500, RefHon 300, count 2 gives a threshold of
                                ' 400; with Hon 350, FKHon2 450 and FKHon 300 the share is 150 × 2
                                ' = 300. If the line already added a share above, this amount
                                ' replaces it in m_Egen.
                                If BNum(RsJ.Fields("Hon").Value) < (RsJ.Fields("RefBel").Value - RsJ.Fields("RefHon").Value) * lAntall Then
                                    '-Klarer ikke å summere de forskjellige dekningsgrader for en takst
                                    Dim mEgenForrige As Double = mEgen
                                    If DirekteOppgjor Then
                                        mEgen = (BNum(RsJ.Fields("FKHon2").Value) - BNum(RsJ.Fields("FKHon").Value)) * lAntall
                                    Else
                                        mEgen = (BNum(RsJ.Fields("FKHon2").Value) - BNum(RsJ.Fields("FKHon1").Value)) * lAntall
                                    End If
                                    If mEgen <> 0 Then
                                        arrGrid(lTek, 11) = mEgen
                                        If IkkeTaMed Then
                                            m_Egen = m_Egen - mEgenForrige + mEgen
                                        End If
                                    End If
                                End If
                        End Select

                End Select


                ' The counters advance for every record, whether or not it is included.
                lCount = lCount + 1
                lTek = lTek + 1
                ' Yields to the UI after each line so the form stays responsive during long loads.
                System.Windows.Forms.Application.DoEvents()
                RsJ.MoveNext()

            Loop

            ' txtSum3 shows the refund total, txtSum2 the fee total and txtSum4 the patient share;
            ' m_Dekning is summed but not shown here.
            lblLinjer.Text = "Antall linjer: " & lCount
            txtSum3.Text = m_Ref
            txtSum2.Text = m_Hon
            txtSum4.Text = m_Egen

            ' Only type 4 has post-processing; the listed types and any unlisted value do nothing
            ' more.
            Select Case RegnType
                Case 3, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 500
                    ' Do nothing

                Case 4
                    ' Only a new bill looks up decision dates, using the CSV of TSIDs gathered
                    ' from included lines.
                    If RegnID = 0 Then
                        frameYrke.Visible = True
                        ' An empty CSV, meaning no included line had a TSID, skips both lookups.
                        Sql = CSVFromCol(privReturnCol)
                        If Sql <> "" Then
                            ' If funnet TSID i Journal:
                            Sql2 = SisteDatoTilsagnStonadBidrag(False, _
                                                                Sql)
                            ' The False lookup gives the grant decision date, which also fills the
                            ' occupational decision date; its checkbox is set only when a date
                            ' comes back.
                            If IsDate(Sql2) Then
                                chkVedtakTilsagn.Checked = True
                                cboDatoVedtakTilsagn.Value = CDate(Sql2)
                                ' Yrkes-delen:
                                cboYrkeVedtakDato.Value = CDate(Sql2)
                            End If

                            ' The True lookup fills the supplementary-application date and
                            ' checkbox in the same way.
                            Sql2 = SisteDatoTilsagnStonadBidrag(True, _
                                                                Sql)
                            If IsDate(Sql2) Then
                                Me.chkTilleggssøknad.Checked = True
                                cboDatoVedtakTilleggssøknad.Value = CDate(Sql2)
                            End If
                        End If
                        ' The collected teeth are copied only into an empty box, so text already
                        ' there is kept.
                        If PasYrke <> "" And txtYrkeTenner.Text = "" Then
                            txtYrkeTenner.Text = PasYrke
                        End If
                    End If
            End Select

        Else
            ' With no lines, the grid is emptied and cmdOK stays off.
            arrGrid.Clear()
            Me.cmdOK.Enabled = False
        End If

        ' The recordset and connection are released before the grid is rebuilt.
        RsJ.Close()
        RsJ = Nothing

        DB.Close()

        DB = Nothing


        ' Column setup runs only for IS2015 and IS2016, before the data is bound.
        Select Case InsuranceSystem
            Case OpusNInsuranceSystem.IS2015, _
                 OpusNInsuranceSystem.IS2016
                IniGridCols13(RegnType)
        End Select

        ' With FetchRowStyles on, the grid raises its FetchRowStyle event for each row, where rows
        ' can be styled.
        TDBGrid.FetchRowStyles = True

        uKurr = ""
        ' Binding to arrGrid's DataTable and calling Rebind(True) make the grid show the rows
        ' built above.
        Me.TDBGrid.DataSource = Me.arrGrid.DataTable
        Me.TDBGrid.Rebind(True)

        Select Case InsuranceSystem
            Case OpusNInsuranceSystem.IS2015, _
                 OpusNInsuranceSystem.IS2016
                ' Column widths are set after the rebind, because they depend on the bound
                ' columns.
                ResizeGridCols13(RegnType)
        End Select

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        System.Windows.Forms.Application.DoEvents()

        ' Keeps the normal path from falling into the error handler.
        Exit Sub

InitErr_Renamed:
        ' State is checked before closing, so closing an already closed or never-opened object
        ' cannot raise a second error inside the handler.
        If Not RsJ Is Nothing AndAlso RsJ.State <> ObjectStateEnum.adStateClosed Then RsJ.Close()
        If Not DB Is Nothing AndAlso DB.State <> ObjectStateEnum.adStateClosed Then DB.Close()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' The error is reported under this method's name; execution then leaves the method.
        ErrMod.VisErr("frmNOTrygdRegning.VisData15")

    End Sub

End Class
