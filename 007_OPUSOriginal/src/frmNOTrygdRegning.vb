Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase
	
    ''' <summary>
    ''' Fills the form for one claim or settlement. With RegnID = 0 it gathers the patient's
    ''' unsettled journal lines for RegnType. Otherwise it loads the stored settlement and its
    ''' lines. Totals and grid are rebuilt on each call.
    ''' </summary>
    Private Sub VisData09(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)

        ' Dette er frmNOTrygdRegning.VisData
        ' Denne rutinen viser data på skjermbildet.

        Dim NyPasient As Integer
        Dim lTid As Long
        Dim Tekst As String
        Dim sSQL As String
        Dim Text As String
        Dim sTekst As String
        Dim sSorEnden As String
        Dim BefKode As String
        Dim s As String
        Dim LinjeReferanser As String
        Dim FKNr As Integer
        Dim i As Short
        Dim sBID As String
        Dim sRID As String
        Dim sPID As String
        Dim DeloppgjorNummer As Long
        Dim Dodatt As Double
        Dim IDC10 As String
        Dim Forhojd As String
        Dim bNyRegn As Boolean
        Dim sMessageArray(0) As String
        Dim oMessage As Object
        Dim oBox As Object
        Dim bWithinRateUse As Boolean
        Dim oCon As ADODB.Connection
        Dim oRs As ADODB.Recordset
        Dim oSubRs As ADODB.Recordset
        Dim lCount As Long
        Dim lLinjeCount As Long
        Dim lCodeX As Long
        Dim dHon1 As Double
        Dim dHon2 As Double
        Dim dEgen As Double
        Dim bInkluder As Boolean
        Dim sTakstId As String = ""

        On Error GoTo ErrorHandler

        Dim x As Integer : x = RegnType

        ' Anything that is not a date counts as no date, so the one-day filter below is not
        ' applied.
        If Not IsDate(_Dato) Then _Dato = ""

        'Initialize...
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim mKolBenevnelse As New Collection
        '----------------------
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

        chkDeloppgjør.Checked = False
        txtDeloppgjørNummer.Text = ""
        cboDatoForrigeDeloppgjør.Text = ""
        txtBeløpTidligereFakturert.Text = ""

        txtSum2.Text = ""
        txtSum3.Text = ""
        txtSum4.Text = ""

        lblLinjer.Text = ""

        ' Lets the cleared fields repaint before the database work starts.
        System.Windows.Forms.Application.DoEvents()

        oCon = New ADODB.Connection
        ' Uses its own connection built from AdoCon's connection string and closes it on the
        ' normal path.
        oCon.ConnectionString = AdoCon.ConnectionString
        oCon.Open()
        '*************************************************************************
        If RegnID = 0 Then
            ' Type 0 leaves before any line is read, so the fields cleared above stay empty.
            Select Case x
                Case 0
                    Exit Sub
                Case 7, 16, 18
                    arrGrid.ReDim(0, 0, 0, 11)
                    Dim rs As New ADODB.Recordset
                    ' Takes the diagnosis and ICD10 from the patient's latest code 29391 entry
                    ' that has an ICD10; older entries are ignored.
                    sSQL = "Select ID, Tekst,ICD10 From Journal " & _
                        "Where Kode=" & 29391 & " And PID=" & GLBPID & " " & _
                        "AND (NOT (ICD10 IS NULL)) " & _
                        "Order By Dato DESC"
                    rs.Open(sSQL, oCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not rs.EOF Then
                        txtICD10.Text = BStr(rs.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(rs.Fields("Tekst").Value)
                    End If
                    ' At most 30 lines go into the grid. Further lines are only counted, for the
                    ' "av totalt" label.
                    lTid = 30
                    If x = 7 Then
                        'Select the rette
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            ' Type 7 takes only lines whose Refusjon matches the selected coverage
                            ' level. With nothing selected only Refusjon = 0 lines qualify.
                            s = " AND Refusjon = " & Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            s = " AND Refusjon = 0"
                        End If
                        chkDeloppgjør.Checked = True
                        If DirekteOppgjor Then
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                'Hent nummer fra DB
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2009
                                        DeloppgjorNummer = Norsk.SisteTDelOppgjorNummer09(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                    Case Norsk.OpusNInsuranceSystem.IS2010
                                        DeloppgjorNummer = Norsk.SisteTDelOppgjorNummer10(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        DeloppgjorNummer = Norsk.SisteTDelOppgjorNummer11(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                ' The next partial number is the last stored one plus one, so last
                                ' 2 gives 3. DirekteOppgjor picks the settlement counter over the
                                ' claim counter. For any other insurance system DeloppgjorNummer
                                ' stays 0 and the field shows 1.
                                txtDeloppgjørNummer.Text = CStr(DeloppgjorNummer + 1)
                            End If
                        Else
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                'Hent nummer fra DB
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2009
                                        DeloppgjorNummer = Norsk.SisteTDelRegningNummer09(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                    Case Norsk.OpusNInsuranceSystem.IS2010
                                        DeloppgjorNummer = Norsk.SisteTDelRegningNummer10(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        DeloppgjorNummer = Norsk.SisteTDelRegningNummer11(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = CStr(DeloppgjorNummer + 1)
                            End If
                        End If
                    End If
                    If x = 18 Then
                        'Select the rette REFUSJON?!?
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            ' For type 18 the list's item data only decides the ForhojdErs filter:
                            ' 100 takes lines with ForhojdErs set, and any other value takes those
                            ' without. Only an empty selection filters on Refusjon.
                            If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                                s = " AND ForhojdErs <> 0"
                            Else
                                s = " AND ForhojdErs = 0"
                            End If
                        Else
                            s = " AND Refusjon = 0"
                        End If
                        If DirekteOppgjor Then
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                'Hent nummer fra DB
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2009
                                        DeloppgjorNummer = Norsk.SisteTDelOppgjorNummer09(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                    Case Norsk.OpusNInsuranceSystem.IS2010
                                        DeloppgjorNummer = Norsk.SisteTDelOppgjorNummer10(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        DeloppgjorNummer = Norsk.SisteTDelOppgjorNummer11(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = CStr(DeloppgjorNummer + 1)
                            End If
                        Else
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                'Hent nummer fra DB
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2009
                                        DeloppgjorNummer = Norsk.SisteTDelRegningNummer09(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                    Case Norsk.OpusNInsuranceSystem.IS2010
                                        DeloppgjorNummer = Norsk.SisteTDelRegningNummer10(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        DeloppgjorNummer = Norsk.SisteTDelRegningNummer11(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = CStr(DeloppgjorNummer + 1)
                            End If
                        End If
                    End If
                Case Else
                    arrGrid.ReDim(0, 0, 0, 11)
                    ' The diagnosis fields are kept when KeepIDC10 is set, otherwise cleared. Here
                    ' the counter is always read for Ref0.
                    If Not KeepIDC10 Then
                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If
                    lTid = 30
                    ' Only type 11 starts with partial settlement checked in this branch.
                    If x = 11 Then
                        chkDeloppgjør.Checked = True
                    Else
                        chkDeloppgjør.Checked = False
                    End If
                    If DirekteOppgjor Then
                        Select Case InsuranceSystem
                            Case Norsk.OpusNInsuranceSystem.IS2009
                                DeloppgjorNummer = Norsk.SisteTDelOppgjorNummer09(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                            Case Norsk.OpusNInsuranceSystem.IS2010
                                DeloppgjorNummer = Norsk.SisteTDelOppgjorNummer10(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                            Case Norsk.OpusNInsuranceSystem.IS2011
                                DeloppgjorNummer = Norsk.SisteTDelOppgjorNummer11(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                        End Select
                        txtDeloppgjørNummer.Text = CStr(DeloppgjorNummer + 1)
                    Else
                        Select Case InsuranceSystem
                            Case Norsk.OpusNInsuranceSystem.IS2009
                                DeloppgjorNummer = Norsk.SisteTDelRegningNummer09(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                            Case Norsk.OpusNInsuranceSystem.IS2010
                                DeloppgjorNummer = Norsk.SisteTDelRegningNummer10(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                            Case Norsk.OpusNInsuranceSystem.IS2011
                                DeloppgjorNummer = Norsk.SisteTDelRegningNummer11(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                        End Select
                        txtDeloppgjørNummer.Text = CStr(DeloppgjorNummer + 1)

                    End If
            End Select
            If DirekteOppgjor Then
                ' With the frikort box checked, types 9, 11, 12 and 18 take lines debited 'F' that
                ' have a frikort amount. That amount is FKHon for direct settlement and FKHon1
                ' otherwise. Without it, direct settlement takes 'D' lines, and a claim takes
                ' lines with no debit mark.
                If x = 9 OrElse x = 11 OrElse x = 12 OrElse x = 18 Then
                    If chkFrikort08(RegnType).Checked Then
                        sSorEnden = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                        ' UseFrikort is only set on the direct settlement path; the claim path
                        ' leaves it as it was.
                        UseFrikort = True
                    Else
                        sSorEnden = " AND Debitering IN ('D')"
                        UseFrikort = False
                    End If
                Else
                    sSorEnden = " AND Debitering IN ('D')"
                    UseFrikort = False
                End If
            Else
                If x = 9 OrElse x = 11 OrElse x = 12 OrElse x = 18 Then
                    If chkFrikort08(RegnType).Checked Then
                        sSorEnden = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                    Else
                        sSorEnden = " AND (Debitering IS NULL OR Debitering IN (''))"
                    End If
                Else
                    sSorEnden = " AND (Debitering IS NULL OR Debitering IN (''))"
                End If
            End If
            If _Dato <> "" Then
                'Reg only for one day
                Text = " AND (BehDato > " & DataKonv.sqlDato(CDate(_Dato), False, "00:00:01") & ") AND (BehDato < " & DataKonv.sqlDato(CDate(_Dato), False, "23:59:59") & ")"
            End If
            ' Lines with OrgKode set are reversed lines. Begge adds no filter, so both kinds are
            ' taken.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    sTekst = "" 'Tar med både ikke tilbakeført og tilbakeførte linjer
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    sTekst = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    sTekst = " AND (NOT (OrgKode IS NULL)) "
            End Select

            sSQL = "SELECT * FROM Journal WHERE "
            If lBID > 0 Then
                sSQL = sSQL & "BID = " & lBID & " AND "
            End If
            ' Lines already tied to a settlement (TVRID set) or with status P or STP are left out.
            ' Fordeling LIKE has no wildcard, so it matches the type text exactly. s is only set
            ' for types 7 and 18, and Text only when a date was given.
            sSQL = sSQL & "RID = " & lRid & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & sSorEnden & s & Text & sTekst & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & CInt(InsuranceSystem)

            ' A one-day claim is sorted by treatment time, a normal one by journal date.
            If _Dato <> "" Then
                sSQL = sSQL & " ORDER BY BehDato"
            Else
                sSQL = sSQL & " ORDER BY Dato"
            End If

        Else

            'Tar med alle linjene
            sSQL = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID

            oRs = New ADODB.Recordset
            oRs.Open(sSQL, oCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            If Not oRs.EOF Then
                'Join TKassen with Journal
                'Det er altså TVR i KF og Journal
                lTVRID = DataKonv.IkkeNullTall(oRs.Fields("ID").Value)
                Select Case x
                    Case 0
                        Exit Sub
                    Case 3, 4, 5, 9, 11, 12, 14 To 24
                        'Normal
                        arrGrid.ReDim(0, 0, 0, 11)
                        lTid = 30
                        txtDiagnose.Text = DataKonv.IkkeNull(oRs.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(oRs.Fields("PasICD10").Value)

                        If oRs.Fields("NyPasient").Value = True Then 'Integer = -1
                            chkNyPasient.Checked = True
                        Else
                            chkNyPasient.Checked = False
                        End If
                        txtForrigeTannlege.Text = DataKonv.IkkeNull(oRs.Fields("PasForrigeTannlege").Value)
                        cboEgenandelDato.Text = DataKonv.IkkeNull(oRs.Fields("PasFriKortDato").Value)
                        txtEgenandelTK.Text = DataKonv.IkkeNull(oRs.Fields("PasFrikortTrygdekontor").Value)
                        txtHPR.Text = BStr(oRs.Fields("HPR").Value)
                        ' Rettighet 0 checks option 1 and any other value checks option 0;
                        ' DirekteGiro follows the same mapping. Giro is only shown when this is
                        ' not a direct settlement.
                        If oRs.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If Not DirekteOppgjor Then
                            If oRs.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                        'Set Deloppgjør
                        s = DataKonv.IkkeNull(oRs.Fields("DelOppgjorNr").Value)
                        ' An empty DelOppgjorNr means the settlement was not partial.
                        If s <> "" Then
                            chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                        txtDeloppgjørNummer.Text = s
                        txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(oRs.Fields("DelOppgjorTidlFakturert").Value)
                        If IsDate(oRs.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = oRs.Fields("DelOppgjorTidlDato").Value
                        End If
                        chkSluttOppgjor.Checked = oRs.Fields("SluttRegning").Value
                    Case 7
                        arrGrid.ReDim(0, 0, 0, 11)
                        lTid = 30

                        'Set Deloppgjør
                        s = DataKonv.IkkeNull(oRs.Fields("DelOppgjorNr").Value)
                        If s <> "" Then
                            chkDeloppgjør.Checked = True
                        Else
                            chkDeloppgjør.Checked = False
                        End If
                        txtDeloppgjørNummer.Text = s
                        txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(oRs.Fields("DelOppgjorTidlFakturert").Value)
                        If IsDate(oRs.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(oRs.Fields("DelOppgjorTidlDato").Value)
                        End If
                        txtDiagnose.Text = DataKonv.IkkeNull(oRs.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(oRs.Fields("PasICD10").Value)
                        txtHPR.Text = BStr(oRs.Fields("HPR").Value)
                        If oRs.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If Not DirekteOppgjor Then
                            If oRs.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                    Case Else
                        arrGrid.ReDim(0, 0, 0, 11)
                        lTid = 30

                        'Set Deloppgjør
                        s = DataKonv.IkkeNull(oRs.Fields("DelOppgjorNr").Value)
                        If s <> "" Then
                            chkDeloppgjør.Checked = True
                        Else
                            chkDeloppgjør.Checked = False
                        End If
                        txtDeloppgjørNummer.Text = s
                        If IsDate(oRs.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(oRs.Fields("DelOppgjorTidlDato").Value)
                        End If

                        txtDiagnose.Text = DataKonv.IkkeNull(oRs.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(oRs.Fields("PasICD10").Value)
                        txtHPR.Text = BStr(oRs.Fields("HPR").Value)
                        If oRs.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If Not DirekteOppgjor Then
                            If oRs.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                End Select

                ' A stored settlement keeps its coverage, secretary and partial choices locked.
                ' The partial box is enabled again only when it is checked; otherwise the partial
                ' fields are hidden.
                lstDekningsgrad08.Enabled = False
                lstDekningsgrad08F.Enabled = False
                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False
                chkDeloppgjør.Enabled = False
                If Not chkDeloppgjør.Checked Then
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
                    chkDeloppgjør.Enabled = True
                End If
            Else
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
            End If
            oRs = Nothing
            ' Loads every journal line of that settlement except codes 32000, 32001 and 22400.
            sSQL = "SELECT * FROM Journal WHERE InsuranceSystem=" & CInt(InsuranceSystem) & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
        End If

        lCount = 0
        ' Grid columns are 0 ID, 1 "+"/"-", 2 "s", 3 provider, 4 date, 5 tooth, 6 takst, 7 count,
        ' 8 text, 9 fee, 10 refund, 11 own share. Totals start from zero on every call.
        arrGrid.ReDim(0, 0, 0, 11)
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0

        System.Windows.Forms.Application.DoEvents()

        oRs = New ADODB.Recordset
        oRs.Open(sSQL, oCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not oRs.EOF Then
            While Not oRs.EOF
                If lCount < lTid Then
                    ' This branch fills rows by ReDim instead of AppendRows and leaves the tooth
                    ' column empty. It takes FKHon2 unrounded and computes no own share, and
                    ' coverage adds the refund only.
                    If x = 500 Then

                        arrGrid.ReDim(0, lCount, 0, 11)
                        arrGrid(lCount, 0) = DataKonv.IkkeNullTall(oRs.Fields("ID").Value)

                        bInkluder = True
                        arrGrid(lCount, 1) = "+"
                        ' IDs in m_IkkeTaMed are shown with "-" and kept out of every total. OK is
                        ' enabled only when at least one line is still included.
                        For Each itm As Object In m_IkkeTaMed
                            If itm = arrGrid(lCount, 0) Then
                                arrGrid(lCount, 1) = "-"
                                bInkluder = False
                                Exit For
                            End If
                        Next
                        If bInkluder Then
                            cmdOK.Enabled = True
                        End If
                        ' A TSID above zero marks the line with "s".
                        If DataKonv.IkkeNullTall(oRs.Fields("TSID").Value) > 0 Then
                            arrGrid(lCount, 2) = "s"
                        End If

                        arrGrid(lCount, 3) = GetProviderNo(oRs.Fields("BID").Value)

                        ' The treatment date is used when present, with the journal date as
                        ' fallback.
                        Text = Format(DataKonv.IkkeNull(oRs.Fields("BehDato").Value), "Short Date")
                        If Text = "" Then Text = Format(DataKonv.IkkeNull(oRs.Fields("Dato").Value), "Short Date")
                        arrGrid(lCount, 4) = Text

                        If IsDBNull(oRs.Fields("UtskTekst").Value) Then
                            ' UtskTekst is preferred over Tekst, and either is cut to 60
                            ' characters.
                            arrGrid(lCount, 8) = VB.Left(DataKonv.IkkeNull(oRs.Fields("Tekst").Value), 60)
                        Else
                            arrGrid(lCount, 8) = VB.Left(DataKonv.IkkeNull(oRs.Fields("UtskTekst").Value), 60)
                        End If

                        dHon2 = DataKonv.IkkeNullTall(oRs.Fields("FKHon2").Value)
                        If dHon2 <> 0 Then
                            arrGrid(lCount, 9) = dHon2

                            If bInkluder Then
                                m_Hon = m_Hon + dHon2
                            End If

                        End If
                        'Refusjon
                        If DirekteOppgjor Then
                            dHon1 = DataKonv.IkkeNullTall(oRs.Fields("FKHon").Value)
                        Else
                            dHon1 = DataKonv.IkkeNullTall(oRs.Fields("FKHon1").Value)
                        End If

                        If dHon1 <> 0 Then
                            arrGrid(lCount, 10) = dHon1
                            If bInkluder Then
                                m_Ref = m_Ref + dHon1
                            End If
                        End If

                        'takst
                        Text = DataKonv.IkkeNull(oRs.Fields("TakstIDRef").Value)
                        sTakstId = DataKonv.IkkeNull(oRs.Fields("TakstIDRef").Value)
                        arrGrid(lCount, 6) = Text

                        lCodeX = 0
                        ' The count is only shown for codes that RateUsesNoOf accepts, and only
                        ' when above 1.
                        If RateUsesNoOf(CInt(DataKonv.IkkeNullTall(oRs.Fields("Kode").Value))) Then
                            lCodeX = DataKonv.IkkeNullTall(oRs.Fields("CodeX").Value)
                        End If
                        If lCodeX > 1 Then arrGrid(lCount, 7) = lCodeX

                        'Egenandel
                        If bInkluder Then
                            m_Dekning = m_Dekning + dHon1
                        End If

                    Else

                        arrGrid.AppendRows()

                        arrGrid(lCount, 0) = DataKonv.IkkeNullTall(oRs.Fields("ID").Value)

                        bInkluder = True
                        arrGrid(lCount, 1) = "+"
                        For Each itm As Object In m_IkkeTaMed
                            If itm = arrGrid(lCount, 0) Then
                                arrGrid(lCount, 1) = "-"
                                bInkluder = False
                                Exit For
                            End If
                        Next
                        If bInkluder Then
                            cmdOK.Enabled = True
                        End If
                        If DataKonv.IkkeNullTall(oRs.Fields("TSID").Value) > 0 Then
                            arrGrid(lCount, 2) = "s"
                        End If

                        arrGrid(lCount, 3) = GetProviderNo(oRs.Fields("BID").Value)

                        Text = Format(DataKonv.IkkeNull(oRs.Fields("BehDato").Value), "Short Date")
                        If Text = "" Then Text = Format(DataKonv.IkkeNull(oRs.Fields("Dato").Value), "Short Date")
                        arrGrid(lCount, 4) = Text
                        arrGrid(lCount, 5) = DataKonv.IkkeNull(oRs.Fields("Tann").Value)
                        'takst
                        Text = DataKonv.IkkeNull(oRs.Fields("TakstIDRef").Value)
                        sTakstId = DataKonv.IkkeNull(oRs.Fields("TakstIDRef").Value)
                        arrGrid(lCount, 6) = Text

                        lCodeX = 0
                        If RateUsesNoOf(CInt(DataKonv.IkkeNullTall(oRs.Fields("Kode").Value))) Then
                            lCodeX = DataKonv.IkkeNullTall(oRs.Fields("CodeX").Value)
                        End If
                        If lCodeX > 1 Then arrGrid(lCount, 7) = lCodeX

                        If IsDBNull(oRs.Fields("UtskTekst").Value) Then
                            arrGrid(lCount, 8) = VB.Left(DataKonv.IkkeNull(oRs.Fields("Tekst").Value), 60)
                        Else
                            arrGrid(lCount, 8) = VB.Left(DataKonv.IkkeNull(oRs.Fields("UtskTekst").Value), 60)
                        End If

                        'Honorar
                        'Refusjon
                        If DirekteOppgjor Then
                            dHon1 = DataKonv.IkkeNullTall(oRs.Fields("FKHon").Value)
                        Else
                            dHon1 = DataKonv.IkkeNullTall(oRs.Fields("FKHon1").Value)
                        End If
                        If dHon1 <> 0 Then
                            arrGrid(lCount, 10) = dHon1
                            If bInkluder Then
                                m_Ref = m_Ref + dHon1
                            End If
                        End If

                        ' Only Ref50 lines have their fee rounded to whole units before it is
                        ' shown and totalled. Other refusion levels keep the stored amount.
                        If oRs.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                            dHon2 = Math.Round(DataKonv.IkkeNullTall(oRs.Fields("FKHon2").Value))
                        Else
                            dHon2 = DataKonv.IkkeNullTall(oRs.Fields("FKHon2").Value)
                        End If
                        If dHon2 <> 0 Then
                            arrGrid(lCount, 9) = dHon2
                            If bInkluder Then
                                m_Hon = m_Hon + dHon2
                            End If
                        End If

                        'Egenandel
                        If Not Norsk.IsFrikortRef08(RegnType) Then
                            If x = 9 Then
                                If sTakstId = "1" OrElse sTakstId = "2" OrElse sTakstId = "3" OrElse sTakstId = "4" Then
                                    ' Math.Round rounds halves to even by default, so a fee of
                                    ' 512.5 gives 512 and 513.5 gives 514 before the refund is
                                    ' taken off.
                                    dEgen = Math.Round(dHon2) - dHon1
                                    If dEgen <> 0 Then
                                        arrGrid(lCount, 11) = dEgen
                                        If bInkluder Then
                                            m_Egen = m_Egen + dEgen
                                        End If
                                    End If
                                Else
                                    dEgen = 0
                                End If
                            Else
                                dEgen = 0
                            End If
                        Else
                            ' For frikort types a line debited 'F' has no own share, and type 9
                            ' never has one. Only nonzero amounts reach the grid and the total.
                            If BStr(oRs.Fields("Debitering").Value) = "F" Then
                                dEgen = 0
                            Else
                                dEgen = Math.Round(dHon2) - dHon1
                            End If
                            If x = 9 Then
                                dEgen = 0
                            End If
                            If dEgen <> 0 Then
                                arrGrid(lCount, 11) = dEgen
                                If bInkluder Then
                                    m_Egen = m_Egen + dEgen
                                End If
                            End If
                        End If

                        ' Coverage counts the full fee when the frikort box is checked for types
                        ' 9, 11, 12 and 18, and only the refund otherwise. This runs for every
                        ' line, so the frikort date fields end up as the last line left them.
                        If x = 9 OrElse x = 11 OrElse x = 12 OrElse x = 18 Then
                            If chkFrikort08(RegnType).Checked Then

                                'Refusjon/honorar
                                'Frikort sjekkes ut hver gang.. :-)
                                If RegnID = 0 AndAlso m_FrikortDato > DateTime.FromOADate(0) Then
                                    'Hent nytt
                                    cboEgenandelDato.Value = m_FrikortDato
                                    If objPas.PasFKNr <> "" Then
                                        HentTK2(objPas.PasFKNr)
                                    End If
                                End If
                                If bInkluder Then
                                    m_Dekning = m_Dekning + dHon2
                                End If
                            Else
                                'Nullstill beløpene..
                                cboEgenandelDato.Value = Nothing
                                txtEgenandelTK.Text = ""
                                If bInkluder Then
                                    m_Dekning = m_Dekning + dHon1
                                End If
                            End If
                        Else
                            'Nullstill beløpene..
                            cboEgenandelDato.Value = Nothing
                            txtEgenandelTK.Text = ""
                            If bInkluder Then
                                m_Dekning = m_Dekning + dHon1
                            End If
                        End If
                    End If

                    ' lLinjeCount counts shown lines and lCount all rows read. With 35 rows the
                    ' label reads "Antall linjer: 30 av totalt 35".
                    lLinjeCount = lLinjeCount + 1

                End If
                lCount = lCount + 1
                System.Windows.Forms.Application.DoEvents()
                oRs.MoveNext()
            End While
            lblLinjer.Text = "Antall linjer: " & CStr(lLinjeCount)
            If lCount > lLinjeCount Then
                lblLinjer.Text = lblLinjer.Text & " av totalt " & CStr(lCount)
            End If
            ' Sum3 is the refund, Sum2 the fee and Sum4 the own share, each over included lines
            ' only. m_Dekning is not shown here.
            txtSum3.Text = CStr(m_Ref)
            txtSum2.Text = CStr(m_Hon)
            txtSum4.Text = CStr(m_Egen)

        Else
            ' With no lines, the grid is emptied and OK stays off; the sum fields remain blank.
            arrGrid.Clear()
            cmdOK.Enabled = False
        End If

        oRs.Close()
        oRs = Nothing
        oCon.Close()
        oCon = Nothing

        ' All three insurance systems use the 2008 column layout. Columns are set before binding
        ' and sized after Rebind.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2009
                IniGridCols08(CType(RegnType, Norsk.OpusNRefType08))
            Case Norsk.OpusNInsuranceSystem.IS2010
                IniGridCols08(CType(RegnType, Norsk.OpusNRefType08))
            Case Norsk.OpusNInsuranceSystem.IS2011
                IniGridCols08(CType(RegnType, Norsk.OpusNRefType08))
        End Select
        TDBGrid.DataSource = arrGrid.DataTable
        TDBGrid.Rebind(True)
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2009
                ResizeGridCols08(CType(RegnType, Norsk.OpusNRefType08))
            Case Norsk.OpusNInsuranceSystem.IS2010
                ResizeGridCols08(CType(RegnType, Norsk.OpusNRefType08))
            Case Norsk.OpusNInsuranceSystem.IS2011
                ResizeGridCols08(CType(RegnType, Norsk.OpusNRefType08))
        End Select

        'Done...
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()
        Exit Sub

ErrorHandler:
        ' Any runtime error jumps here and is reported under the name VisData09.
        ErrMod.VisErr("frmNOTrygdRegning.VisData09")

    End Sub
End Class
