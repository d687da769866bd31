' Loads the Journal lines that belong to one RegnType and one InsuranceSystem into arrGrid, totals
' their amounts and sets up the header controls around the grid. When RegnID is 0, it builds a
' Journal query for lines that have no TVRID yet. That query is narrowed by the list selection,
' DirekteOppgjor, the chkFrikort08 box, TaMedLinjer and an optional day. When RegnID is set, it
' first restores the header fields from the TKassen row that RegnID's journal entry points to,
' then selects the journal lines carrying that TVRID. Both paths then share one loop that fills up
' to RT grid rows and adds the included amounts into the form-level m_ totals. The loop skips the
' m_IkkeTaMed IDs. Finally the grid columns are initialised, bound and sized.
Option Strict Off
Option Explicit On

Imports System.Collections.ObjectModel
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.SqlClient
Imports Rallavik.BusinessLogic
Imports Rallavik.BusinessLogic.NO.Trygd
Imports System.Xml.Serialization
Imports OPUS.GalbemexLink
Imports OPUS.Kassa
Imports OPUS.Kassa.ViewModels
Imports OPUS.Kassa.Controls
Imports OPUS.UI.General
Imports C1.Win.C1TrueDBGrid

Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase







    ''' <summary>
    ''' Fills the form for one RegnType; _Dato is optional and, when it is a valid date, limits new
    ''' lines to that one treatment day. KeepIDC10 only matters for RegnType values outside 7, 16
    ''' and 18 when RegnID is 0, where it stops txtDiagnose and txtICD10 from being cleared.
    ''' </summary>
    Private Sub VisData09(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)

        '  10.10.07 904424: Lagt på min og max datokriterier til ramme for tilsagns perioden.

        Dim sKrit As String
        ' Row cap for the grid. Every branch that goes on to read lines sets it to 30. Rows past
        ' the cap are still counted in i but get no grid row.
        Dim RT As Long
        Dim rs As ADODB.Recordset

        ' Debitering filter fragment, chosen from DirekteOppgjor, RegnType and chkFrikort08 below.
        Dim EB As String = ""
        ' OrgKode filter fragment chosen from TaMedLinjer; it stays empty for Begge.
        Dim StatusString As String = ""

        ' BehDato filter fragment; it stays empty when no valid _Dato was passed, so the query
        ' then spans all dates.
        Dim J As String = ""

        ' Despite its name this is an ADO Connection. It is opened on AdoCon's connection string
        ' and runs every query in this method, and it is closed on the early exits, at the normal
        ' end and in ErrorHandler.
        Dim rsUt As ADODB.Connection
        Dim i As Long
        ' Counts rows actually written to arrGrid, while i counts every row read; the two differ
        ' only once RT is reached.
        Dim iAntLinjerLagt As Long

        ' Extra WHERE fragment built from the selected list entry for RegnType 7 and 18; other
        ' types leave it empty.
        Dim sRefusjon As String = ""
        ' Per-line amount taken from FKHon under DirekteOppgjor and from FKHon1 otherwise, the
        ' same column the EB filter checks for 'F' lines.
        Dim fHonFradrag As Double
        ' True when the current line's ID is not in m_IkkeTaMed; only such lines add to the m_
        ' totals and can enable cmdOK.
        Dim SkalTaMed As Boolean
        Dim dHon As Double
        ' Quantity read from CodeX, only for codes where JOURNAL1.RateUsesNoOf is true; it is
        ' shown only when greater than 1.
        Dim lCodeX As Long
        ' Difference between the rounded FKHon2 amount and fHonFradrag, written to grid column 11
        ' and summed into m_Egen.
        Dim dEgenandelTillegg As Double
        Dim sBIDRef As String = ""

        ' Any runtime error jumps to ErrorHandler, which closes the connection, restores the
        ' cursor and reports the error under this method's name.
        On Error GoTo ErrorHandler

        ' An invalid or empty _Dato is normalised to "". That later drops the BehDato filter and
        ' orders by Dato instead of BehDato.
        If Not IsDate(_Dato) Then
            _Dato = ""
        End If

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        Dim ColFiltered As New Collection

        ' Disabled until the line loop meets at least one included line; an empty result keeps it
        ' disabled.
        cmdOK.Enabled = False
        ' Header controls are cleared before loading so values from a previous RegnType or RegnID
        ' do not leak into this one.
        chkVedtakTilsagn.Checked = False
        cboDatoVedtakTilsagn.Text = ""
        txtAnbefaltBeløpTilsagn.Text = ""
        chkTilleggssøknad.Checked = False
        cboDatoVedtakTilleggssøknad.Text = ""
        txtAnbefaltBeløpTilleggssøknad.Text = ""
        txtBeløpTidligereFakturert.Text = ""



        chkTimeMedEnSekretær.Checked = False
        chkTimeMedEkstraSekretær.Checked = False
        chkDeloppgjør.Checked = False
        txtDeloppgjørNummer.Text = ""
        cboDatoForrigeDeloppgjør.Text = ""
        txtBeløpTidligereFakturert.Text = ""
        txtSum2.Text = ""
        txtSum3.Text = ""
        txtSum4.Text = ""
        lblLinjer.Text = ""
        ' Lets the cleared controls repaint before the database work starts.
        System.Windows.Forms.Application.DoEvents()
        ' A separate connection is opened with the same connection string as AdoCon, so the
        ' queries here run on their own connection.
        rsUt = New ADODB.Connection
        rsUt.ConnectionString = AdoCon.ConnectionString
        rsUt.Open()

        ' RegnID 0 means lines are being gathered for a new entry; any other value reloads an
        ' existing entry through its TVRID link.
        If RegnID = 0 Then

            Select Case CInt(RegnType)
                ' RegnType 0 has no lines to show, so the method leaves after closing the
                ' connection, with the controls cleared above.
                Case 0
                    'Do nothing
                    rsUt.Close()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub

                ' For these three types the newest journal row with code 29391 and a non-null
                ' ICD10 prefills the diagnosis fields. The rows are sorted by Dato descending, so
                ' the first row is the newest. These types do not clear the diagnosis fields
                ' first, so with no match they keep their previous text.
                Case 7, 16, 18
                    arrGrid.ReDim(0, 0, 0, 11)
                    'NY: KODEVERK = HISTORISK 30
                    rs = New ADODB.Recordset

                    sKrit = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"

                    ' ADO cursor type 1 is adOpenKeyset and lock type 3 is adLockOptimistic; only
                    ' the first row is read.
                    rs.Open(sKrit, rsUt, 1, 3)
                    If Not rs.EOF Then
                        txtICD10.Text = BStr(rs.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(rs.Fields("Tekst").Value)
                    End If


                    RT = 30

                    ' For type 7 the refund filter comes from the ItemData of the selected
                    ' lstDekningsgrad08 entry. For example, ItemData 50 gives " AND Refusjon =
                    ' 50". With no selection the filter falls back to Refusjon = 0.
                    If CInt(RegnType) = 7 Then
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            sRefusjon = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            sRefusjon = " AND Refusjon = 0"
                        End If

                        ' Type 7 always starts with chkDeloppgjør checked.
                        chkDeloppgjør.Checked = True

                        ' The proposed number is the last number returned for this PID, lRid,
                        ' RegnType and list value, plus 1. Direct settlement asks
                        ' SisteTDelOppgjorNummer and the other mode asks SisteTDelRegningNummer,
                        ' each in the 09, 10 or 11 variant matching InsuranceSystem. For example,
                        ' a last number of 2 shows 3. For any other InsuranceSystem, i is never
                        ' assigned, so the field shows 1.
                        If DirekteOppgjor Then
                            If lstDekningsgrad08.SelectedIndex > -1 Then

                                'NY: INSURANCESYSTEM..

                                Select Case InsuranceSystem

                                    Case Norsk.OpusNInsuranceSystem.IS2009
                                        i = Norsk.SisteTDelOppgjorNummer09(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2010
                                        i = Norsk.SisteTDelOppgjorNummer10(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        i = Norsk.SisteTDelOppgjorNummer11(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))

                                End Select

                                txtDeloppgjørNummer.Text = CStr(i + 1)
                            End If
                        Else
                            ' Without a list selection no number is proposed and
                            ' txtDeloppgjørNummer stays empty.
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2009
                                        i = Norsk.SisteTDelRegningNummer09(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2010
                                        i = Norsk.SisteTDelRegningNummer10(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        i = Norsk.SisteTDelRegningNummer11(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))

                                End Select

                                txtDeloppgjørNummer.Text = CStr(i + 1)
                            End If
                        End If

                    End If

                    ' For type 18, ItemData 100 selects lines with a nonzero ForhojdErs and any
                    ' other value selects lines where it is 0. With no selection the filter falls
                    ' back to Refusjon = 0. Type 16 sets no refund filter, so sRefusjon stays "".
                    If CInt(RegnType) = 18 Then
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                                sRefusjon = " AND ForhojdErs <> 0"
                            Else
                                sRefusjon = " AND ForhojdErs = 0"
                            End If
                        Else
                            sRefusjon = " AND Refusjon = 0"
                        End If

                        ' Same numbering rule as for type 7, but keyed on the lstDekningsgrad08F
                        ' selection.
                        If DirekteOppgjor Then
                            If lstDekningsgrad08F.SelectedIndex > -1 Then

                                'NY: INSURANCESYSTEM..

                                Select Case InsuranceSystem

                                    Case Norsk.OpusNInsuranceSystem.IS2009
                                        i = Norsk.SisteTDelOppgjorNummer09(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2010
                                        i = Norsk.SisteTDelOppgjorNummer10(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        i = Norsk.SisteTDelOppgjorNummer11(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))

                                End Select

                                txtDeloppgjørNummer.Text = CStr(i + 1)
                            End If
                        Else
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem

                                    Case Norsk.OpusNInsuranceSystem.IS2009
                                        i = Norsk.SisteTDelRegningNummer09(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2010
                                        i = Norsk.SisteTDelRegningNummer10(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        i = Norsk.SisteTDelRegningNummer11(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))

                                End Select

                                txtDeloppgjørNummer.Text = CStr(i + 1)
                            End If
                        End If

                    End If

                ' All remaining types reset the grid and pass 0 as the list value when asking for
                ' the last number, so no list selection is needed.
                Case Else
                    arrGrid.ReDim(0, 0, 0, 11)
                    If KeepIDC10 = False Then

                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If


                    'NY: KODEVERK = HISTORISK 30
                    RT = 30

                    ' Only type 11 starts with chkDeloppgjør checked here.
                    If CInt(RegnType) = 11 Then
                        chkDeloppgjør.Checked = True
                    Else
                        chkDeloppgjør.Checked = False
                    End If


                    If DirekteOppgjor Then
                        Select Case InsuranceSystem

                            Case Norsk.OpusNInsuranceSystem.IS2009
                                i = Norsk.SisteTDelOppgjorNummer09(GLBPID, lRid, 0, RegnType, 0)

                            Case Norsk.OpusNInsuranceSystem.IS2010
                                i = Norsk.SisteTDelOppgjorNummer10(GLBPID, lRid, 0, RegnType, 0)

                            Case Norsk.OpusNInsuranceSystem.IS2011
                                i = Norsk.SisteTDelOppgjorNummer11(GLBPID, lRid, 0, RegnType, 0)

                        End Select
                        txtDeloppgjørNummer.Text = CStr(i + 1)
                    Else
                        Select Case InsuranceSystem

                            Case Norsk.OpusNInsuranceSystem.IS2009
                                i = Norsk.SisteTDelRegningNummer09(GLBPID, lRid, 0, RegnType, 0)

                            Case Norsk.OpusNInsuranceSystem.IS2010
                                i = Norsk.SisteTDelRegningNummer10(GLBPID, lRid, 0, RegnType, 0)

                            Case Norsk.OpusNInsuranceSystem.IS2011
                                i = Norsk.SisteTDelRegningNummer11(GLBPID, lRid, 0, RegnType, 0)

                        End Select
                        txtDeloppgjørNummer.Text = CStr(i + 1)
                    End If
            End Select


            ' The Debitering filter depends on settlement mode. For types 9, 11, 12 and 18 with
            ' their chkFrikort08 box checked, only 'F' lines are taken, and they must have FKHon
            ' (direct) or FKHon1 (other mode) filled. Otherwise direct settlement takes 'D' lines.
            ' The other mode takes lines whose Debitering is NULL or empty. UseFrikort is set only
            ' under DirekteOppgjor.
            If DirekteOppgjor Then
                If CInt(RegnType) = 9 Or CInt(RegnType) = 11 Or CInt(RegnType) = 12 Or CInt(RegnType) = 18 Then
                    If chkFrikort08(RegnType).Checked Then
                        EB = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                        UseFrikort = True
                    Else
                        EB = " AND Debitering IN ('D')"
                        UseFrikort = False
                    End If
                Else
                    EB = " AND Debitering IN ('D')"
                    UseFrikort = False
                End If
            Else
                ' chkFrikort08 is indexed by RegnType, so each of these four types has its own
                ' checkbox.
                If CInt(RegnType) = 9 Or CInt(RegnType) = 11 Or CInt(RegnType) = 12 Or CInt(RegnType) = 18 Then
                    If chkFrikort08(RegnType).Checked Then
                        EB = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                    Else
                        EB = " AND (Debitering IS NULL OR Debitering IN (''))"
                    End If
                Else
                    EB = " AND (Debitering IS NULL OR Debitering IN (''))"
                End If
            End If

            '++++++++++++++++++++++++++++++++ DATO BEHANDLING ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            If _Dato <> "" Then
                'NY: BEHDATO
                J = " AND (BehDato >= " & DataKonv.sqlDato(CDate(_Dato), False, "00:00:00") & ") AND (BehDato < " & DataKonv.sqlDato(DateAdd(DateInterval.Day, 1, CDate(_Dato)), False, "00:00:00") & ")"
            End If
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

            'NY: LinjeTyper
            Select Case TaMedLinjer
                ' Begge adds no filter, IkkeTilbakefort keeps rows with a null OrgKode, and
                ' Tilbakefort keeps only rows with OrgKode set. Any other TaMedLinjer value leaves
                ' StatusString empty.
                Case Norsk.LinjeTyper.Begge
                    StatusString = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    StatusString = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    StatusString = " AND (NOT (OrgKode IS NULL)) "
            End Select


            ' The J filter takes the whole day of _Dato: from 00:00:00 up to, but not including,
            ' 00:00:00 of the next day.
            sKrit = "SELECT * FROM Journal WHERE "
            ' The BID filter is added only when lBID is positive, so 0 or a negative value takes
            ' lines from every BID.
            If lBID > 0 Then sKrit = sKrit & "BID = " & lBID & " AND "
            ' The fragments EB, sRefusjon, J and StatusString each start with " AND", so any of
            ' them may be empty. Fordeling LIKE has no wildcard, so it matches the type's text
            ' exactly; for example, RegnType 9 gives Fordeling LIKE '9'. Rows that already have a
            ' TVRID, rows with STATUS P or STP, and rows with neither Hon nor FKHon are left out.
            sKrit = sKrit & "RID = " & lRid & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & EB & sRefusjon & J & StatusString & _
                    " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & InsuranceSystem

            ' A day filter sorts by BehDato; without one the rows come in Dato order.
            If _Dato <> "" Then
                sKrit = sKrit & " ORDER BY BehDato"
            Else
                sKrit = sKrit & " ORDER BY Dato"
            End If

        Else
            'Treatment update
            sKrit = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
            ' Finds the TKassen row linked through Journal.TVRID for the journal entry RegnID.
            rs = New ADODB.Recordset
            ' ADO cursor type 0 is adOpenForwardOnly and lock type 1 is adLockReadOnly, which is
            ' enough for a single read.
            rs.Open(sKrit, rsUt, 0, 1)
            If Not rs.EOF Then
                ' lTVRID is kept on the form; the line query below is built from it.
                lTVRID = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
                Select Case CInt(RegnType)
                    Case 0
                        'Do nothing
                        rsUt.Close()
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        Exit Sub

                    ' This group restores the full header from TKassen: diagnosis, ICD10,
                    ' NyPasient, previous provider, the frikort date and office, HPR, Rettighet,
                    ' DirekteGiro and the DelOppgjor fields.
                    Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24
                        arrGrid.ReDim(0, 0, 0, 11)
                        RT = 30
                        txtDiagnose.Text = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)
                        If rs.Fields("NyPasient").Value = True Then
                            chkNyPasient.Checked = True
                        Else
                            chkNyPasient.Checked = False
                        End If
                        txtForrigeTannlege.Text = DataKonv.IkkeNull(rs.Fields("PasForrigeTannlege").Value)
                        cboEgenandelDato.Text = DataKonv.IkkeNull(rs.Fields("PasFriKortDato").Value)
                        txtEgenandelTK.Text = DataKonv.IkkeNull(rs.Fields("PasFrikortTrygdekontor").Value)
                        txtHPR.Text = BStr(rs.Fields("HPR").Value)
                        ' The mapping is inverted: Rettighet 0 checks optRettighet(1), and any
                        ' other value checks optRettighet(0). DirekteGiro uses the same mapping,
                        ' and it is restored only when DirekteOppgjor is False.
                        If rs.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If

                        If DirekteOppgjor = False Then
                            If rs.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                        ' sKrit is reused here as a holder for DelOppgjorNr; a non-empty number is
                        ' what checks chkDeloppgjør.
                        sKrit = DataKonv.IkkeNull(rs.Fields("DelOppgjorNr").Value)
                        If sKrit <> "" Then
                            chkDeloppgjør.CheckState = CheckState.Checked
                        Else
                            chkDeloppgjør.CheckState = CheckState.Unchecked
                        End If
                        txtDeloppgjørNummer.Text = sKrit
                        txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(rs.Fields("DelOppgjorTidlFakturert").Value)
                        ' The earlier date is set only when the stored value is a valid date;
                        ' otherwise the control keeps its current value.
                        If IsDate(rs.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = rs.Fields("DelOppgjorTidlDato").Value
                        End If
                        ' SluttRegning is assigned straight to the checkbox, relying on Option
                        ' Strict Off for the conversion.
                        chkSluttOppgjor.Checked = rs.Fields("SluttRegning").Value
                        'NY: TILT MED FRIKORT
                    Case 7
                        ' Type 7 restores the DelOppgjor fields, diagnosis, HPR, Rettighet and
                        ' DirekteGiro, but not NyPasient, the previous provider or the frikort
                        ' fields.
                        arrGrid.ReDim(0, 0, 0, 11)

                        RT = 30

                        sKrit = DataKonv.IkkeNull(rs.Fields("DelOppgjorNr").Value)
                        If sKrit <> "" Then
                            chkDeloppgjør.Checked = True
                        Else
                            chkDeloppgjør.Checked = False
                        End If
                        txtDeloppgjørNummer.Text = sKrit
                        txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(rs.Fields("DelOppgjorTidlFakturert").Value)
                        If IsDate(rs.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(rs.Fields("DelOppgjorTidlDato").Value)
                        End If

                        txtDiagnose.Text = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)
                        'NY: DOKTOR = ÅPEN HPR
                        txtHPR.Text = BStr(rs.Fields("HPR").Value)
                        If rs.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If


                        If DirekteOppgjor = False Then
                            If rs.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If


                    Case Else
                        ' Other types restore the same fields as type 7 except
                        ' DelOppgjorTidlFakturert, which stays as cleared at the start.
                        arrGrid.ReDim(0, 0, 0, 11)
                        RT = 30

                        sKrit = DataKonv.IkkeNull(rs.Fields("DelOppgjorNr").Value)
                        If sKrit <> "" Then
                            chkDeloppgjør.Checked = True
                        Else
                            chkDeloppgjør.Checked = False
                        End If
                        txtDeloppgjørNummer.Text = sKrit
                        If IsDate(rs.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(rs.Fields("DelOppgjorTidlDato").Value)
                        End If
                        'NY: DIAGNOSE IKKE LAGRET I GRIDEN, MEN I TKASSEN
                        txtDiagnose.Text = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)
                        txtHPR.Text = BStr(rs.Fields("HPR").Value)
                        If rs.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If

                        If DirekteOppgjor = False Then
                            If rs.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                End Select

                ' For an existing entry the list selections and these checkboxes are disabled;
                ' chkDeloppgjør is re-enabled below only when it is checked.
                lstDekningsgrad08.Enabled = False
                lstDekningsgrad08F.Enabled = False
                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False
                chkDeloppgjør.Enabled = False

                ' With chkDeloppgjør unchecked, every DelOppgjor-related label, field and divider
                ' line is hidden.
                If chkDeloppgjør.Checked = False Then
                    Line1.Visible = False
                    Line2.Visible = False
                    Line8.Visible = False
                    Line9.Visible = False
                    lblOppgjørNr.Visible = False
                    txtDeloppgjørNummer.Visible = False
                    lblFakturaForrigeDeloppgjør.Visible = False

                    cboDatoForrigeDeloppgjør.Visible = False
                    lblTidligereFakturert.Visible = False
                    txtBeløpTidligereFakturert.Visible = False
                Else
                    chkDeloppgjør.Enabled = True ' CANCEL DELOPPGJØR
                End If


                ' Fills the BehForm list for the stored RegningType, then selects the entry whose
                ' ItemData equals the ID of the stored BehForm code. Sykdomslistepunkt is filled
                ' only when that form's code is "1". This loop reuses i, which is reset before the
                ' line loop.
                If RegnID > 0 Then
                    FillNoBehForm(rs.Fields("RegningType").Value)

                    Dim BehFormID As Long = Norsk.GetBehFormIDFraKode(BStr(rs.Fields("BehForm").Value))
                    'Find the relevant item in the cboBehforms.
                    For i = 0 To cboBehForm.Items.Count - 1

                        If VB6.GetItemData(cboBehForm, i) = BehFormID Then
                            cboBehForm.SelectedIndex = i

                            If Norsk.GetBehFormKodeFraID(BehFormID) = "1" Then
                                txtSykdomslistepunkt.Text = BStr(rs.Fields("Sykdomslistepunkt").Value)
                            Else
                                txtSykdomslistepunkt.Text = ""
                            End If

                            Exit For
                        End If
                    Next

                End If
            Else
                ' With no TKassen match, lTVRID is set to 0 and the line query below is built with
                ' TVRID = 0.
                lTVRID = 0
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
            End If
            rs.Close()
            ' The line query for an existing entry takes every journal row with this TVRID and
            ' InsuranceSystem, except codes 32000, 32001 and 22400, and adds no ORDER BY.
            rs = Nothing

            ' just copy details from the old journal
            sKrit = "SELECT * FROM Journal WHERE InsuranceSystem=" & InsuranceSystem & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
        End If

        ' i is reset because both branches above may have used it; from here it counts every row
        ' read.
        i = 0
        ' Each grid row uses columns 0 to 11: ID, the +/- include flag, "s" when TSID is set,
        ' provider number, date, Tann, TakstIDRef, CodeX, text, FKHon2 amount, fHonFradrag and
        ' dEgenandelTillegg.
        arrGrid.ReDim(0, 0, 0, 11)

        ' All seven totals are zeroed, but this loop adds only to m_Ref, m_Hon, m_Egen and
        ' m_Dekning.
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0
        System.Windows.Forms.Application.DoEvents()
        Dim rs1_AktuellRad = New ADODB.Recordset
        rs1_AktuellRad.Open(sKrit, rsUt, 0, 1)
        ' With no matching rows the grid is cleared and cmdOK stays disabled.
        If Not rs1_AktuellRad.EOF Then


            While Not rs1_AktuellRad.EOF
                ' Rows beyond RT are still counted in i, which feeds the "av totalt" label. For
                ' example, 35 rows give 30 grid rows and "Antall linjer: 30 av totalt 35".
                If i < RT Then

                    ' RegnType 500 grows the grid with ReDim up to row i, while other types use
                    ' AppendRows. Type 500 also skips the Tann column, does not round FKHon2,
                    ' computes no dEgenandelTillegg and adds only fHonFradrag to m_Dekning.
                    If CInt(RegnType) = 500 Then
                        arrGrid.ReDim(0, i, 0, 11)

                        arrGrid(i, 0) = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("ID").Value)
                        SkalTaMed = True

                        arrGrid(i, 1) = "+"

                        ' m_IkkeTaMed holds IDs that are to be left out. A match shows "-" and
                        ' keeps this row's amounts out of every total, though the row is still
                        ' displayed.
                        For Each cl As Object In m_IkkeTaMed
                            If cl = arrGrid(i, 0) Then
                                arrGrid(i, 1) = "-"
                                SkalTaMed = False
                                Exit For
                            End If
                        Next
                        If SkalTaMed = True Then cmdOK.Enabled = True

                        If DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("TSID").Value) > 0 Then
                            arrGrid(i, 2) = "s"
                        End If

                        arrGrid(i, 3) = GetProviderNo(CInt(rs1_AktuellRad.Fields("BID").Value))

                        ' BehDato is preferred; when it is empty, Dato is used. Both are formatted
                        ' as Short Date in the current culture.
                        sKrit = Format(DataKonv.IkkeNull(rs1_AktuellRad.Fields("BehDato").Value), "Short Date")
                        If sKrit = "" Then
                            sKrit = Format(DataKonv.IkkeNull(rs1_AktuellRad.Fields("Dato").Value), "Short Date")
                        End If
                        arrGrid(i, 4) = sKrit


                        ' UtskTekst replaces Tekst when it is not DBNull; either text is cut to
                        ' its first 60 characters.
                        If IsDBNull(rs1_AktuellRad.Fields("UtskTekst").Value) Then
                            arrGrid(i, 8) = Strings.Left(DataKonv.IkkeNull(rs1_AktuellRad.Fields("Tekst").Value), 60)
                        Else
                            arrGrid(i, 8) = Strings.Left(DataKonv.IkkeNull(rs1_AktuellRad.Fields("UtskTekst").Value), 60)
                        End If

                        ' Zero amounts leave column 9 empty and add nothing to m_Hon.
                        dHon = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("FKHon2").Value)
                        If dHon <> 0 Then
                            arrGrid(i, 9) = dHon
                            If SkalTaMed = True Then
                                m_Hon += dHon
                            End If
                        End If

                        ' The deduction column follows the settlement mode, matching the FKHon or
                        ' FKHon1 check in the EB filter.
                        If DirekteOppgjor Then
                            fHonFradrag = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("FKHon").Value)
                        Else
                            fHonFradrag = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("FKHon1").Value)
                        End If
                        If fHonFradrag <> 0 Then
                            arrGrid(i, 10) = fHonFradrag
                            If SkalTaMed = True Then
                                m_Ref += fHonFradrag
                            End If
                        End If

                        sKrit = DataKonv.IkkeNull(rs1_AktuellRad.Fields("TakstIDRef").Value)

                        ' sBIDRef holds the same TakstIDRef text as column 6; the type-500 path
                        ' does not use it.
                        sBIDRef = DataKonv.IkkeNull(rs1_AktuellRad.Fields("TakstIDRef").Value)
                        arrGrid(i, 6) = sKrit

                        lCodeX = 0
                        ' The quantity comes from CodeX only for codes where JOURNAL1.RateUsesNoOf
                        ' is true; a quantity of 0 or 1 leaves column 7 empty.
                        If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("Kode").Value))) Then
                            lCodeX = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("CodeX").Value)
                        End If
                        If lCodeX > 1 Then arrGrid(i, 7) = lCodeX

                        ' For type 500 the included deduction is also the m_Dekning amount.
                        If SkalTaMed = True Then
                            m_Dekning += fHonFradrag
                        End If

                    Else
                        'NY: INSURANCESYSTEM

                        arrGrid.AppendRows()

                        ' From here each non-500 row fills the same ID, flag, provider, date and
                        ' text columns as the type-500 path, plus Tann in column 5.
                        arrGrid(i, 0) = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("ID").Value)
                        SkalTaMed = True

                        arrGrid(i, 1) = "+"
                        For Each cl As Object In m_IkkeTaMed
                            If cl = arrGrid(i, 0) Then
                                arrGrid(i, 1) = "-"
                                SkalTaMed = False
                                Exit For
                            End If
                        Next
                        If SkalTaMed = True Then cmdOK.Enabled = True


                        If DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("TSID").Value) > 0 Then
                            arrGrid(i, 2) = "s"
                        End If
                        arrGrid(i, 3) = GetProviderNo(CInt(rs1_AktuellRad.Fields("BID").Value))

                        sKrit = Format(DataKonv.IkkeNull(rs1_AktuellRad.Fields("BehDato").Value), "Short Date")
                        If sKrit = "" Then
                            sKrit = Format(DataKonv.IkkeNull(rs1_AktuellRad.Fields("Dato").Value), "Short Date")
                        End If
                        arrGrid(i, 4) = sKrit

                        arrGrid(i, 5) = DataKonv.IkkeNull(rs1_AktuellRad.Fields("Tann").Value)
                        sKrit = DataKonv.IkkeNull(rs1_AktuellRad.Fields("TakstIDRef").Value)

                        sBIDRef = DataKonv.IkkeNull(rs1_AktuellRad.Fields("TakstIDRef").Value)
                        arrGrid(i, 6) = sKrit

                        lCodeX = 0
                        If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("Kode").Value))) Then
                            lCodeX = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("CodeX").Value)
                        End If
                        If lCodeX > 1 Then arrGrid(i, 7) = lCodeX

                        If IsDBNull(rs1_AktuellRad.Fields("UtskTekst").Value) Then
                            arrGrid(i, 8) = Strings.Left(DataKonv.IkkeNull(rs1_AktuellRad.Fields("Tekst").Value), 60)
                        Else
                            arrGrid(i, 8) = Strings.Left(DataKonv.IkkeNull(rs1_AktuellRad.Fields("UtskTekst").Value), 60)
                        End If

                        If DirekteOppgjor Then
                            fHonFradrag = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("FKHon").Value)
                        Else
                            fHonFradrag = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("FKHon1").Value)
                        End If
                        If fHonFradrag <> 0 Then
                            arrGrid(i, 10) = fHonFradrag
                            If SkalTaMed = True Then
                                m_Ref += fHonFradrag
                            End If
                        End If

                        ' Ref50 lines have FKHon2 rounded to a whole number with Math.Round's
                        ' default to-even rule. For example, 123.5 becomes 124 and 122.5 becomes
                        ' 122; other refund values keep their decimals.
                        If rs1_AktuellRad.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                            dHon = System.Math.Round(DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("FKHon2").Value))
                        Else
                            dHon = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("FKHon2").Value)
                        End If
                        If dHon <> 0 Then
                            arrGrid(i, 9) = dHon
                            If SkalTaMed = True Then
                                m_Hon += dHon
                            End If
                        End If

                        ' When Norsk.IsFrikortRef08 is false, dEgenandelTillegg is computed only
                        ' for type 9 lines with TakstIDRef "1" to "4". For example, dHon 250.4 and
                        ' fHonFradrag 200 give 250 - 200 = 50 in column 11 and in m_Egen.
                        If Norsk.IsFrikortRef08(RegnType) = False Then

                            If CInt(RegnType) = 9 Then

                                If sBIDRef = "1" Or sBIDRef = "2" Or sBIDRef = "3" Or sBIDRef = "4" Then
                                    dEgenandelTillegg = System.Math.Round(dHon) - fHonFradrag
                                    If dEgenandelTillegg <> 0 Then
                                        arrGrid(i, 11) = dEgenandelTillegg
                                        If SkalTaMed = True Then
                                            m_Egen += dEgenandelTillegg
                                        End If
                                    End If
                                Else
                                    dEgenandelTillegg = 0
                                End If

                            Else
                                dEgenandelTillegg = 0
                            End If

                        Else
                            'frikortDecutions

                            If BStr(rs1_AktuellRad.Fields("Debitering").Value) = "F" Then
                                dEgenandelTillegg = 0
                            Else
                                dEgenandelTillegg = System.Math.Round(dHon) - fHonFradrag
                            End If

                            If CInt(RegnType) = 9 Then
                                dEgenandelTillegg = 0
                            End If

                            If dEgenandelTillegg <> 0 Then
                                arrGrid(i, 11) = dEgenandelTillegg
                                If SkalTaMed = True Then
                                    m_Egen += dEgenandelTillegg
                                End If
                            End If

                        End If
                        ' m_Dekning takes dHon when the type's chkFrikort08 box is checked, and
                        ' fHonFradrag otherwise. With the box checked and RegnID 0, the egenandel
                        ' date is copied from m_FrikortDato when that is later than
                        ' Date.FromOADate(0), and HentTK2 runs with objPas.PasFKNr when it is
                        ' non-empty. This block runs once per row, so these controls are set again
                        ' for each line.
                        If CInt(RegnType) = 9 Or CInt(RegnType) = 11 Or CInt(RegnType) = 12 Or CInt(RegnType) = 18 Then


                            If chkFrikort08(RegnType).Checked Then
                                If RegnID = 0 And m_FrikortDato > Date.FromOADate(0) Then
                                    cboEgenandelDato.Value = m_FrikortDato
                                    If objPas.PasFKNr <> "" Then
                                        HentTK2(CInt(objPas.PasFKNr))
                                    End If
                                End If
                                If SkalTaMed = True Then
                                    m_Dekning += dHon
                                End If
                            Else
                                ' With the frikort box unchecked, or for any other type, the
                                ' egenandel date and office fields are cleared on each row.
                                cboEgenandelDato.Value = Nothing
                                txtEgenandelTK.Text = ""
                                If SkalTaMed = True Then
                                    m_Dekning += fHonFradrag
                                End If
                            End If
                        Else
                            cboEgenandelDato.Value = Nothing
                            txtEgenandelTK.Text = ""

                            If SkalTaMed = True Then
                                m_Dekning += fHonFradrag
                            End If
                        End If

                    End If
                    ' Only rows written to the grid are counted here; i below counts every row
                    ' read.
                    iAntLinjerLagt += 1
                End If

                i = i + 1




                ' Letting the message loop run after each row keeps the form responsive during
                ' long reads.
                System.Windows.Forms.Application.DoEvents()
                rs1_AktuellRad.MoveNext()
            End While

            ' The total is appended only when rows beyond RT were skipped.
            lblLinjer.Text = "Antall linjer: " & iAntLinjerLagt
            If i > iAntLinjerLagt Then
                lblLinjer.Text = lblLinjer.Text & " av totalt " & CStr(i)
            End If


            ' Only these three totals are shown; m_Dekning stays in the form field for other code
            ' to use.
            txtSum3.Text = CStr(m_Ref)
            txtSum2.Text = CStr(m_Hon)
            txtSum4.Text = CStr(m_Egen)

            Select Case CInt(RegnType)
                Case 3
                Case 4
                Case 5
                Case 6
                Case 7
                Case 8
                Case 9
                Case 10
                Case 11
                Case 12
                Case 13
                Case 14
                Case 15
                Case 16
                Case 17
                Case 18
                Case 19
                Case 20
                Case 21
                Case 22
                Case 23
                Case 24
                Case 500
            End Select
        Else
            ' No rows: the grid is emptied, so a previous type's lines do not remain visible.
            arrGrid.Clear()
            cmdOK.Enabled = False
        End If

        ' The line recordset and the connection are closed only after all rows have been read.
        rs1_AktuellRad.Close()
        rs1_AktuellRad = Nothing


        rsUt.Close()
        rsUt = Nothing


        ' All three insurance systems share the 08 column setup; any other InsuranceSystem value
        ' skips column setup and sizing.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2009
                IniGridCols08(RegnType)
            Case Norsk.OpusNInsuranceSystem.IS2010
                IniGridCols08(RegnType)
            Case Norsk.OpusNInsuranceSystem.IS2011
                IniGridCols08(RegnType)
        End Select

        ' The grid is bound to arrGrid's DataTable only after the loop has filled it, and
        ' Rebind(True) refreshes the display from that table.
        TDBGrid.DataSource = arrGrid.DataTable
        TDBGrid.Rebind(True)

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2009
                ResizeGridCols08(CInt(RegnType))
            Case Norsk.OpusNInsuranceSystem.IS2010
                ResizeGridCols08(CInt(RegnType))
            Case Norsk.OpusNInsuranceSystem.IS2011
                ResizeGridCols08(CInt(RegnType))
        End Select


        ' The wait cursor set at the start is restored here and in ErrorHandler.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()

        Exit Sub

ErrorHandler:
        ' ADO State 0 is adStateClosed, so the connection is closed only if it is still open.
        If Not rsUt Is Nothing Then
            If rsUt.State <> 0 Then rsUt.Close()
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' The error is reported under this method's name and the method then ends, leaving the
        ' grid and header controls as they were when the error occurred.
        ErrMod.VisErr("frmNOTrygdRegning.VisData09")

    End Sub

End Class
