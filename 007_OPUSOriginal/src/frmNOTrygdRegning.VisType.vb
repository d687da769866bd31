' Adapts a reimbursement form's layout to the claim type chosen, by showing, hiding, moving,
' resizing and relabelling controls. VisType handles the Norsk.OpusNRefType set. VisType08, 09,
' 13, 14, 15 and 24 handle the later enum sets: each hides a fixed group of chkFrikort08 boxes
' and, for some types, shows the box whose index equals the type value. Every VisType method first
' replaces arrGrid with a new empty instance and ends with DoEvents. optType_CheckedChanged stores
' the chosen option index in m_RegnType and calls VisType and then VisData. HentTK and HentTK2
' look up a customer's last name into txtEgenandelTK.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase
    ''' <summary>
    ''' Shared grid data for the form, replaced by a new empty OPUSXarrayDB at the start of every
    ''' VisType method, so whatever it held for the previous type is dropped.
    ''' </summary>
    Dim arrGrid As OPUS.Rome.Service.OPUSXarrayDB

    ''' <summary>
    ''' Fills txtEgenandelTK with the LastName of the Customer row whose ActorID equals ID. ID 0
    ''' clears the box without touching the database, and a lookup with no match also leaves it
    ''' empty.
    ''' </summary>
    Private Sub HentTK(ByVal ID As Integer)
        Dim RC As New ADODB.Recordset

        If ID <> 0 Then


            Dim sSQL As String
            ' ID is an Integer, so it is concatenated into the SQL as a bare number with no
            ' quoting.
            sSQL = "Select ActorID,LastName From Customer Where ActorID=" & ID
            ' Runs on the form's shared AdoCon connection. The recordset is opened and closed only
            ' inside this branch, so the ID = 0 path has nothing to close.
            RC.Open(sSQL, AdoCon)
            If Not RC.EOF Then
                txtEgenandelTK.Text = DataKonv.IkkeNull(RC.Fields("LastName").value)
            Else
                txtEgenandelTK.Text = ""
            End If
            RC.Close()
        Else
            txtEgenandelTK.Text = ""
        End If

        RC = Nothing
    End Sub
    ''' <summary>
    ''' Same as HentTK, but matches on CustomerNo instead of ActorID. Both write to the same text
    ''' box, so whichever runs last decides what it shows.
    ''' </summary>
    Private Sub HentTK2(ByVal ID As Integer)
        Dim RC As New ADODB.Recordset

        If ID <> 0 Then


            Dim sSQL As String
            sSQL = "Select ActorID,LastName From Customer Where CustomerNo=" & ID
            ' Uses the shared AdoCon. If several rows share a CustomerNo, only the first row the
            ' recordset returns is used.
            RC.Open(sSQL, AdoCon)
            If Not RC.EOF Then
                txtEgenandelTK.Text = DataKonv.IkkeNull(RC.Fields("LastName").value)
            Else
                txtEgenandelTK.Text = ""
            End If
            RC.Close()
        Else
            txtEgenandelTK.Text = ""
        End If

        RC = Nothing
    End Sub






    ''' <summary>
    ''' Lays out the form for one of the Norsk.OpusNRefType claim types. The Tak2 and PerioRehab
    ''' families get the self-payment and diagnosis layout, Orto gets the coverage and fee layout,
    ''' and all other types get a reduced coverage layout.
    ''' </summary>
    Private Sub VisType(ByVal RegnType As Norsk.OpusNRefType)
        ' The grid data is reset before the columns are rebuilt, so old rows never meet a new
        ' column layout.
        arrGrid = New OPUS.Rome.Service.OPUSXarrayDB

        ' Grid columns are rebuilt only for the Unknow and IS2007 insurance systems. Under any
        ' other system the existing columns are kept as they are.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.Unknow, Norsk.OpusNInsuranceSystem.IS2007
                Me.IniGridCols(RegnType)
        End Select

        Select Case RegnType
            ' The Tak2, Tak2Perio and Tak2Kirurgi branch and the PerioRehab branch below set
            ' exactly the same properties to the same values. A change to one must be copied to
            ' the other.
            Case Norsk.OpusNRefType.Tak2, Norsk.OpusNRefType.Tak2Perio, Norsk.OpusNRefType.Tak2Kirurgi
                lblTidlKommune.Visible = False
                ' With lblTidlKommune hidden, the previous-dentist field moves left and widens.
                ' Its right edge is 780 + 6195 = 6975 twips here, against 3240 + 3795 = 7035 twips
                ' in the Orto and default layouts, so it takes over the freed space on the left.
                lblForrigeTannlege.Left = VB6.TwipsToPixelsX(840)
                txtForrigeTannlege.Left = VB6.TwipsToPixelsX(780)
                txtForrigeTannlege.Width = VB6.TwipsToPixelsX(6195)
                lblEgenandelDato.Visible = True
                cboEgenandelDato.Visible = True
                Line15.Visible = True
                lblEgenandelTK.Visible = True
                txtEgenandelTK.Visible = True
                cmdGetEgenandelTK.Visible = True
                lblDiagnose.Visible = True
                txtDiagnose.Visible = True
                lblICD10.Visible = True
                txtICD10.Visible = True
                cmdGetICD10.Visible = True
                ' Frame1 is 3195 twips tall in this layout and 795 twips in the Orto and default
                ' layouts. Heights are converted from twips to pixels through VB6.TwipsToPixelsY.
                Frame1.Height = VB6.TwipsToPixelsY(3195)
                Frame2.Visible = False
                Frame4.Visible = False
                Frame6.Visible = False
                lstDekningsgrad.Visible = False
                Line10.Visible = False
                Line11.Visible = False
                Line13.Visible = False
                Label3.Visible = False
                Label4.Visible = False
                txtAnbefaltBeløpTilsagn.Visible = False
                txtAnbefaltBeløpTilleggssøknad.Visible = False
                ' Hides the chkFrikort elements 1, 11, 12, 9 and 10, then shows the one whose
                ' index is the numeric value of RegnType. Every type routed to this branch
                ' therefore needs a chkFrikort element at that index.
                chkFrikort(1).Visible = False
                chkFrikort(11).Visible = False
                chkFrikort(12).Visible = False
                chkFrikort(9).Visible = False
                chkFrikort(10).Visible = False
                chkFrikort(RegnType).Visible = True
                lblSum2.Visible = True
                ' Sum fields 2 and 3 are relabelled for refund and self-payment here. Orto
                ' relabels them to time spent and fee, and the default branch hides sum 2.
                lblSum2.Text = "Sum refusjon"
                txtSum2.Visible = True
                lblSum3.Visible = True
                lblSum3.Text = "Sum egenandel"
                txtSum3.Visible = True
            Case Norsk.OpusNRefType.PerioRehab, Norsk.OpusNRefType.PerioRehabImplantat
                lblTidlKommune.Visible = False
                lblForrigeTannlege.Left = VB6.TwipsToPixelsX(840)
                txtForrigeTannlege.Left = VB6.TwipsToPixelsX(780)
                txtForrigeTannlege.Width = VB6.TwipsToPixelsX(6195)
                lblEgenandelDato.Visible = True
                cboEgenandelDato.Visible = True
                Line15.Visible = True
                lblEgenandelTK.Visible = True
                txtEgenandelTK.Visible = True
                cmdGetEgenandelTK.Visible = True
                lblDiagnose.Visible = True
                txtDiagnose.Visible = True
                lblICD10.Visible = True
                txtICD10.Visible = True
                cmdGetICD10.Visible = True
                Frame1.Height = VB6.TwipsToPixelsY(3195)
                Frame2.Visible = False
                Frame4.Visible = False
                Frame6.Visible = False
                lstDekningsgrad.Visible = False
                Line10.Visible = False
                Line11.Visible = False
                Line13.Visible = False
                Label3.Visible = False
                Label4.Visible = False
                txtAnbefaltBeløpTilsagn.Visible = False
                txtAnbefaltBeløpTilleggssøknad.Visible = False
                chkFrikort(1).Visible = False
                chkFrikort(11).Visible = False
                chkFrikort(12).Visible = False
                chkFrikort(9).Visible = False
                chkFrikort(10).Visible = False
                chkFrikort(RegnType).Visible = True
                lblSum2.Visible = True
                lblSum2.Text = "Sum refusjon"
                txtSum2.Visible = True
                lblSum3.Visible = True
                lblSum3.Text = "Sum egenandel"
                txtSum3.Visible = True
            ' Orto shows Frame2, Frame4, Frame6, the coverage list, the separator lines,
            ' Label3/Label4 and both recommended-amount boxes. It hides all of the self-payment
            ' and diagnosis controls.
            Case Norsk.OpusNRefType.Orto
                ' lblTidlKommune is made visible only when chkNyPasient is checked. Nothing in
                ' this branch hides it, so when the box is unchecked it keeps whatever visibility
                ' it had before.
                If chkNyPasient.CheckState = System.Windows.Forms.CheckState.Checked Then
                    lblTidlKommune.Visible = True
                End If
                lblForrigeTannlege.Left = VB6.TwipsToPixelsX(3300)
                txtForrigeTannlege.Left = VB6.TwipsToPixelsX(3240)
                txtForrigeTannlege.Width = VB6.TwipsToPixelsX(3795)
                lblEgenandelDato.Visible = False
                cboEgenandelDato.Visible = False
                Line15.Visible = False
                lblEgenandelTK.Visible = False
                txtEgenandelTK.Visible = False
                cmdGetEgenandelTK.Visible = False
                lblDiagnose.Visible = False
                txtDiagnose.Visible = False
                lblICD10.Visible = False
                txtICD10.Visible = False
                cmdGetICD10.Visible = False
                Frame1.Height = VB6.TwipsToPixelsY(795)
                Frame2.Visible = True
                Frame4.Visible = True
                Frame6.Visible = True
                lstDekningsgrad.Visible = True
                Line10.Visible = True
                Line11.Visible = True
                Line13.Visible = True
                Label3.Visible = True
                Label4.Visible = True
                txtAnbefaltBeløpTilsagn.Visible = True
                txtAnbefaltBeløpTilleggssøknad.Visible = True
                ' No chkFrikort element is shown for Orto: the five known indices are hidden and
                ' none is turned back on.
                chkFrikort(1).Visible = False
                chkFrikort(11).Visible = False
                chkFrikort(12).Visible = False
                chkFrikort(9).Visible = False
                chkFrikort(10).Visible = False
                lblSum2.Visible = True
                lblSum2.Text = "Sum tidsforbruk"
                txtSum2.Visible = True
                lblSum3.Visible = True
                lblSum3.Text = "Sum honorar"
                txtSum3.Visible = True
            ' The default layout matches Orto in frames and field positions. It differs in hiding
            ' the coverage list, the lines, the labels and the recommended amounts, and in showing
            ' only sum 3, labelled as the technician total.
            Case Else
                ' As in Orto, this only ever makes the label visible and never hides it.
                If chkNyPasient.CheckState = System.Windows.Forms.CheckState.Checked Then
                    lblTidlKommune.Visible = True
                End If
                lblForrigeTannlege.Left = VB6.TwipsToPixelsX(3300)
                txtForrigeTannlege.Left = VB6.TwipsToPixelsX(3240)
                txtForrigeTannlege.Width = VB6.TwipsToPixelsX(3795)
                lblEgenandelDato.Visible = False
                cboEgenandelDato.Visible = False
                Line15.Visible = False
                lblEgenandelTK.Visible = False
                txtEgenandelTK.Visible = False
                cmdGetEgenandelTK.Visible = False
                lblDiagnose.Visible = False
                txtDiagnose.Visible = False
                lblICD10.Visible = False
                txtICD10.Visible = False
                cmdGetICD10.Visible = False
                Frame1.Height = VB6.TwipsToPixelsY(795)
                Frame2.Visible = True
                Frame4.Visible = True
                Frame6.Visible = True
                lstDekningsgrad.Visible = False
                Line10.Visible = False
                Line11.Visible = False
                Line13.Visible = False
                Label3.Visible = False
                Label4.Visible = False
                txtAnbefaltBeløpTilsagn.Visible = False
                txtAnbefaltBeløpTilleggssøknad.Visible = False
                chkFrikort(1).Visible = False
                chkFrikort(11).Visible = False
                chkFrikort(12).Visible = False
                chkFrikort(9).Visible = False
                chkFrikort(10).Visible = False
                lblSum2.Visible = False
                lblSum2.Text = ""
                txtSum2.Visible = False
                lblSum3.Visible = True
                lblSum3.Text = "Sum tanntekniker"
                txtSum3.Visible = True
                ' lblSum4 is relabelled only in this branch: "Bidragsgrunnlag" for Bidrag, "Sum
                ' dekning" for every other type reaching here. The Tak2, PerioRehab and Orto
                ' branches leave its text unchanged.
                If RegnType = Norsk.OpusNRefType.Bidrag Then
                    lblSum4.Text = "Bidragsgrunnlag"
                Else
                    lblSum4.Text = "Sum dekning"
                End If
        End Select
        ' Processes pending window messages so the visibility and size changes are painted before
        ' control returns to the caller, for example before VisData in optType_CheckedChanged.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Layout for the Norsk.OpusNRefType08 set. It only toggles visibility and never moves controls
    ''' or changes labels.
    ''' </summary>
    Private Sub VisType08(ByVal RegnType As Norsk.OpusNRefType08)
        arrGrid = New OPUS.Rome.Service.OPUSXarrayDB

        ' Unlike the 09 and later methods, this one also hides lstDato, the treatment-form
        ' controls and the disease-list-point controls unconditionally. The later methods leave
        ' the last two untouched.
        lstDekningsgrad08.Visible = False
        lstDekningsgrad08F.Visible = False
        lstDato.Visible = False
        lblBehForm.Visible = False
        cboBehForm.Visible = False
        lblSykdomslistepunkt.Visible = False
        txtSykdomslistepunkt.Visible = False

        Select Case RegnType
            ' For BroF, BittF, BittFTKJ and EkstraKjFK, the nine chkFrikort08 boxes (12, 11, 9,
            ' 18, 19, 20, 21, 22, 24) are hidden and then the one indexed by the enum value is
            ' shown. Only BittF also shows the F coverage list.
            Case Norsk.OpusNRefType08.BroF, Norsk.OpusNRefType08.BittF, Norsk.OpusNRefType08.BittFTKJ, Norsk.OpusNRefType08.EkstraKjFK
                If RegnType = Norsk.OpusNRefType08.BittF Then lstDekningsgrad08F.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
                chkFrikort08(RegnType).Visible = True
            Case Else
                ' All other types get every one of the nine boxes hidden. Only Bitt shows the
                ' ordinary coverage list.
                If RegnType = Norsk.OpusNRefType08.Bitt Then lstDekningsgrad08.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
        End Select
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Layout for the Norsk.OpusNRefType09 set. Compared with VisType08, PerioB joins the group
    ''' that shows its own chkFrikort08 box.
    ''' </summary>
    Private Sub VisType09(ByVal RegnType As Norsk.OpusNRefType09)
        arrGrid = New OPUS.Rome.Service.OPUSXarrayDB

        lstDekningsgrad08.Visible = False
        lstDekningsgrad08F.Visible = False
        ' lstDato is shown only when DirekteOppgjor is true. Otherwise its visibility is left as
        ' it was, since nothing here hides it.
        If DirekteOppgjor Then
            lstDato.Visible = True
        End If
        Select Case RegnType
            Case Norsk.OpusNRefType09.BroF, Norsk.OpusNRefType09.BittF, Norsk.OpusNRefType09.BittFTKJ, Norsk.OpusNRefType09.EkstraKjFK, Norsk.OpusNRefType09.PerioB
                If RegnType = Norsk.OpusNRefType09.BittF Then lstDekningsgrad08F.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
                ' The enum value is used directly as the chkFrikort08 index, so the types in this
                ' case list need elements at their own values.
                chkFrikort08(RegnType).Visible = True
            Case Else
                If RegnType = Norsk.OpusNRefType09.Bitt Then lstDekningsgrad08.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
        End Select
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Layout for the Norsk.OpusNRefType13 set, with the same branch rules as VisType09, including
    ''' PerioB in the group that shows its own box.
    ''' </summary>
    Private Sub VisType13(ByVal RegnType As Norsk.OpusNRefType13)
        arrGrid = New OPUS.Rome.Service.OPUSXarrayDB

        lstDekningsgrad08.Visible = False
        lstDekningsgrad08F.Visible = False
        ' As in VisType09, lstDato is only ever turned on here, and only under DirekteOppgjor.
        If DirekteOppgjor Then
            lstDato.Visible = True
        End If
        Select Case RegnType
            Case Norsk.OpusNRefType13.BroF, Norsk.OpusNRefType13.BittF, Norsk.OpusNRefType13.BittFTKJ, Norsk.OpusNRefType13.EkstraKjFK, Norsk.OpusNRefType13.PerioB
                If RegnType = Norsk.OpusNRefType13.BittF Then lstDekningsgrad08F.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
                chkFrikort08(RegnType).Visible = True
            Case Else
                If RegnType = Norsk.OpusNRefType13.Bitt Then lstDekningsgrad08.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
        End Select
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Layout for the Norsk.OpusNRefType14 set. PerioB is not in the first case list, so a PerioB
    ''' value goes to Case Else and gets no chkFrikort08 box shown.
    ''' </summary>
    Private Sub VisType14(ByVal RegnType As Norsk.OpusNRefType14)
        arrGrid = New OPUS.Rome.Service.OPUSXarrayDB

        lstDekningsgrad08.Visible = False
        lstDekningsgrad08F.Visible = False
        ' lstDato is shown only when DirekteOppgjor is true, otherwise left unchanged.
        If DirekteOppgjor Then
            lstDato.Visible = True
        End If
        Select Case RegnType
            Case Norsk.OpusNRefType14.BroF, Norsk.OpusNRefType14.BittF, Norsk.OpusNRefType14.BittFTKJ, Norsk.OpusNRefType14.EkstraKjFK
                If RegnType = Norsk.OpusNRefType14.BittF Then lstDekningsgrad08F.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
                chkFrikort08(RegnType).Visible = True
            Case Else
                If RegnType = Norsk.OpusNRefType14.Bitt Then lstDekningsgrad08.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
        End Select
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Layout for the Norsk.OpusNRefType15 set, branching like VisType14: PerioB goes to Case Else.
    ''' </summary>
    Private Sub VisType15(ByVal RegnType As Norsk.OpusNRefType15)
        arrGrid = New OPUS.Rome.Service.OPUSXarrayDB

        lstDekningsgrad08.Visible = False
        lstDekningsgrad08F.Visible = False
        ' Same DirekteOppgjor rule for lstDato as the 09, 13 and 14 methods.
        If DirekteOppgjor Then
            lstDato.Visible = True
        End If
        Select Case RegnType
            Case Norsk.OpusNRefType15.BroF, Norsk.OpusNRefType15.BittF, Norsk.OpusNRefType15.BittFTKJ, Norsk.OpusNRefType15.EkstraKjFK
                If RegnType = Norsk.OpusNRefType15.BittF Then lstDekningsgrad08F.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
                chkFrikort08(RegnType).Visible = True
            Case Else
                If RegnType = Norsk.OpusNRefType15.Bitt Then lstDekningsgrad08.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
        End Select
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Takes the same OpusNRefType15 enum as VisType15. The only difference is that PerioB is in
    ''' the first case list, so here PerioB shows its own chkFrikort08 box.
    ''' </summary>
    Private Sub VisType24(ByVal RegnType As Norsk.OpusNRefType15)
        arrGrid = New OPUS.Rome.Service.OPUSXarrayDB

        lstDekningsgrad08.Visible = False
        lstDekningsgrad08F.Visible = False
        If DirekteOppgjor Then
            lstDato.Visible = True
        End If
        Select Case RegnType

            ' BittF also shows the F coverage list. The other types in this list show only their
            ' own checkbox.
            Case Norsk.OpusNRefType15.BroF, Norsk.OpusNRefType15.BittF, Norsk.OpusNRefType15.BittFTKJ, Norsk.OpusNRefType15.EkstraKjFK, Norsk.OpusNRefType15.PerioB
                If RegnType = Norsk.OpusNRefType15.BittF Then lstDekningsgrad08F.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
                chkFrikort08(RegnType).Visible = True
            Case Else
                ' Only Bitt shows the ordinary coverage list. All nine chkFrikort08 boxes stay
                ' hidden for every type in this branch.
                If RegnType = Norsk.OpusNRefType15.Bitt Then lstDekningsgrad08.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
        End Select
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the option being cleared and for the one being set. The
    ''' Checked test makes only the newly selected option act. eventSender is an Object, so Checked
    ''' is resolved late-bound.
    ''' </summary>
    Private Sub optType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optType.CheckedChanged
        If eventSender.Checked Then
            ' The option's control-array index doubles as the claim type. For example, the option
            ' at index 3 selects the OpusNRefType whose value is 3.
            Dim Index As Short = optType.GetIndex(eventSender)
            m_RegnType = Index
            ' Only the OpusNRefType layout is applied from here, never the 08 and later variants.
            ' VisType runs before VisData, so the controls and the emptied arrGrid are in place
            ' when VisData is called.
            VisType(m_RegnType)
            VisData(m_RegnType)
        End If
    End Sub

End Class
