Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports ADODB.CursorTypeEnum
Imports ADODB.LockTypeEnum
Imports ADODB
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports OPUS.General
Imports OPUS.Data.Main
Imports OPUS.Rome.Service
Imports OPUS.Global
Imports C1.Win.C1TrueDBGrid

Partial Friend Class frmNOTrygdSoknad
    Inherits frmBase
    ''' <summary>
    ''' Handler for the form-type combo. It stores the selected item's ItemData, not its list
    ''' position, in m_SkjemaType, which cmdOK and cmdPrint later pass on when creating or updating
    ''' the application. The item-data value 4 hides the first tab set and the patient-consent
    ''' checkbox; any other value shows them again.
    ''' </summary>
    Private Sub cboSkjemaType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSkjemaType.SelectedIndexChanged
        m_SkjemaType = VB6.GetItemData(cboSkjemaType, cboSkjemaType.SelectedIndex)
        Select Case m_SkjemaType
            Case 4
                SSTab1.Visible = False
                chkPasientSamtykke.Visible = False
            Case Else
                SSTab1.Visible = True
                chkPasientSamtykke.Visible = True
        End Select
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The diagnosis picker hands back its choice through the shared globals GLBString (diagnosis
    ''' text) and GLBString2 (ICD-10 code). Both are cleared before the dialog opens, so leftovers
    ''' from an earlier use are not taken as a fresh selection.
    ''' </summary>
    Private Sub cmdGetICD10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetICD10.Click
        Dim o As New frm_VelgDiagnose
        GLBString = ""
        GLBString2 = ""
        o.ShowDialog()
        ' The text boxes change only when both values came back non-empty, so closing the dialog
        ' without a choice keeps the diagnosis already on the form. The globals are cleared again
        ' afterwards so no other code reads this selection.
        If GLBString <> "" And GLBString2 <> "" Then
            txtDiagnose.Text = GLBString
            txtICD10.Text = GLBString2
        End If
        GLBString = ""
        GLBString2 = ""
    End Sub
    ''' <summary>
    ''' Save button. With SoknID 0 a new application is created from the current type (m_SoknType)
    ''' and form type (m_SkjemaType). With a non-zero SoknID the existing application is updated in
    ''' place. On both paths nothing happens when Stopp() returns True.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        If SoknID = 0 Then
            If Not Stopp() Then

                ' Lets pending window messages, such as repaints, run before the database work
                ' starts.
                System.Windows.Forms.Application.DoEvents()
                SoknID = NyTrygdSoknad(m_SoknType, m_SkjemaType)
                ' The new application is printed only when the create call returns a positive ID.
                If SoknID > 0 Then SkrivNoTrygdSoknad(SoknID)
                ' SoknID is reset so the form stays in create mode: the next OK creates another
                ' application instead of updating this one. VisTyper then refreshes the type
                ' choices for RegnID.
                SoknID = 0

                VisTyper(RegnID)

            End If

        Else
            If Not Stopp() Then
                OppdaterTrygdSoknad(m_SoknType, m_SkjemaType, SoknID)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Printing needs a saved application. The current field values are written first, so the
    ''' printout shows what is on screen, and then printed. Without an ID the user only gets a
    ''' warning.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        If SoknID > 0 Then
            OppdaterTrygdSoknad(m_SoknType, m_SkjemaType, SoknID)
            SkrivNoTrygdSoknad(SoknID)
        Else
            UserMessage.ShowWarning(Me, "Intet å skrive ut")
        End If
    End Sub
    ''' <summary>
    ''' Sets captions, widths and alignment of the grid's display columns for the given refund type.
    ''' Columns 0–2 are the same for every type. The loops below index display columns up to iMax,
    ''' so each of those columns must already exist, as created by IniGridCols for the same type.
    ''' </summary>
    Private Sub ResizeGridCols(ByVal RefType As OpusNRefType)
        Dim i As Integer

        With TDBGrid
            .Columns.Item(0).Caption = "ID"
            .Splits(0).DisplayColumns(0).DataColumn.Caption = "ID"
            ' A width of 0 together with Visible False keeps the ID column in the data while
            ' hiding it from the user.
            .Splits(0).DisplayColumns(0).Width = 0
            .Splits(0).DisplayColumns(0).Visible = False
            .Columns(1).Caption = ""
            .Splits.Item(0).DisplayColumns(1).DataColumn.Caption = ""
            .Splits.Item(0).DisplayColumns(1).Width = 10

            .Columns(2).Caption = "#"
            .Splits(0).DisplayColumns(2).DataColumn.Caption = "#"
            .Splits(0).DisplayColumns(2).Width = 10

            Dim iMax As Integer

            ' There are three layouts. PerioRehab types get a tooth column and separate refund and
            ' patient-share columns (3–11). Orto has no tooth column but adds material and lab
            ' columns (3–13). All other types end with remarks and fee (3–12). Numeric columns are
            ' right-aligned (Far); dates and text are left-aligned (Near).
            Select Case RefType
                Case OpusNRefType.PerioRehab, OpusNRefType.PerioRehabImplantat
                    iMax = 11

                    ' The column index doubles as the Select key, so each Case sets exactly the
                    ' display column at that position.
                    For i = 3 To iMax
                        With .Splits.Item(0).DisplayColumns(i)
                            Select Case i
                                Case 3
                                    .DataColumn.Caption = "Beh"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 28
                                Case 4
                                    .DataColumn.Caption = "Dato"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                    .Width = 62
                                Case 5
                                    .DataColumn.Caption = "Tann"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 34
                                Case 6
                                    .DataColumn.Caption = "Tidsforbruk"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 68
                                Case 7
                                    .DataColumn.Caption = "Takstnr."
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 50
                                Case 8
                                    .DataColumn.Caption = "Tjeneste/behandling"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                    .Width = 270
                                Case 9
                                    .DataColumn.Caption = "Honorartakst"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 76
                                Case 10
                                    .DataColumn.Caption = "Refusjon"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 60
                                Case 11
                                    .DataColumn.Caption = "Egenandel"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 60
                            End Select
                        End With
                    Next i

                Case OpusNRefType.Orto
                    iMax = 13

                    For i = 3 To iMax
                        With .Splits.Item(0).DisplayColumns(i)
                            Select Case i
                                Case 3
                                    .DataColumn.Caption = "Beh"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 28
                                Case 4
                                    .DataColumn.Caption = "Dato"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                    .Width = 62
                                Case 5
                                    .DataColumn.Caption = "Behandling"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                    .Width = 268
                                Case 6
                                    .DataColumn.Caption = "Takstnr."
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 50
                                Case 7
                                    .DataColumn.Caption = "Timesats"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 70
                                Case 8
                                    .DataColumn.Caption = "Tidsforbruk"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 80
                                Case 9
                                    .DataColumn.Caption = "Stykkpris"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 56
                                Case 10
                                    .DataColumn.Caption = "Antall"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 36
                                Case 11
                                    .DataColumn.Caption = "Materiale"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 60
                                Case 12
                                    .DataColumn.Caption = "Lab./tekn."
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 56
                                Case 13
                                    .DataColumn.Caption = "Honorar"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 56
                            End Select
                        End With
                    Next i

                Case Else
                    iMax = 12

                    For i = 3 To iMax
                        With .Splits.Item(0).DisplayColumns(i)
                            Select Case i
                                Case 3
                                    .DataColumn.Caption = "Beh"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 28
                                Case 4
                                    .DataColumn.Caption = "Dato"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                    .Width = 62
                                Case 5
                                    .DataColumn.Caption = "Tann"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 34
                                Case 6
                                    .DataColumn.Caption = "Takstnr."
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 50
                                Case 7
                                    .DataColumn.Caption = "Timesats"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 56
                                Case 8
                                    .DataColumn.Caption = "Tidsforbruk"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 68
                                Case 9
                                    .DataColumn.Caption = "Stykkpris"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 56
                                Case 10
                                    .DataColumn.Caption = "Antall"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 36
                                Case 11
                                    .DataColumn.Caption = "Behandling/merknader"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                    .Width = 268
                                Case 12
                                    .DataColumn.Caption = "Honorar"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                                    .Width = 56
                            End Select
                        End With
                    Next i
            End Select
        End With

    End Sub
    ''' <summary>
    ''' Shows a previous dentist's name as "Title Fornavn Navn" in txtForrigeTannlege, read from the
    ''' Pasient table row with the given ID. An ID of 0 or less runs no query and leaves the text
    ''' box unchanged.
    ''' </summary>
    Private Sub HentTL(ByVal ID As Integer)
        'Henter og viser tidligere tannlege på skjemaet
        Dim Rs As Recordset
        Rs = New Recordset
        If ID > 0 Then
            Rs.Open("SELECT Title, Navn, Fornavn FROM Pasient WHERE ID=" & CStr(ID), AdoCon, adOpenForwardOnly, adLockReadOnly)
            ' A missing row only gives a warning and leaves the text box as it was. The record set
            ' is closed on both branches before it is released.
            If Not Rs.EOF Then
                txtForrigeTannlege.Text = IkkeNull(Rs("Title").Value) & " " & IkkeNull(Rs("Fornavn").Value) & " " & IkkeNull(Rs("Navn").Value)
            Else
                UserMessage.ShowWarning(Me, "Fant ikke tannlege. Kan være slettet")
            End If
            Rs.Close()
        End If
        Rs = Nothing
    End Sub
    ''' <summary>
    ''' Prepares the form for an existing application. It first resets the type options, the frikort
    ''' boxes, the form-type combo and every input field. It then reads the visible journal rows of
    ''' the same treatment series as journal entry SoknadID, and enables one type option per
    ''' Fordeling value found. It uses its own connection opened with AdoCon's connection string and
    ''' closes it at the end.
    ''' </summary>
    Private Sub HentType(ByVal SoknadID As Integer)

        Dim RsStr As String

        Dim Rs1 As Recordset
        Dim Con1 As Connection
        RsStr = ""

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim iSoknType As Integer
        Dim iSoknad As Integer

        Dim i2 As Short

        ' Only option indexes 2–10 and 14–15 are reset here. The loop below re-enables just the
        ' options whose type occurs in the journal.
        For i2 = 2 To 10
            optType(i2).Checked = False
            optType(i2).Enabled = False
        Next i2
        For i2 = 14 To 15
            optType(i2).Checked = False
            optType(i2).Enabled = False
        Next i2
        ' These boxes stay disabled unless a PerioRehab-type row below has Debitering "F".
        chkFrikort(9).Enabled = False
        chkFrikort(10).Enabled = False
        cboSkjemaType.Enabled = False


        optPlanlagtUtfort(0).Checked = True
        chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Unchecked
        txtDiagnose.Text = ""
        txtICD10.Text = ""
        txtBegrunnelse.Text = ""
        chkNyPasient.CheckState = System.Windows.Forms.CheckState.Unchecked
        txtForrigeTannlege.Text = ""
        chkMedfodtLidelse.CheckState = System.Windows.Forms.CheckState.Unchecked
        txtAnmerkninger.Text = ""
        txtBehAlternativer.Text = ""
        For i2 = 0 To 3
            chkVedlegg(i2).CheckState = System.Windows.Forms.CheckState.Unchecked
        Next i2
        txtVedlegg.Text = ""
        txtBeskrivelse.Text = ""
        txtTilstandVedUS.Text = ""
        chkDefekt.CheckState = System.Windows.Forms.CheckState.Unchecked
        txtDefekt.Text = ""
        chkEndo.CheckState = System.Windows.Forms.CheckState.Unchecked
        txtEndo.Text = ""
        txtTannforhold.Text = ""
        txtFremtidigBeh.Text = ""
        txtSum2.Text = ""
        txtSum3.Text = ""
        txtSum4.Text = ""

        iSoknad = 0

        Con1 = New Connection
        Con1.ConnectionString = AdoCon.ConnectionString
        Con1.Open()

        'ID_Latin1_72 - 05.03.2007 - Må behandle BEH-takstene i denne spørringen
        Dim lngTSID As Integer
        ' Looks up the treatment series (TSID) of the given journal entry. That series ID, not
        ' SoknadID itself, filters every row read below.
        lngTSID = DataKonv.IkkeNullTall(sqlGet("SELECT TSID FROM Journal WHERE ID = " & SoknadID, False, Con1))

        ' Hidden rows and the listed codes are excluded. Rows are ordered by Dato, so the earliest
        ' qualifying row decides which type is selected by default.
        RsStr = "SELECT * FROM Journal WHERE Journal.TSID = " & lngTSID & " AND Kode NOT IN (32000,32001,22400,22301,22304) AND Skjult = 0 ORDER BY Dato"
        Rs1 = New Recordset
        Rs1.Open(RsStr, Con1, adOpenForwardOnly, adLockReadOnly)
        Do While Not Rs1.EOF
            ' Rows with a non-numeric Fordeling are skipped. A numeric value is used directly as
            ' an optType index, so it must match an existing option.
            If IsNumeric(Rs1("Fordeling").Value) Then
                iSoknType = Rs1("Fordeling").Value
                ' Only the first numeric type is kept in iSoknad. Later rows only enable further
                ' options.
                If iSoknad = 0 Then
                    iSoknad = iSoknType
                End If
                optType(iSoknType).Enabled = True

                Select Case iSoknType
                    Case OpusNRefType.YrkesSkade
                        cboSkjemaType.Enabled = True

                    Case OpusNRefType.PerioRehab, OpusNRefType.PerioRehabImplantat
                        ' For rows of the same PerioRehab type, the check state follows the last
                        ' row, but the box stays enabled once any row had "F". Example: a row with
                        ' "F" followed by one without gives an unchecked but enabled box.
                        If DataKonv.IkkeNull(Rs1("Debitering").Value) = "F" Then
                            chkFrikort(iSoknType).CheckState = System.Windows.Forms.CheckState.Checked
                            chkFrikort(iSoknType).Enabled = True
                        Else
                            chkFrikort(iSoknType).CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                End Select
            End If
            Rs1.MoveNext()
        Loop
        Rs1 = Nothing

        Con1.Close()
        Con1 = Nothing
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Checking the option fires optType_CheckedChanged, which sets m_SoknType and calls
        ' VisType and VisData. If no row qualified, the form closes only when already loaded.
        ' During Load, bLoaded is still False, so the form stays open.
        If iSoknad > 0 Then
            optType(iSoknad).Checked = True
        ElseIf bLoaded Then
            Me.Close()
        End If

        System.Windows.Forms.Application.DoEvents()

    End Sub


    ''' <summary>
    ''' Chooses the previous dentist through the search window, which reports the chosen ID in
    ''' GLBLong. GLBLong also holds the current patient ID, so that value is saved first.
    ''' </summary>
    Private Sub cmdForrigeTannlege_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdForrigeTannlege.Click
        Dim lngTmp As Integer
        lngTmp = GLBLong ' Mellomlagre pasientID

        OpenSearchWindow(eventSender, ActorType.PRACTITIONER, False, False, 0)

        ' A changed GLBLong means a practitioner was picked, so the name is loaded. An unchanged
        ' value, as after cancelling, loads nothing. The patient ID is restored in both cases.
        If lngTmp <> GLBLong Then
            HentTL(GLBLong)

        End If
        GLBLong = lngTmp ' gjennoprett pasientID

    End Sub

    ''' <summary>
    ''' Form setup. Any error jumps to LoadError, which restores the cursor and reports through
    ''' VisErr. In that case bLoaded stays False, so the handlers that check it keep ignoring
    ''' events.
    ''' </summary>
    Private Sub frmNOTrygdSoknad_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo LoadError

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Resets the collection and the date, time and amount accumulators before any type is
        ' shown. The default type is ErklUtenRef until HentType or an option click picks another.
        m_IkkeTaMed = New Collection
        m_SoknType = Norsk.OpusNRefType.ErklUtenRef
        m_Dato = Date.FromOADate(0)
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0

        FillcboNoGrad(cboTannhelse)
        FillcboNoGrad(cboMunnhygiene)
        FillcboNoSkjemaType(cboSkjemaType)

        'ID_Latin1_78 - 07.03.2007 - Fikser standarddatoer
        cboDatoVedtakTilsagn.Value = Today
        dtDatoSistFerdig.Value = Today
        dtDatoSkade.Value = Today

        ' Both tab sets share the same top position; VisType shows at most one of them at a time.
        SSTab2.Top = SSTab1.Top

        lblPasNavnTxt.Text = objPas.PasENavn & ", " & objPas.PasFNavn
        ' The label shows the birth date as ddmmyy followed by the personal number.
        lblPasPersNrTxt.Text = VB6.Format(objPas.PasFDato, "ddmmyy") & " " & objPas.PasPersNr
        lblPasAdresseTxt.Text = objPas.PasAdr1 & " " & objPas.PasPostNr & " " & objPas.PasPostSted
        ' The municipality name comes from the patient's municipality number when one is set.
        ' Otherwise it is derived from the postal code.
        If objPas.Kommune <> "" Then
            lblPasKommuneTxt.Text = KommNavnAvKommnr(objPas.Kommune)
        Else
            lblPasKommuneTxt.Text = KommNavnAvPostnr(objPas.PasPostNr)
        End If

        WkrPrint.IniWorker(pubWID, pubCID)

        ' An existing application loads its types and data, shows Print and renames OK to "Lagre"
        ' (save). A new one gets today's date and the type list for RegnID.
        If SoknID > 0 Then
            HentType(SoknID)
            cmdPrint.Visible = True
            cmdOK.Text = "&Lagre"
        Else
            m_Dato = Today
            VisTyper(RegnID)
        End If

        Me.Text = "Tannlegeerklæring ved yrkesskade"
        lblPasAddresse.Visible = False
        lblPasAdresseTxt.Visible = False
        lblPasKommune.Visible = False
        lblPasKommuneTxt.Visible = False
        lblPasNavn.Visible = False
        lblPasNavnTxt.Visible = False
        lblPasPersNr.Visible = False
        lblPasPersNrTxt.Visible = False

        Frame18.Visible = False
        Frame0.Visible = False
        SSTab1.Left = Frame0.Left
        SSTab2.Left = Frame0.Left

        ' Set only after all setup has run. chkFrikort_CheckStateChanged and the close path in
        ' HentType check this flag, so changes made during loading do not redraw the form or close
        ' it.
        bLoaded = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

LoadError:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        VisErr("frmNoTrygdSoknad.Load")
    End Sub

    ''' <summary>
    ''' Rebuilds the grid's data columns for a refund type, adding iMax + 1 columns numbered 0 to
    ''' iMax. For example, Orto gives iMax 13 and so 14 columns. Tak2, PerioRehab,
    ''' PerioRehabImplantat, TR and TRBarn get 12 columns; other types get 13.
    ''' </summary>
    Private Sub IniGridCols(ByVal RefType As OpusNRefType)
        Dim i As Integer
        Dim iMax As Integer
        Dim iWidth As Integer

        With TDBGrid

            iWidth = .Width - 50
            .RecordSelectors = False
            ' The last column stretches to fill whatever grid width is left.
            .Splits.Item(0).ExtendRightColumn = True

            Select Case RefType
                Case OpusNRefType.Tak2
                    iMax = 11
                Case OpusNRefType.PerioRehab, OpusNRefType.PerioRehabImplantat, OpusNRefType.TR, OpusNRefType.TRBarn
                    iMax = 11
                Case OpusNRefType.Orto
                    iMax = 13
                Case Else
                    iMax = 12
            End Select
            .Columns.Clear()
            For i = 0 To iMax
                .Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn)
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Any frikort toggle redraws the current type's layout and data. Before loading finishes this
    ''' is skipped, so check states set by HentType cause no early redraw.
    ''' </summary>
    Private Sub chkFrikort_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFrikort.CheckStateChanged
        Dim Index As Short = chkFrikort.GetIndex(eventSender)
        If bLoaded Then
            VisType(m_SoknType)
            VisData(m_SoknType)
        End If

    End Sub

    ''' <summary>
    ''' Radio buttons raise CheckedChanged both for the one being cleared and the one being set. The
    ''' Checked test lets only the newly selected button act. Its control-array index becomes
    ''' m_SoknType, so the option indexes are the OpusNRefType values.
    ''' </summary>
    Private Sub optType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optType.CheckedChanged
        If eventSender.Checked Then
            Dim Index As Short = optType.GetIndex(eventSender)
            m_SoknType = Index
            VisType(m_SoknType)
            VisData(m_SoknType)
        End If
    End Sub

    ''' <summary>
    ''' Sets up the form for one refund type. It starts a fresh grid array, hides both tab sets and
    ''' rebuilds the grid columns. It then chooses the visible tab set, the frikort and date
    ''' controls and the sum captions. YrkesSkade uses SSTab2 and enables the form-type combo.
    ''' PerioRehab types use SSTab1 with their own frikort box. Orto shows neither tab set, and all
    ''' other types use SSTab1.
    ''' </summary>
    Private Sub VisType(ByVal SoknType As OpusNRefType)
        arrGrid = New OPUSXarrayDB

        SSTab1.Visible = False
        SSTab2.Visible = False

        IniGridCols(SoknType)

        Select Case SoknType
            Case OpusNRefType.YrkesSkade
                SSTab2.Visible = True
                chkPasientSamtykke.Visible = False

                chkFrikort(9).Visible = False
                chkFrikort(10).Visible = False

                cboSkjemaType.Enabled = True

                chkDatoSistFerdig.Visible = False
                dtDatoSistFerdig.Visible = False

                lblSum2.Visible = False
                lblSum2.Text = ""
                txtSum2.Visible = False

                lblSum3.Visible = True
                lblSum3.Text = "Sum tanntekniker"
                txtSum3.Visible = True

                If SoknType = OpusNRefType.Bidrag Then
                    lblSum4.Text = "Bidragsgrunnlag"
                Else
                    lblSum4.Text = "Sum dekning"
                End If

            Case OpusNRefType.PerioRehab, OpusNRefType.PerioRehabImplantat
                SSTab1.Visible = True
                chkPasientSamtykke.Visible = True

                chkFrikort(9).Visible = False
                chkFrikort(10).Visible = False

                ' After both frikort boxes are hidden, only the one indexed by the current type is
                ' shown again.
                chkFrikort(SoknType).Visible = True

                cboSkjemaType.Enabled = False

                chkDatoSistFerdig.Visible = False
                dtDatoSistFerdig.Visible = False

                lblSum2.Visible = True
                lblSum2.Text = "Sum refusjon"
                txtSum2.Visible = True

                lblSum3.Visible = True
                lblSum3.Text = "Sum egenandel"
                txtSum3.Visible = True

            Case OpusNRefType.Orto
                chkPasientSamtykke.Visible = False
                cboSkjemaType.Enabled = False
                chkDatoSistFerdig.Visible = False
                dtDatoSistFerdig.Visible = False
                lblSum2.Visible = True
                lblSum2.Text = "Sum tidsforbruk"
                txtSum2.Visible = True

                lblSum3.Visible = True
                lblSum3.Text = "Sum honorar"
                txtSum3.Visible = True

            Case Else
                SSTab1.Visible = True
                chkPasientSamtykke.Visible = True
                chkFrikort(9).Visible = False
                chkFrikort(10).Visible = False
                cboSkjemaType.Enabled = False
                ' The date of the last finished treatment is shown only for Bidrag.
                If SoknType = OpusNRefType.Bidrag Then
                    chkDatoSistFerdig.Visible = True
                    dtDatoSistFerdig.Visible = True
                Else
                    chkDatoSistFerdig.Visible = False
                    dtDatoSistFerdig.Visible = False
                End If

                lblSum2.Visible = False
                lblSum2.Text = ""
                txtSum2.Visible = False
                lblSum3.Visible = True
                lblSum3.Text = "Sum tanntekniker"
                txtSum3.Visible = True
                ' The fourth sum is captioned as the contribution basis for Bidrag and as the
                ' total coverage for every other type in this branch.
                If SoknType = OpusNRefType.Bidrag Then
                    lblSum4.Text = "Bidragsgrunnlag"
                Else
                    lblSum4.Text = "Sum dekning"
                End If

        End Select


    End Sub

End Class
