' Code-behind for a form that creates, edits and prints a record built from patient journal
' entries, letting the user choose an application type and a form type and then showing the
' matching tab, grid columns and sum fields. Load resets the module state, fills the combo boxes
' and patient labels, then either reads an existing record through HentType (when SoknID is above
' zero) or lists types for RegnID. Checking an option button stores m_DeknType and m_SoknType and
' calls VisType, which rebuilds the grid columns and toggles controls, and then VisData. OK and
' Print save through NyTrygdSoknad or OppdaterTrygdSoknad and print with SkrivNoTrygdSoknad, keyed
' on SoknID. Some handlers pass values to and from other dialogs through the shared globals
' GLBLong, GLBString and GLBString2, and save or clear them around each call.
Option Strict Off
Option Explicit On

Imports OPUS.Original
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports log4net
Imports RALLAVIK.GlobalTypes
Imports RALLAVIK.Data.Main
Imports System.Linq
Imports RALLAVIK.UI.General
Imports RALLAVIK.Rome.Service
Imports System.Windows.Forms.DataVisualization
Imports RALLAVIK.Helfo


Namespace Global.RALLAVIK.Original
Partial Friend Class frmIsTrygdSoknad
	Inherits RALLAVIK.UI.General.frmBase

    Public WithEvents Frame18 As RALLAVIK.UI.General.RallavikGroupBox
    ''' <summary>
    ''' HentType and VisType switch this combo on and off by type. Its selection handler below
    ''' stores the chosen item's ItemData in m_SkjemaType, which OK passes to NyTrygdSoknad and
    ''' OppdaterTrygdSoknad.
    ''' </summary>
    Public WithEvents cboSkjemaType As RALLAVIK.UI.General.RallavikComboBox

    Private Sub cboSkjemaType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Reads the ItemData of the selected entry, not its list position, so the value does not
        ' depend on the order in which FillcboNoSkjemaType added the items.
        m_SkjemaType = VB6.GetItemData(cboSkjemaType, cboSkjemaType.SelectedIndex)
        ' When ItemData is 4, SSTab1 and the consent checkbox are hidden. Any other value shows
        ' them again. SSTab2 is not changed here.
        Select Case m_SkjemaType
            Case 4
                SSTab1.Visible = False
                chkPasientSamtykke.Visible = False
            Case Else
                SSTab1.Visible = True
                chkPasientSamtykke.Visible = True
        End Select
    End Sub

#Region "Periodontitt Behandlingsplan"

    Private Sub optType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optType.CheckedChanged
        ' CheckedChanged fires both for the button that clears and for the one that becomes
        ' checked. Only the newly checked button runs the body, so VisType and VisData run once
        ' per selection.
        If eventSender.Checked Then
            ' Index is the button's position in the optType control array and becomes m_SoknType.
            ' VisType reads that value as a RallavikNRefType.
            Dim Index As Short = optType.GetIndex(eventSender)
            ' m_DeknType 0 marks the plain option group. The ortho handler below sets 1, and
            ' VisData receives both values.
            m_DeknType = 0
            m_SoknType = Index
            ' VisType runs before VisData because it replaces arrGrid with a new object and
            ' rebuilds the grid columns that VisData then fills.
            VisType(m_SoknType)
            VisData(m_DeknType, m_SoknType)
        End If
    End Sub

    'UPGRADE_WARNING: Event optTypeortho.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub optTypeortho_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optTypeOrtho.CheckedChanged
        ' This mirrors optType_CheckedChanged but sets m_DeknType to 1. The same Index values are
        ' therefore told apart by m_DeknType when they reach VisData.
        If eventSender.Checked Then
            Dim Index As Short = optTypeOrtho.GetIndex(eventSender)
            m_DeknType = 1
            m_SoknType = Index
            VisType(m_SoknType)
            VisData(m_DeknType, m_SoknType)
        End If
    End Sub

#End Region

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdForrigeTannlege_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdForrigeTannlege.Click
        ' Saves the shared global GLBLong so that its caller-visible value is the same after the
        ' search dialog as before.
        Dim lngTemp As Integer
        lngTemp = GLBLong
        OpenSearchWindow(eventSender, ActorType.Dentist, False, False, Nothing)
        ' A changed GLBLong means the search dialog selected an ID, so that entry's name is
        ' loaded. Example: GLBLong is 0 before and the search sets 57, so HentTL(57) runs and
        ' GLBLong is then put back to 0.
        If lngTemp <> GLBLong Then
            Call HentTL(GLBLong)
        End If
        ' Puts the saved value back in either case, so the ID picked here never leaks into other
        ' users of GLBLong.
        GLBLong = lngTemp
    End Sub


    Private Sub cmdGetICD10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetICD10.Click
        Dim frm As New frm_VelgDiagnose
        ' Clears both globals before the dialog opens, so values left over from an earlier call
        ' are not mistaken for a fresh selection.
        GLBString = ""
        GLBString2 = ""
        frm.ShowDialog()
        ' The fields are filled only when the dialog set both the diagnosis text and the code. If
        ' only one was set, or the dialog was cancelled, the current fields stay as they are.
        If GLBString <> "" And GLBString2 <> "" Then
            txtDiagnose.Text = GLBString
            txtICD10.Text = GLBString2
        End If
        ' Clears the globals again after use so that no later reader sees this selection.
        GLBString = ""
        GLBString2 = ""
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' A SoknID of 0 means the form is in create mode. Any other value means an existing record
        ' is being edited and is updated in place.
        If SoknID = 0 Then
            ' Saving happens only when Stopp() returns False. When it returns True, nothing is
            ' written and the form stays as it is.
            If (Not Stopp()) Then
                ''- This is always a new recept
                System.Windows.Forms.Application.DoEvents()
                ' NyTrygdSoknad returns the new ID. A result of 0 or less skips printing, but the
                ' form still resets below.
                SoknID = NyTrygdSoknad(m_SoknType, m_SkjemaType)
                If SoknID > 0 Then
                    SkrivNoTrygdSoknad(SoknID)
                End If
                ' Setting SoknID back to 0 keeps the form in create mode, so the next OK creates
                ' another record instead of updating the one just printed.
                SoknID = 0
                ' Refreshes the type list for RegnID so that it reflects the record just created.
                VisTyper(RegnID)
            End If
        Else
            If (Not Stopp()) Then
                OppdaterTrygdSoknad(m_SoknType, m_SkjemaType, SoknID)
            End If
        End If
    End Sub

    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        ' Printing needs a stored record. The current edits are saved first, so the printout
        ' matches what is on screen.
        If SoknID > 0 Then
            OppdaterTrygdSoknad(m_SoknType, m_SkjemaType, SoknID)
            SkrivNoTrygdSoknad(SoknID)
        Else
            UserMessage.ShowWarning(Me, "Intet å skrive ut")
        End If
    End Sub

    Private Sub frmIsTrygdSoknad_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Any runtime error jumps to ErrLoad, skips the remaining setup and leaves bLoaded unset.
        On Error GoTo ErrLoad

        Cursor.Current = Cursors.WaitCursor

        ' Resets the working values so that a reopened form starts from zero. m_Dato gets today's
        ' date below only in create mode.
        m_IkkeTaMed = New Collection
        m_SoknType = 0
        'UPGRADE_WARNING: Date/Time was changed to give a zero based result. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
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
        ' Starts the decision date empty while the other two date pickers default to today.
        cboDatoVedtakTilsagn.Value = Nothing
        dtDatoSistFerdig.Value = Today
        dtDatoSkade.Value = Today


        ' Places SSTab2 at the same height as SSTab1 because VisType shows at most one of them at
        ' a time, in the same place.
        SSTab2.Top = SSTab1.Top


        lblPasNavnTxt.Text = objPas.PasENavn & ", " & objPas.PasFNavn
        ' Shows the birth date as six digits (day, month, two-digit year), then a space and
        ' PasPersNr.
        lblPasPersNrTxt.Text = VB6.Format(objPas.PasFDato, "ddmmyy") & " " & objPas.PasPersNr
        lblPasAdresseTxt.Text = objPas.PasAdr1 & " " & objPas.PasPostNr & " " & objPas.PasPostSted

        ' When the patient has no municipality number, the municipality name is looked up from the
        ' postal code instead.
        If objPas.Kommune <> "" Then
            lblPasKommuneTxt.Text = KommNavnAvKommnr(objPas.Kommune)
        Else
            lblPasKommuneTxt.Text = KommNavnAvPostnr(objPas.PasPostNr)
        End If

        WkrPrint.IniWorker(pubWID, pubCID)


        ' CheckTyper runs before HentType or VisTyper, so the type setup is done before either of
        ' them works on the controls.
        CheckTyper()

        ' In edit mode the stored journal entries are read, printing becomes available and the OK
        ' caption changes. The & makes L the access key.
        If SoknID > 0 Then
            HentType(SoknID)
            cmdPrint.Visible = True
            cmdOK.Text = "&Lagre"
        Else
            m_Dato = Today
            VisTyper(RegnID)
        End If
        ' bLoaded is set only after HentType has run. HentType closes the form only when bLoaded
        ' is True, so during this first load it does not close the form.
        bLoaded = True
        Cursor.Current = Cursors.Default
        Exit Sub

' Restores the normal cursor before reporting, so the wait cursor set above does not stay after a
' failed load.
ErrLoad:
        Cursor.Current = Cursors.Default
        VisErr("frmIsTrygdSoknad.Load")
    End Sub


    Private Sub IniGridCols(ByVal RefType As RallavikNRefType)
        Dim i As Integer
        Dim x As Integer

        ' Rebuilds the grid columns from scratch for each type. Column count is x + 1 because the
        ' loop runs from 0 to x inclusive.
        With TDBGrid
            x = .Width - 50

            .RecordSelectors = False
            .Splits.Item(0).ExtendRightColumn = True

            ' Example: Orto gives x = 13, so 14 columns (0–13). PerioRehab types give 12 columns
            ' (0–11). Tak2, RPR, SPR and every other type give 13 columns (0–12).
            Select Case RefType
                Case RallavikNRefType.Tak2, RallavikNRefType.RPR, RallavikNRefType.SPR
                    x = 12
                Case RallavikNRefType.Orto
                    x = 13
                Case RallavikNRefType.PerioRehab, RallavikNRefType.PerioRehabImplantat
                    x = 11
                Case Else
                    x = 12
            End Select

            ' Removes the old columns first so that switching types does not stack new columns on
            ' top of the previous type's layout.
            .Columns.Clear()
            For i = 0 To x
                .Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn())
            Next

        End With
    End Sub

    Private Sub ResizeGridCols(ByVal RefType As RallavikNRefType)
        Dim i As Integer
        Dim x As Integer

        ' Needs the column count that IniGridCols made for the same RefType, because the loops
        ' below address display columns up to 11, 13 or 12. A smaller grid would index past its
        ' last column.
        With TDBGrid
            ' Column 0 holds the row ID. Its width is 0 and it is not visible, so it is kept for
            ' lookups without being shown.
            .Columns(0).Caption = "ID"
            .Splits.Item(0).DisplayColumns(0).DataColumn.Caption = "ID"
            .Splits.Item(0).DisplayColumns(0).Width = 0
            .Splits.Item(0).DisplayColumns(0).Visible = False

            .Columns(1).Caption = ""
            .Splits.Item(0).DisplayColumns(1).DataColumn.Caption = ""
            .Splits.Item(0).DisplayColumns(1).Width = 10

            .Columns(2).Caption = "#"
            .Splits.Item(0).DisplayColumns(2).DataColumn.Caption = "#"
            .Splits.Item(0).DisplayColumns(2).Width = 10

            ' The layouts differ from column 3 onward: PerioRehab has tooth and time columns plus
            ' refund and patient share, Orto has lab and fee columns, and all other types have a
            ' remarks column before the fee.
            Select Case RefType
                Case RallavikNRefType.PerioRehab, RallavikNRefType.PerioRehabImplantat
                    x = 11
                    For i = 3 To x
                        With .Splits.Item(0).DisplayColumns(i)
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
                                    .Width = 60
                                Case 11
                                    .DataColumn.Caption = "Egenandel"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 60
                            End Select
                        End With
                    Next
                Case RallavikNRefType.Orto
                    x = 13
                    For i = 3 To x
                        With .Splits.Item(0).DisplayColumns(i)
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
                                    .Width = 268
                                Case 6
                                    .DataColumn.Caption = "Takstnr."
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 50
                                Case 7
                                    .DataColumn.Caption = "Timesats"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 70
                                Case 8
                                    .DataColumn.Caption = "Tidsforbruk"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 80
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
                                    .Width = 60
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
                Case Else
                    x = 12
                    For i = 3 To x
                        With .Splits.Item(0).DisplayColumns(i)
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

    ''' <summary>
    ''' Looks up a row in the Pasient table by ID and writes Title, Fornavn and Navn, in that order
    ''' and separated by spaces, into txtForrigeTannlege. An ID of 0 or less does nothing.
    ''' </summary>
    Private Sub HentTL(ByVal ID As Integer)
        Dim RS As ADODB.Recordset
        RS = New ADODB.Recordset
        If ID > 0 Then
            RS.Open("SELECT Title, Navn, Fornavn FROM Pasient WHERE ID=" & ID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            ' No matching row means the ID from the search is no longer present, so the user is
            ' warned and the text box is left as it was.
            If Not RS.EOF Then
                txtForrigeTannlege.Text = IkkeNull(RS.Fields("Title").Value) & " " & IkkeNull(RS.Fields("Fornavn").Value) & " " & IkkeNull(RS.Fields("Navn").Value)
            Else
                UserMessage.ShowWarning(Me, "Fant ikke tannlege. Kan være slettet")
            End If
            Call RS.Close()
        End If
        RS = Nothing
    End Sub

    ''' <summary>
    ''' Clears the form and then reads every visible journal entry that shares the given record's
    ''' TSID. This decides which type buttons can be used, sets the free-card boxes, and selects the
    ''' first type found.
    ''' </summary>
    Private Sub HentType(ByVal SoknadID As Integer)
        Dim RS As ADODB.Recordset
        Dim Debitering As String
        Dim AdoConLokal As ADODB.Connection
        Dim intFordeling As Integer
        Dim i As Short

        Dim intFirstType As Integer
        Dim TSID As Integer

        Debitering = ""

        Cursor.Current = Cursors.WaitCursor

        ' Buttons 2 to 10 start disabled and unchecked, so only types that occur in the journal
        ' entries below become usable. Buttons 0 and 1 are not reset here.
        For i = 2 To 10
            optType(i).Checked = False
            optType(i).Enabled = False
        Next i

        ' Both free-card boxes start disabled and are enabled only when an entry of that type is
        ' marked with debit code "F".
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

        For i = 0 To 3
            chkVedlegg(i).CheckState = System.Windows.Forms.CheckState.Unchecked
        Next i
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



        ' Opens a separate connection with the same connection string as AdoCon, and closes it
        ' again once the entries have been read.
        AdoConLokal = New ADODB.Connection
        AdoConLokal.ConnectionString = AdoCon.ConnectionString
        AdoConLokal.Open()


        ' Reads the TSID stored on the journal row whose ID is SoknadID. All entries with that
        ' TSID, except the listed codes and hidden rows, are then read in date order.
        TSID = IkkeNullTall(sqlGet("SELECT TSID FROM Journal WHERE ID = " & SoknadID, False, AdoConLokal))
        Debitering = "SELECT * FROM Journal WHERE Journal.TSID = " & TSID & " AND Kode NOT IN (32000,32001,22400,22301,22304) AND Skjult = 0 ORDER BY Dato"


        RS = New ADODB.Recordset
        RS.Open(Debitering, AdoConLokal, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        While Not RS.EOF
            ' Rows whose Fordeling is not numeric are skipped, so they neither enable a button nor
            ' count as the first type.
            If IsNumeric(RS.Fields("Fordeling").Value) = True Then
                intFordeling = RS.Fields("Fordeling").Value
                ' Because the rows are ordered by Dato, the first type is the earliest dated
                ' entry. Later rows do not replace it.
                If intFirstType = 0 Then
                    ' Dette er forste takst pa denne soknad
                    intFirstType = intFordeling
                End If
                optType(intFordeling).Enabled = True
                Select Case intFordeling
                    Case 4 'skjema type
                        cboSkjemaType.Enabled = True
                    Case 9, 10 'frikort
                        ' Each matching row overwrites the checkbox, so the last row of that type
                        ' decides its state. Example: rows with Fordeling 9 and debit codes "F",
                        ' "" leave chkFrikort(9) unchecked but still enabled.
                        If DataKonv.IkkeNull(RS.Fields("Debitering").Value) = "F" Then
                            chkFrikort(intFordeling).CheckState = System.Windows.Forms.CheckState.Checked
                            chkFrikort(intFordeling).Enabled = True
                        Else
                            chkFrikort(intFordeling).CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                End Select
            End If
            RS.MoveNext()
        End While
        RS = Nothing
        AdoConLokal.Close()
        AdoConLokal = Nothing

        Cursor.Current = Cursors.Default
        ' Checking the first type's button fires optType_CheckedChanged, which sets m_SoknType and
        ' calls VisType and VisData for that type.
        If intFirstType > 0 Then
            optType(intFirstType).Checked = True
        Else
            'returnerer uten å vise form hvis ingen kontertinger
            If bLoaded Then Me.Close()
        End If
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Resets the grid data object and hides both tabs, then shows the tab, checkboxes, date
    ''' controls and sum labels for the given type. Each Case sets its own visibility, so values
    ''' from the previous type do not carry over except where a Case leaves a control untouched.
    ''' </summary>
    Private Sub VisType(ByVal SoknType As RallavikNRefType)

        ' A new array object replaces the previous grid data, so rows from the type shown before
        ' are not carried into the new layout.
        arrGrid = New RALLAVIKXarrayDB

        SSTab1.Visible = False
        SSTab2.Visible = False

        IniGridCols(SoknType)

        Select Case SoknType

            ' SSTab2 is shown only for this type, and this is the only type whose Case enables the
            ' form-type combo.
            Case RallavikNRefType.YrkesSkade 'YKS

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

                If SoknType = RallavikNRefType.Bidrag Then
                    lblSum4.Text = "Bidragsgrunnlag"
                Else
                    lblSum4.Text = "Sum dekning"
                End If

            Case RallavikNRefType.PerioRehab, RallavikNRefType.PerioRehabImplantat
                SSTab1.Visible = True
                chkPasientSamtykke.Visible = True
                chkFrikort(9).Visible = False
                chkFrikort(10).Visible = False
                ' The enum value itself is used as the checkbox index, so the free-card box shown
                ' is the one whose index equals this type's numeric value.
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

            ' This Case does not set either tab visible again, so both stay hidden as set at the
            ' top. The free-card boxes also keep their earlier visibility.
            Case RallavikNRefType.Orto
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

                ' Only Bidrag shows the date-last-finished controls. It also gets its own label
                ' for the fourth sum.
                If SoknType = RallavikNRefType.Bidrag Then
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

                If SoknType = RallavikNRefType.Bidrag Then
                    lblSum4.Text = "Bidragsgrunnlag"
                Else
                    lblSum4.Text = "Sum dekning"
                End If


        End Select
    End Sub


End Class
End Namespace
