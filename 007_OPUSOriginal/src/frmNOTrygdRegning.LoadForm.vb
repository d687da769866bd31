' Prepares the insurance bill form before it is shown. LoadForm resets the per-bill fields and
' clears and bounds the date pickers. It fills the patient labels and settles the IDs handed to
' WkrPrint, then picks the window title and the version-specific setup from InsuranceSystem and
' DirekteOppgjor. When RegnID names an existing bill, it loads that bill and its self-pay date
' through the Journal and TKassen tables; otherwise it starts a new editable bill from SoknID. The
' IniGridCols routines create empty grid columns for a layout, and ResizeGridCols then captions
' and sizes them, so a layout must first be created with a matching column count.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Set by the caller before LoadForm. A value above zero is copied into lBID and its HentBeh
    ''' text is added to the title; otherwise pubWID is used instead.
    ''' </summary>
    Public BID As Long

    ''' <summary>
    ''' LoadForm sets this False for an existing bill (RegnID &gt; 0) and True for a new one.
    ''' </summary>
    Private m_KanEndre As Boolean
    ''' <summary>
    ''' LoadForm resets this to the OLE Automation zero date and sets it to today only when a new
    ''' bill is started.
    ''' </summary>
    Private m_Dato As Date
    Private m_Tekniker As Double
    Private m_Tid As Integer
    Private m_Ref As Double
    Private m_Egen As Double
    Private m_Hon As Double
    Private m_Dekning As Double
    Private m_FrikortDato As Date
    Private m_Tillegg As Integer
    ''' <summary>
    ''' LoadForm replaces this with a fresh, empty Collection each time, so nothing carries over
    ''' from an earlier load.
    ''' </summary>
    Private m_IkkeTaMed As Collection
    Private TVRID As Integer
    ''' <summary>
    ''' Copy of pubCID taken in LoadForm and passed with lBID to WkrPrint.IniWorker.
    ''' </summary>
    Private lRid As Integer
    ''' <summary>
    ''' The ID actually used for the printer and the title: BID when positive, else pubWID.
    ''' </summary>
    Private lBID As Integer

    ''' <summary>
    ''' LoadForm first computes this from BID, then recomputes it from pubWID when BID is not
    ''' positive and pubWID is.
    ''' </summary>
    Private _isOrthodontist As Boolean



    ''' <summary>
    ''' Builds a fixed set of 12 empty columns (indexes 0 to 11) whatever RefType is passed, because
    ''' the loop bound is inclusive; ExtendRightColumn lets the last column take up any width the
    ''' others leave.
    ''' </summary>
    Private Sub IniGridCols08(ByVal RefType As Norsk.OpusNRefType08)

        Dim lWidth As Integer
        Dim i As Integer
        Dim lCols As Integer

        With TDBGrid
            lWidth = .Width - 50

            .RecordSelectors = False
            .Splits(0).ExtendRightColumn = True

            lCols = 11

            ' Clearing first means a repeated call replaces the columns rather than adding more to
            ' them.
            .Columns.Clear()
            For i = 0 To lCols
                .Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn)
            Next

        End With

    End Sub

    ''' <summary>
    ''' Same steps as IniGridCols08, but with 13 columns (indexes 0 to 12).
    ''' </summary>
    Private Sub IniGridCols13(ByVal RefType As Norsk.OpusNRefType11)

        Dim lWidth As Integer
        Dim i As Integer
        Dim lCols As Integer

        With TDBGrid
            lWidth = .Width - 50

            .RecordSelectors = False
            .Splits(0).ExtendRightColumn = True

            lCols = 12

            .Columns.Clear()
            For i = 0 To lCols
                .Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn)
            Next

        End With

    End Sub

    ''' <summary>
    ''' Same steps again, with 14 columns (indexes 0 to 13), the same count IniGridCols makes for
    ''' Orto.
    ''' </summary>
    Private Sub IniGridCols14(ByVal RefType As Norsk.OpusNRefType11)

        Dim lWidth As Integer
        Dim i As Integer
        Dim lCols As Integer

        With TDBGrid
            lWidth = .Width - 50

            .RecordSelectors = False
            .Splits(0).ExtendRightColumn = True

            lCols = 13

            .Columns.Clear()
            For i = 0 To lCols
                .Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn)
            Next

        End With

    End Sub




    ''' <summary>
    ''' Reads BID, RegnID, SoknID, InsuranceSystem and DirekteOppgjor, so the caller sets them
    ''' before calling.
    ''' </summary>
    Public Sub LoadForm()

        ' Any runtime error jumps to Feil, which restores the cursor and reports through VisErr;
        ' on that path bLoaded is not set by this call.
        On Error GoTo Feil

        Cursor.Current = Cursors.WaitCursor
        m_IkkeTaMed = New Collection
        'Init
        m_RegnType = 0
        ' Every per-bill value is reset, so a second call on the same form starts from zero.
        m_KanEndre = False
        m_Dato = Date.FromOADate(0)
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0

        'Vis
        cboDatoForrigeDeloppgjør.MinDate = MakeDate("1990", "01", "01")
        cboDatoForrigeDeloppgjør.MaxDate = Today
        ' Clearing Value leaves no date chosen; MaxDate stops the user from picking a day after
        ' today.
        cboDatoForrigeDeloppgjør.Value = Nothing

        cboDatoVedtakTilsagn.MinDate = MakeDate("1900", "01", "01")
        cboDatoVedtakTilsagn.MaxDate = Today
        cboDatoVedtakTilsagn.Value = Nothing

        cboDatoVedtakTilleggssøknad.MinDate = MakeDate("1900", "01", "01")
        cboDatoVedtakTilleggssøknad.MaxDate = Today
        cboDatoVedtakTilleggssøknad.Value = Nothing

        cboEgenandelDato.MinDate = MakeDate("1990", "01", "01")
        ' Unlike the other pickers, this one accepts dates up to the last day of the current year,
        ' not just up to today.
        cboEgenandelDato.MaxDate = MakeDate(Year(Today), "12", "31")
        cboEgenandelDato.Value = Today
        cboEgenandelDato.Value = Nothing

        cboYrkeVedtakDato.MinDate = MakeDate("1900", "01", "01")
        cboYrkeVedtakDato.MaxDate = Today
        cboYrkeVedtakDato.Value = Today
        cboYrkeVedtakDato.Value = Nothing

        lblPasNavnTxt.Text = objPas.PasENavn & ", " & objPas.PasFNavn
        ' Shows the birth date as six digits (day, month, two-digit year) with no separators, then
        ' a space and the personal number.
        lblPasPersNrTxt.Text = VB6.Format(objPas.PasFDato, "ddmmyy") & " " & objPas.PasPersNr
        lblPasAdresseTxt.Text = objPas.PasAdr1 & " " & objPas.PasPostNr & " " & objPas.PasPostSted
        ' The municipality name comes from the stored municipality number when there is one,
        ' otherwise from the postal number.
        If objPas.Kommune <> "" Then
            lblPasKommuneTxt.Text = POST.KommNavnAvKommnr(objPas.Kommune)
        Else
            lblPasKommuneTxt.Text = POST.KommNavnAvPostnr(objPas.PasPostNr)
        End If
        m_FrikortDato = objPas.PasFKDato
        _isOrthodontist = IsOrthodontist(BID)

        ' A positive BID is used directly and gives the title its HentBeh suffix; otherwise pubWID
        ' is used with an empty suffix, and the orthodontist flag is recomputed only if pubWID is
        ' positive.
        If BID > 0 Then
            lBID = BID
            sBeh = HentBeh(lBID)
        Else
            lBID = pubWID
            If lBID > 0 Then
                _isOrthodontist = IsOrthodontist(lBID)
            End If
            sBeh = ""
        End If

        lRid = pubCID
        WkrPrint.IniWorker(lBID, lRid)

        ' Enum names are read as two characters followed by a four-digit year: IS2013 gives
        ' Substring(2, 4) = "2013" and iYear 2013. None is skipped and keeps 0, which its branch
        ' never shows. A name without that shape makes Parse throw and lands in Feil.
        Dim iYear As Integer = 0
        If InsuranceSystem <> Norsk.OpusNInsuranceSystem.None Then
            iYear = Integer.Parse(InsuranceSystem.ToString.Substring(2, 4))
        End If
        ' DirekteOppgjor changes only the title prefix; both branches call the same InitForm
        ' routine for each version.
        If DirekteOppgjor = False Then
            Select Case InsuranceSystem
                ' The 2007 case calls no InitForm routine and leaves sBeh out of the title. None
                ' is rewritten to IS2007, so later code sees a definite system.
                Case Norsk.OpusNInsuranceSystem.IS2007, Norsk.OpusNInsuranceSystem.None
                    Text = "Regning Folketrygden 2007"
                    If InsuranceSystem = Norsk.OpusNInsuranceSystem.None Then
                        'Vi vet ikke hvilket system saken er oppgjort på, bruk 2007
                        InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2007
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2008
                    Text = "Regning Folketrygden 2008" & sBeh
                    InitForm08()
                ' 2009 to 2012 share the 2008 setup and differ only in the year shown: IS2011
                ' gives "Regning HELFO 2011" followed by sBeh.
                Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011, Norsk.OpusNInsuranceSystem.IS2012
                    Text = "Regning HELFO " & iYear & sBeh
                    InitForm08()
                Case Norsk.OpusNInsuranceSystem.IS2013
                    Text = "Regning HELFO 2013" & sBeh
                    InitForm13()
                Case Norsk.OpusNInsuranceSystem.IS2014
                    Text = "Regning HELFO 2014" & sBeh
                    InitForm14()
                Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016
                    Text = "Regning HELFO " & iYear & sBeh
                    InitForm15()
                ' Every year from 2017 through 2026 uses InitForm17; only the year in the title
                ' changes.
                Case Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018,
                    Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020,
                    Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022,
                    Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024,
                    Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                    Text = "Regning HELFO " & iYear & sBeh
                    InitForm17()
            End Select
        Else
            Select Case InsuranceSystem
                Case Norsk.OpusNInsuranceSystem.IS2007, Norsk.OpusNInsuranceSystem.None
                    Text = "Direkte oppgjør Folketrygden 2007"
                    If InsuranceSystem = Norsk.OpusNInsuranceSystem.None Then
                        'Vi vet ikke hvilket system saken er oppgjort på, bruk 2007
                        InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2007
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2008
                    Text = "Direkte oppgjør Folketrygden 2008" & sBeh
                    InitForm08()
                Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011, Norsk.OpusNInsuranceSystem.IS2012
                    Text = "Direkte oppgjør HELFO " & iYear & sBeh
                    InitForm08()
                Case Norsk.OpusNInsuranceSystem.IS2013
                    Text = "Direkte oppgjør HELFO 2013" & sBeh
                    InitForm13()

                Case Norsk.OpusNInsuranceSystem.IS2014
                    Text = "Direkte oppgjør HELFO 2014" & sBeh
                    InitForm14()

                Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016
                    Text = "Direkte oppgjør HELFO " & iYear & sBeh
                    InitForm15()

                Case Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018,
                    Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020,
                    Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022,
                    Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024,
                    Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                    Text = "Direkte oppgjør HELFO " & iYear & sBeh
                    InitForm17()

            End Select
        End If
        ' Runs after the InitForm call, so these texts and visibility settings are applied on top
        ' of that setup. 2007 and 2008 get no changes here.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011, Norsk.OpusNInsuranceSystem.IS2012
                optType08(15).Text = "Svulster i munnhulen m.m."

            Case Norsk.OpusNInsuranceSystem.IS2013
                optType08(15).Text = "Svulster i munnhulen m.m."
                optType08(24).Text = "Sterkt nedsatt evne til egenomsorg ved langv. sykdom"
                optType08(24).Width = 300

                ' Options 28 and 29 trade places: 2013 shows 28 and hides 29, while 2014 and later
                ' do the reverse.
                optType08(28).Visible = True
                optType08(29).Visible = False

            Case Norsk.OpusNInsuranceSystem.IS2014
                optType08(15).Text = "Svulster i munnhulen m.m."
                optType08(24).Text = "Sterkt nedsatt evne til egenomsorg hos person"
                optType08(24).Width = 300
                optType08(28).Visible = False
                optType08(29).Visible = True

            Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016,
                Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018,
                Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020,
                Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022,
                Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024,
                Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026

                ' From 2015 on, option 14 is also relabelled and widened, in addition to the 2014
                ' changes.
                optType08(14).Text = "Infeksjonsforebyggende tannbehandling"
                optType08(14).Width = 300
                optType08(15).Text = "Svulster i munnhulen m.m."
                optType08(24).Text = "Sterkt nedsatt evne til egenomsorg hos person"
                optType08(24).Width = 300
                optType08(28).Visible = False
                optType08(29).Visible = True

        End Select

        ' A positive RegnID opens an existing bill. Its type data is loaded by the HentType
        ' routine for its year group. These groups match the InitForm groups, except that 2009 to
        ' 2012 use HentType09 rather than the 2008 routine.
        If RegnID > 0 Then
            Select Case InsuranceSystem
                Case Norsk.OpusNInsuranceSystem.IS2007, Norsk.OpusNInsuranceSystem.None
                    Call HentType(RegnID)
                Case Norsk.OpusNInsuranceSystem.IS2008
                    Call HentType08(RegnID)
                Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011, Norsk.OpusNInsuranceSystem.IS2012
                    Call HentType09(RegnID)
                Case Norsk.OpusNInsuranceSystem.IS2013
                    Call HentType13(RegnID)
                Case Norsk.OpusNInsuranceSystem.IS2014
                    Call HentType14(RegnID)
                Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016,
                    Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018,
                    Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020,
                    Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022,
                    Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024,
                    Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                    Call HentType15(RegnID)
            End Select
            ' Two steps: the Journal row for RegnID supplies TVRID, and the TKassen row with that
            ' ID supplies the self-pay date and office.
            Dim RR As New ADODB.Recordset
            RR.Open("Select * From Journal Where ID=" & RegnID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not RR.EOF Then
                Dim lTVRID As Long = RR.Fields("TVRID").Value
                RR.Close()
                RR = New ADODB.Recordset
                RR.Open("Select * From TKassen Where ID=" & lTVRID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not RR.EOF Then
                    ' Only a value that IsDate accepts fills both the date and the office text;
                    ' otherwise the picker stays cleared from above.
                    If IsDate(RR.Fields("PasFrikortDato").Value) Then
                        cboEgenandelDato.Value = RR.Fields("PasFrikortDato").Value
                        txtEgenandelTK.Text = BStr(RR.Fields("PasFrikortTrygdekontor").Value)
                    End If
                End If
            End If
            ' Closes whichever recordset is open at this point: the TKassen one when the Journal
            ' row was found, otherwise the Journal one.
            RR.Close()
            ' For an existing bill, PreventSaving disables OK. Printing is offered, and OK is
            ' relabelled "Lagre", with & making L its access key.
            If PreventSaving Then cmdOK.Enabled = False
            cmdPrint.Visible = True
            cmdOK.Text = "&Lagre"
        Else
            'Søknad med å registrere regning
            m_Dato = Today
            ' A new bill is editable and dated today. VisIkkeOppgjortFordeling then fills the form
            ' from SoknID rather than from a saved bill.
            m_KanEndre = True
            VisIkkeOppgjortFordeling(SoknID)
        End If

        If m_KanEndre = False Then
        End If

        ' Runs for both existing and new bills, after all the fields above are filled.
        ApplyEeaSettlementCheck()

        ' Reached only when every step above succeeded; the error path skips it.
        bLoaded = True

        Cursor.Current = Cursors.Default

        Exit Sub
Feil:
        ' The cursor is reset here too, so a failed load does not leave the wait cursor showing.
        Cursor.Current = Cursors.Default
        Call VisErr("frmTrygdRegning.Load")

    End Sub

    ''' <summary>
    ''' The column count per RefType matches ResizeGridCols: Tak2, Tann and the Prote types get 12
    ''' columns (0 to 11), Orto gets 14 (0 to 13), and any other type gets 13 (0 to 12).
    ''' </summary>
    Private Sub IniGridCols(ByVal RefType As Norsk.OpusNRefType)

        'Lager plass til det antall kolonner vi trenger minus 1.

        Dim lWidth As Integer
        Dim i As Integer
        Dim lCols As Integer

        With TDBGrid
            lWidth = .Width - 50

            .RecordSelectors = False
            .Splits(0).ExtendRightColumn = True

            Select Case RefType
                Case Norsk.OpusNRefType.Tak2
                    lCols = 11
                Case Norsk.OpusNRefType.Orto
                    lCols = 13
                Case Norsk.OpusNRefType.Tann, Norsk.OpusNRefType.ProteIns, Norsk.OpusNRefType.ProteG, Norsk.OpusNRefType.ProteOU
                    lCols = 11
                Case Else
                    lCols = 12
            End Select

            .Columns.Clear()
            For i = 0 To lCols
                .Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn)
            Next

        End With

    End Sub

    ''' <summary>
    ''' Expects the grid to already hold the columns IniGridCols made for the same RefType, because
    ''' this routine indexes up to lCols and creates no columns. Columns 0 to 2 are the same in
    ''' every layout; from column 3 on, the captions, widths and order depend on RefType.
    ''' </summary>
    Private Sub ResizeGridCols(ByVal RefType As Norsk.OpusNRefType)
        'Docs:
        ' 01.06.06 Trygdemodul 2
        'Små endringer redsarbeid rundt 07.06.06

        Dim lWidth As Integer
        Dim i As Integer
        Dim lCols As Integer

        With TDBGrid
            lWidth = .Width - 50

            .Columns(0).Caption = "ID"
            .Splits(0).DisplayColumns(0).DataColumn.Caption = "ID"
            ' A width of 0 together with Visible False keeps the ID column in the grid but off
            ' screen.
            .Splits(0).DisplayColumns(0).Width = 0
            .Splits(0).DisplayColumns(0).Visible = False

            .Columns(1).Caption = ""
            .Splits(0).DisplayColumns(1).DataColumn.Caption = ""
            ' Columns 1 and 2 take a fixed 10 each, so the fixed widths in every layout below
            ' start from 20.
            .Splits(0).DisplayColumns(1).Width = 10

            .Columns(2).Caption = "#"
            .Splits(0).DisplayColumns(2).DataColumn.Caption = "#"
            .Splits(0).DisplayColumns(2).Width = 10

            Select Case RefType
                Case Norsk.OpusNRefType.Orto

                    ' The Orto widths add up to 714, plus 20 for columns 1 and 2, giving 734.
                    ' ExtendRightColumn then stretches Honorar into any grid width left over.
                    lCols = 13
                    For i = 3 To lCols
                        With .Splits(0).DisplayColumns(i)
                            Select Case i
                                Case 3
                                    .DataColumn.Caption = "Beh"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 28
                                Case 4
                                    .DataColumn.Caption = "Dato"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                    .Width = 62
                                Case 5
                                    .DataColumn.Caption = "Behandling"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                    .Width = 190
                                Case 6
                                    .DataColumn.Caption = "Takstnr."
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 50
                                Case 7
                                    .DataColumn.Caption = "Timesats"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 56
                                Case 8
                                    .DataColumn.Caption = "Tidsforbruk"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 68
                                Case 9
                                    .DataColumn.Caption = "Stykkpris"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 56
                                Case 10
                                    .DataColumn.Caption = "Antall"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 36
                                Case 11
                                    .DataColumn.Caption = "Materiale"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 56
                                Case 12
                                    .DataColumn.Caption = "Lab./tekn."
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 56
                                Case 13
                                    .DataColumn.Caption = "Honorar"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 56
                            End Select
                        End With
                    Next

                ' Tak2 shares this layout with Tann and the Prote types. Tidsforbruk comes before
                ' Takstnr here, and the description column is the widest at 270. The widths total
                ' 20 + 723 = 743 before the last column is stretched.
                Case Norsk.OpusNRefType.Tak2, Norsk.OpusNRefType.Tann, Norsk.OpusNRefType.ProteIns, Norsk.OpusNRefType.ProteG, Norsk.OpusNRefType.ProteOU

                    lCols = 11
                    For i = 3 To lCols
                        With .Splits(0).DisplayColumns(i)
                            Select Case i
                                Case 3
                                    .DataColumn.Caption = "Beh"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 28
                                Case 4
                                    .DataColumn.Caption = "Dato"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                    .Width = 62
                                Case 5
                                    .DataColumn.Caption = "Tann"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 34
                                Case 6
                                    .DataColumn.Caption = "Tidsforbruk"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 68
                                Case 7
                                    .DataColumn.Caption = "Takstnr."
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 50
                                Case 8
                                    .DataColumn.Caption = "Tjeneste/behandling"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                    .Width = 270
                                Case 9
                                    .DataColumn.Caption = "Honorartakst"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 76
                                Case 10
                                    .DataColumn.Caption = "Refusjon"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 55
                                Case 11
                                    .DataColumn.Caption = "Godkj. egenandel"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 80
                            End Select
                        End With
                    Next

                ' Any RefType not named above falls here. Takstnr comes before Timesats, and the
                ' notes column takes 268; the widths total 20 + 714 = 734.
                Case Else
                    '<<<--- Allmennpraktiserende og andre terminaler

                    lCols = 12
                    For i = 3 To lCols
                        With .Splits(0).DisplayColumns(i)
                            Select Case i
                                Case 3
                                    .DataColumn.Caption = "Beh"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 28
                                Case 4
                                    .DataColumn.Caption = "Dato"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                    .Width = 62
                                Case 5
                                    .DataColumn.Caption = "Tann"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 34
                                Case 6
                                    .DataColumn.Caption = "Takstnr."
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 50
                                Case 7
                                    .DataColumn.Caption = "Timesats"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 56
                                Case 8
                                    .DataColumn.Caption = "Tidsforbruk"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 68
                                Case 9
                                    .DataColumn.Caption = "Stykkpris"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 56
                                Case 10
                                    .DataColumn.Caption = "Antall"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 36
                                Case 11
                                    .DataColumn.Caption = "Behandling/merknader"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                    .Width = 268
                                Case 12
                                    .DataColumn.Caption = "Honorar"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 56
                            End Select
                        End With
                    Next

            End Select

        End With

    End Sub

End Class
