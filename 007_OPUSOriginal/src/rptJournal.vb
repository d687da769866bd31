' Prints a journal listing grouped by PID, read from journal_rs, with a header for each group and
' running balances in each group footer. The caller sets the public options before the report
' runs. ReportStart lays out columns, legends and captions by language and options, and seeds
' GroupValue from the first row. Detail_Format then moves through journal_rs itself. It filters
' rows by StartDato and SlutDato and builds the per-group totals in dTSaldo, dISaldo and dtSum.
' When a group ends, it copies those totals into the dG fields. GroupHeader1_Format looks up the
' Pasient row for GroupValue, and GroupFooter1_Format prints the dG snapshot, which AfterPrint
' then clears.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Public Class rptJournal

#Region "Local Members"
    Private _opusGlobal As OPUS.[Global].OpusGlobal = OPUS.[Global].OpusGlobal.Instance()
    Private WithEvents lblUserID As DataDynamics.ActiveReports.Label
    Private WithEvents d_UserID As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Read once when the instance is built; PageFooter_Format prints this value on every page.
    ''' </summary>
    Private _userName As String = _opusGlobal.ActiveUser.FullName
#End Region

#Region "Variabler"
    ''' <summary>
    ''' Public options set by the caller. StartDato and SlutDato left at their default of
    ''' Date.MinValue turn that date filter off, because each date test also requires the date to be
    ''' greater than Date.MinValue.
    ''' </summary>
    Public StartDato As Date
    Public SlutDato As Date
    Public bVisIngUtg As Boolean
    Public bVisTVR As Boolean
    Public ShowJournalID As Boolean
    Public ShowUserID As Boolean
    ''' <summary>
    ''' Running totals for the group now being read. dTSaldo adds Hon of every row reached, dISaldo
    ''' only rows before StartDato, and dtSum only rows that are displayed.
    ''' </summary>
    Dim dISaldo As Double
    Dim dtSum As Double
    Dim dTSaldo As Double
    ''' <summary>
    ''' Copy of the running totals taken when a group ends. The footer prints from these, so
    ''' resetting the running totals for the next group does not change what the footer shows.
    ''' </summary>
    Dim dGISaldo As Double
    Dim dGtSum As Double
    Dim dGTSaldo As Double
    ''' <summary>
    ''' Sum of the outgoing balances over all footers formatted so far; nothing resets it, so it
    ''' works as a grand total.
    ''' </summary>
    Dim dGSumUSaldo As Double
    ''' <summary>
    ''' PID of the group being read. Detail_Format compares it with each row's PID to find group
    ''' changes, and GroupHeader1_Format uses it to select the Pasient row.
    ''' </summary>
    Dim GroupValue As Integer
    Public bVisSum As Boolean
    Public bVisBusinessInitials As Boolean
    ''' <summary>
    ''' When True, the report uses the Kontoutskrift layout: header items are hidden, and
    ''' Detail_Format fills only the registration date, leaving Gruppe and Tn unset.
    ''' </summary>
    Public bInternal As Boolean = False
    Public bDates As Boolean = False
    ''' <summary>
    ''' Set in ReportStart and checked for each displayed row, so the original-text lookup runs only
    ''' when there is data to look up.
    ''' </summary>
    Private _addOriginalText As Boolean
#End Region

#Region "Procedures and Sub routines"

    Public Sub New()
        MyBase.New()

        '
        ' Required for Windows . Component Designer support
        '
        InitializeComponent()
        ' Margins and print width are in inches; left margin plus print width is 0.55 + 7.72 =
        ' 8.27. ReportStart replaces them when the journal ID column is shown.
        Me.bVisBusinessInitials = False
        Me.PageSettings.Margins.Left = 0.55
        Me.PageSettings.Margins.Right = 0
        Me.PageSettings.Margins.Top = 0.72
        Me.PageSettings.Margins.Bottom = 0.3
        Me.PrintWidth = 7.72
    End Sub

    ''' <summary>
    ''' This sub will set all correct properties on the labels and textfields
    ''' before the report will be rendered.
    ''' </summary>
    ''' <param name="sender">System.Object</param>
    ''' <param name="e">System.EventArgs - Not applicable for this Sub</param>
    Private Sub rptJournal_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        'Check if the end user has defined a report with original text. 
        'If so, set the flat to true.
        If modAReports.dsOriginalText IsNot Nothing Then
            ' Needs both an existing dataset and at least one row in JrOriginalText. An empty
            ' table keeps the flag False, so AddOriginalText is never called with nothing to add.
            If (modAReports.dsOriginalText.Tables("JrOriginalText").Rows.Count > 0) Then
                Me._addOriginalText = True
            End If
        End If

        ' The journal ID column needs room, so the left margin drops to 0.1 and the print width
        ' grows to 8.07. Without that column, the lines are shortened to about 7.58 so they end
        ' inside the 7.72 print width.
        If Me.ShowJournalID Then
            Me.PageSettings.Margins.Left = 0.1
            Me.PageSettings.Margins.Right = 0
            Me.PageSettings.Margins.Top = 0.72
            Me.PageSettings.Margins.Bottom = 0.3
            Me.PrintWidth = 8.07
        Else
            Me.Line5.X2 = 7.578740151
            Me.Line1.X2 = 7.5625
            Me.Line2.X2 = 7.578740151
            Me.Line3.X2 = 7.58
            Me.Line4.X2 = 7.578740151
        End If

        Dim i As Integer

        ' Each language branch decides which of the columns d_F, d_GB, d_DGB and d_si appear and
        ' what the legend in lblFSigns says. It also narrows d_Tekst (to 25 instead of 44, for
        ' example) when extra columns take its space.
        If UpgradeSupport.OpusLang = Norsk.eLanguage.Norge Then
            If bVisTVR = True Then
                d_F.Visible = True
                d_GB.Visible = True
                d_GB.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
                d_DGB.Visible = True
                d_Tekst.Width = VB6.TwipsToPixelsX(25)
                lblF.Visible = True
                d_si.Visible = True
                Me.lblGb.Visible = True
                Me.lblDGB.Visible = True
                Me.lblSi.Visible = True
                Me.lblGb.Text = "Ref.type"
                Me.lblDGB.Text = "Refusjon"
                Me.lblFSigns.Visible = True

                Dim rTekst As String
                rTekst = "Si: Signert | O: Oppgjr | D: Direkte | F: Frikort"
                ' Adds reference types 1 to 8 to the fixed legend, each as "short: long". For
                ' example, type 1 adds " | " followed by its short text, a colon and its long
                ' text.
                For i = 1 To 8
                    rTekst = rTekst & " | " & Norsk.NoRefTypeTekst(Val(i), "") & ": " & Norsk.NoRefTypeLangTekst(Val(i))
                Next i
                Me.lblFSigns.Text = rTekst
            Else
                d_Tekst.Width = VB6.TwipsToPixelsX(44)
            End If

        ElseIf UpgradeSupport.OpusLang = Norsk.eLanguage.Island Then
            'Setup for Iceland
            If bVisTVR = True Then
                d_F.Visible = True
                d_GB.Visible = True
                d_GB.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
                d_DGB.Visible = True
                d_Tekst.Width = VB6.TwipsToPixelsX(25)
                lblF.Visible = True
                d_si.Visible = True
                Me.lblGb.Visible = True
                Me.lblDGB.Visible = True
                Me.lblSi.Visible = True
                Me.lblGb.Text = "TR"
                Me.lblDGB.Text = "E.gr. TR"
                Me.lblFSigns.Visible = True

                Dim rTekst As String

                rTekst = "Si: Sign | U: Uppgj | B: Beint"

                ' Same legend pattern as the Norge branch, but for refund types 1 to 12 from
                ' modIslandsk.
                For i = 1 To 12
                    rTekst = rTekst & " | " & modIslandsk.OpusIsShortRefundText(Val(i)) & ": " & modIslandsk.OpusIsRefundText(Val(i))
                Next i
                Me.lblFSigns.Text = rTekst
            Else
                d_Tekst.Width = VB6.TwipsToPixelsX(44)
            End If
        Else
            ' Every language other than Norge and Island lands here. With bVisTVR, all extra
            ' columns and a fixed legend are shown; without it, only Danmark and Finland still
            ' show extra columns.
            If bVisTVR = True Then
                d_Tekst.Width = VB6.TwipsToPixelsX(21)
                lblFSigns.Visible = True
                Me.lblFSigns.Text = "Si: Signerad   Fd: Fördelning   N-Normal  P-Patient 100%  F-FK 100%  B-Barntandvård  D-Förhöjd ersättning -Äldre 65+"
                d_F.Visible = True
                d_GB.Visible = True
                d_DGB.Visible = True
                d_si.Visible = True
                lblF.Visible = True
                Me.lblGb.Visible = True
                Me.lblDGB.Visible = True
                Me.lblSi.Visible = True
            Else
                If UpgradeSupport.OpusLang = Norsk.eLanguage.Danmark Then
                    d_Tekst.Width = VB6.TwipsToPixelsX(25)
                    lblFSigns.Visible = True
                    Me.lblFSigns.Text = "S: Sygesikringsandel S1: Sikringsgruppe 1 S2: Sikringsgruppe 2 B: BUT O: Omsorgstandpleje"
                    d_F.Visible = True
                    d_GB.Visible = True
                    d_DGB.Visible = True
                    d_si.Visible = True
                    lblF.Visible = True
                    Me.lblGb.Visible = True
                    Me.lblDGB.Visible = True
                    Me.lblSi.Visible = True
                    Me.lblGb.Text = "'danmark'"
                    Me.lblDGB.Text = "SFU"
                Else
                    If UpgradeSupport.OpusLang = Norsk.eLanguage.Finland Then
                        Me.lblDGB.Visible = True
                        Me.lblDGB.Text = "KELA"
                        d_DGB.Visible = True
                        d_Tekst.Width = VB6.TwipsToPixelsX(26)
                        lblF.Visible = True
                        ' 750 twips at 1440 twips per inch, about 0.52.
                        d_F.Width = 750 / 1440
                        d_F.Visible = True
                        lblFSigns.Visible = True

                        Dim val As String
                        ' The Finnish legend starts with the V column's value pattern, then
                        ' explains each letter with resource strings.
                        val = "V - " + UpgradeSupport.LoadResString(3239)
                        val = val + " [N/P/R:E:T/TO]"
                        val = val + "  N - " + UpgradeSupport.LoadResString(3123) + " " + UpgradeSupport.LoadResString(8021)
                        val = val + "  P - " + UpgradeSupport.LoadResString(3252) + " " + UpgradeSupport.LoadResString(8022)
                        val = val + "  R - " + UpgradeSupport.LoadResString(7584)
                        val = val + "  E - " + UpgradeSupport.LoadResString(1213)
                        val = val + "  T - " + UpgradeSupport.LoadResString(7604) + "(" + UpgradeSupport.LoadResString(8033) + ")"
                        val = val + "  O - " + UpgradeSupport.LoadResString(8034)
                        lblFSigns.Text = val

                        ' Finland uses only the V and KELA columns, so the signed and GB columns
                        ' set visible by no earlier step stay hidden.
                        Me.d_si.Visible = False
                        Me.lblSi.Visible = False
                        Me.lblGb.Visible = False
                        Me.d_GB.Visible = False
                    Else
                        d_Tekst.Width = VB6.TwipsToPixelsX(44)
                    End If
                End If
            End If
        End If

        If Me.ShowJournalID = False Then
            d_JournalID.Visible = False
            lblJournalID.Visible = False
        End If

        Field22.Text = UpgradeSupport.LoadResString(1141)
        Me.Label1.Text = UpgradeSupport.LoadResString(1158)

        'Utvalg
        Dim txtUtvalg As String = UpgradeSupport.LoadResString(1159) & ", " & UpgradeSupport.LoadResString(1160)
        ' The selection line mentions the user ID only when that column is shown.
        If (Me.ShowUserID = True) Then
            txtUtvalg = txtUtvalg & ", " & ProjectResources.rptJournal_lblUserID & ": " & ProjectResources.frm_rptJournal_chkUsername
            Me.lblUserID.Text = ProjectResources.rptJournal_lblUserID
        Else
            Me.lblUserID.Text = ""
            Me.lblUserID.Visible = False
            Me.d_UserID.Visible = False

            'if the UserID should not be visible, Date will move space to left
            Dim moveLeft As Single = 0.3

            ' The date label and field shift left into the space freed by the user ID column and
            ' widen by the same amount, so their right edge stays put. For example, Left 2.0 and
            ' Width 1.0 become 1.7 and 1.3, still ending at 3.0.
            Me.lblDato.Left = Me.lblDato.Left - moveLeft
            Me.lblDato.Width = Me.lblDato.Width + moveLeft

            Me.d_Dato.Left = Me.d_Dato.Left - moveLeft
            Me.d_Dato.Width = Me.d_Dato.Width + moveLeft
        End If
        ' The selection line always ends with resource 1161, after any user ID entry.
        Me.Label2.Text = txtUtvalg & ", " & UpgradeSupport.LoadResString(1161)

        'Utskrift
        Me.Label5.Text = UpgradeSupport.LoadResString(1162)

        'ID
        Me.Label6.Text = UpgradeSupport.LoadResString(1142)

        lblID.Text = UpgradeSupport.LoadResString(1143)

        'Dato
        lblDato.Text = UpgradeSupport.LoadResString(9)

        'Gruppe
        Me.Label9.Text = UpgradeSupport.LoadResString(1145)

        'Tn
        Me.Label10.Text = UpgradeSupport.LoadResString(1146)

        'Flate
        Me.Label11.Text = UpgradeSupport.LoadResString(1147)

        'Takst
        Me.Label12.Text = UpgradeSupport.LoadResString(1148)

        'T
        Me.Label13.Text = UpgradeSupport.LoadResString(1149)

        'Min
        Me.Label14.Text = UpgradeSupport.LoadResString(1150)

        'S
        Me.Label15.Text = UpgradeSupport.LoadResString(1153)

        'Hon
        Me.Label16.Text = UpgradeSupport.LoadResString(1152)

        'Tekst
        Me.Label17.Text = UpgradeSupport.LoadResString(1151)

        'Sum
        Me.Label18.Text = UpgradeSupport.LoadResString(1157)

        'Inngående Saldo
        Me.Label19.Text = UpgradeSupport.LoadResString(1154)

        'Utgående Saldo
        Me.Label20.Text = UpgradeSupport.LoadResString(1155)

        'Total Saldo
        Me.Label21.Text = UpgradeSupport.LoadResString(1156)

        'Summa utgående Saldo
        Me.lblUtgSaldo.Text = UpgradeSupport.LoadResString(1164)

        'Sign og F feltet splittes opp først i tegn
        Me.lblJournalID.Text = ProjectResources.rptJournal_lblJournalID
        ' The caption over d_F is a single letter chosen by language; every language without its
        ' own case gets "Fd".
        Select Case UpgradeSupport.OpusLang
            Case Norsk.eLanguage.Finland
                Me.lblF.Text = "V"
            Case Norsk.eLanguage.Danmark
                Me.lblF.Text = "S"
            Case Norsk.eLanguage.Norge
                Me.lblF.Text = "O"
            Case Norsk.eLanguage.Island
                Me.lblF.Text = "U"
            Case Else
                Me.lblF.Text = "Fd"
        End Select
        ' The internal layout drops the patient and selection header items and the total balance.
        If bInternal Then
            Field22.Text = "Kontoutskrift"
            Behandlere.Visible = False
            Fodt.Visible = False
            Label1.Visible = False
            Label2.Visible = False
            Label5.Visible = False
            lblFSigns.Visible = False
            ' The page label moves to the top of the footer, and the footer height is set to the
            ' label's bottom edge, so no blank space is left under it.
            lblSide.Top = 0.1
            PageFooter.Height = lblSide.Top + lblSide.Height
            Label21.Visible = False
            TSaldo.Visible = False
            fldBeh.Visible = False
        End If

        If UpgradeSupport.OpusLang = Norsk.eLanguage.Finland Then
            ' Moving Field22 left by 1 and widening it by 2 grows it by 1 on each side, so its
            ' centre stays the same.
            Field22.Left = Field22.Left - 1
            Field22.Width = Field22.Width + 2
        End If
        ' Totals start at zero so a report with no rows still shows numbers.
        TSaldo.Text = 0
        ISaldo.Text = 0
        USaldo.Text = 0
        tSum.Text = 0
        ' With incoming and outgoing balances turned off, all balance controls are hidden;
        ' sMakeInVisible decides on its own whether the sum stays.
        If bVisIngUtg = False Then
            Call sMakeInVisible()
        End If

        ' GroupValue starts as the first row's PID, so the first pass in Detail_Format does not
        ' see a group change. An empty recordset leaves it at 0.
        If Not journal_rs.EOF Then
            GroupValue = DataKonv.IkkeNull((journal_rs.Fields("PID").Value))
        End If

    End Sub

    ''' <summary>
    ''' Each call moves journal_rs forward until it has filled the controls with one row inside the
    ''' date range, or the data runs out. Rows skipped on the way still add to the balances. The
    ''' method sets LayoutAction itself and leaves journal_rs on the row after the one displayed.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        ' Any statement that raises an error is skipped and execution goes on, so a failing field
        ' or lookup leaves that control with the text it already had.
        On Error Resume Next

        Dim IsDone As Boolean
        Dim IsFirst As Boolean
        Dim dMomsIT As Boolean
        Dim f1 As Double
        Dim f2 As Double
        Dim f3 As Double

        While Not IsDone And Not journal_rs.EOF
            If Not journal_rs.EOF Then
                ' On a new PID, the finished group's totals move into the dG snapshot and the
                ' running totals restart at zero before this row is counted.
                If GroupValue <> journal_rs.Fields("PID").Value Then
                    dGISaldo = dISaldo
                    dGtSum = dtSum
                    dGTSaldo = dTSaldo
                    dISaldo = 0
                    dtSum = 0
                    dTSaldo = 0
                End If

                Dim lJournalID As Integer
                lJournalID = journal_rs.Fields("ID").Value
                GroupValue = journal_rs.Fields("PID").Value

                ' Every row reached adds to dTSaldo, whether or not it is displayed. Formatting
                ' with "standard" and assigning back to Double rounds to two decimals: 100 +
                ' 20.456 gives 120.46.
                dTSaldo = Format((dTSaldo + DataKonv.IkkeNullTall(journal_rs.Fields("Hon").Value)), "standard")
                ' Rows before StartDato are not displayed but build the incoming balance dISaldo.
                If StartDato > journal_rs.Fields("Dato").Value And StartDato > Date.MinValue Then
                    dISaldo = Format((dISaldo + DataKonv.IkkeNullTall(journal_rs.Fields("Hon").Value)), "standard")
                    IsDone = False
                ElseIf (CDate(SlutDato) < CDate(Format(journal_rs.Fields("Dato").Value, "short date")) And SlutDato > Date.MinValue) Then
                    IsDone = False
                Else
                    ' A row inside the range: fill every detail control from it and mark the
                    ' search done.
                    IsDone = True
                    d_hash.Text = LCase(DataKonv.IkkeNull(journal_rs.Fields("Status").Value))
                    d_ID.Text = UpgradeSupport.GetProviderNo(journal_rs.Fields("BID").Value)
                    If bVisBusinessInitials = True Then
                        ' Initials are appended with a dash, for example "12-AB" when
                        ' GetProviderNo returns 12.
                        d_ID.Text = d_ID.Text & "-" & UpgradeSupport.GetBusinessInitialsByLicenseID(journal_rs.Fields("RID").Value)
                    End If
                    ' Internal reports show only the registration date and leave Gruppe and Tn
                    ' untouched.
                    If bInternal = True Then
                        d_Dato.Text = Format(journal_rs.Fields("Dato").Value, "Short Date")
                    Else
                        'Visningsdato
                        If journal_rs.Fields("BehDato").Value.ToString() <> "" Then

                            ' Both dates are shown only when the treatment date differs from the
                            ' registration date at short-date precision; the same day at different
                            ' times counts as equal.
                            If Format(journal_rs.Fields("Dato").Value, "Short Date") = Format(journal_rs.Fields("BehDato").Value, "Short Date") Then
                                d_Dato.Text = Format(journal_rs.Fields("Dato").Value, "Short Date")
                            Else
                                d_Dato.Text = "(reg) " & Format(journal_rs.Fields("Dato").Value, "Short Date") & " (beh) " & Format(journal_rs.Fields("BehDato").Value, "Short Date")
                            End If
                        Else
                            d_Dato.Text = Format(journal_rs.Fields("Dato").Value, "Short Date")
                        End If


                        'Gruppe
                        d_Gruppe.Text = GrNavn(journal_rs.Fields("Kode").Value, "", 0)

                        'Tn
                        If (Not (IsDBNull(journal_rs.Fields("Tann").Value))) Or DataKonv.IkkeNullTall(journal_rs.Fields("Tann").Value) > 0 Then
                            d_Tn.Text = GetToothName(DataKonv.IkkeNullTall(journal_rs.Fields("Tann").Value))
                            If UpgradeSupport.OpusLang = Norsk.eLanguage.Sverige Then
                                If Not (IsDBNull(journal_rs.Fields("ToothPosition").Value)) Or DataKonv.IkkeNullTall(journal_rs.Fields("ToothPosition").Value) > 0 Then
                                    ' In Sweden, a ToothPosition whose name differs from the
                                    ' tooth's is added in parentheses, and the column caption
                                    ' changes to "Td(Pos)" for the rest of the report.
                                    If GetToothName(DataKonv.IkkeNullTall(journal_rs.Fields("Tann").Value)) <> GetToothName(DataKonv.IkkeNullTall(journal_rs.Fields("ToothPosition").Value)) Then
                                        d_Tn.Text = GetToothName(DataKonv.IkkeNullTall(journal_rs.Fields("Tann").Value)) & "(" & GetToothName(DataKonv.IkkeNullTall(journal_rs.Fields("ToothPosition").Value)) & ")"
                                        Me.Label10.Text = "Td(Pos)"
                                    End If
                                End If
                            End If
                        Else
                            Select Case DataKonv.IkkeNullTall(journal_rs.Fields("Jaw").Value)
                                Case 1
                                    d_Tn.Text = GetJawText(Jaw.UpperJaw)
                                Case 2
                                    d_Tn.Text = GetJawText(Jaw.LowerJaw)
                                Case Else
                                    d_Tn.Text = ""
                            End Select
                        End If
                    End If

                    ' ShowFordelningText writes to d_GB for Norge and Island and to d_F for all
                    ' other languages; the bVisTVR block below may overwrite either.
                    If UpgradeSupport.OpusLang = Norsk.eLanguage.Norge Or UpgradeSupport.OpusLang = Norsk.eLanguage.Island Then
                        d_GB.Text = ShowFordelningText(Me.bVisTVR,
                                                     DataKonv.IkkeNull(journal_rs.Fields("Fordeling").Value), DataKonv.IkkeNull((journal_rs.Fields("Debitering").Value)), CBool(journal_rs.Fields("ForhojdErs").Value), CStr(DataKonv.IkkeNull(journal_rs.Fields("TakstIDRef").Value)), DataKonv.IkkeNullTall(journal_rs.Fields("Refusjon").Value), DataKonv.IkkeNullTall(journal_rs.Fields("InsuranceSystem").Value), 0, 0, Nothing)

                    Else
                        d_F.Text = ShowFordelningText(Me.bVisTVR, DataKonv.IkkeNull(journal_rs.Fields("Fordeling").Value), DataKonv.IkkeNull(journal_rs.Fields("Debitering").Value), CBool(journal_rs.Fields("ForhojdErs").Value), DataKonv.IkkeNull(journal_rs.Fields("TakstIDRef").Value), DataKonv.IkkeNullTall(journal_rs.Fields("Refusjon").Value), 0, 0, 0, Nothing)
                    End If

                    If ShowJournalID Then
                        d_JournalID.Text = lJournalID
                    End If
                    If ShowUserID Then
                        Dim userID As Integer = DataKonv.IkkeNullInteger(journal_rs.Fields("User_ID").Value)
                        If (userID <> 0) Then
                            Me.d_UserID.Text = userID
                        End If
                    End If

                    ' These values replace the fields set above for languages with bVisTVR turned
                    ' on.
                    If bVisTVR Then
                        Select Case UpgradeSupport.OpusLang
                            Case Norsk.eLanguage.Sverige
                                d_GB.Text = ""
                                d_DGB.Text = ""
                                If DataKonv.IkkeNullBool(journal_rs.Fields("TVR99").Value) = True Then
                                    If Not (IsDBNull(journal_rs.Fields("TakstID").Value)) Then
                                        Dim fordeling As String = DataKonv.IkkeNull((journal_rs.Fields("Fordeling").Value))
                                        Select Case fordeling
                                            ' For Fordeling "F", Hon is passed in all three amount
                                            ' positions; otherwise Hon, FKHon and FKHon2 are
                                            ' passed.
                                            Case "F"

                                                Call TVRBasProtProt65(objPasRS.PasFDato, DataKonv.IkkeNullTall(journal_rs.Fields("Hon").Value), DataKonv.IkkeNullTall(journal_rs.Fields("Hon").Value), DataKonv.IkkeNullTall(journal_rs.Fields("Hon").Value), journal_rs.Fields("ForhojdErs").Value, journal_rs.Fields("TakstID").Value, True, f1, f2, f3, CDate(journal_rs.Fields("Dato").Value), CStr(journal_rs.Fields("Fordeling").Value), DataKonv.IkkeNullTall(journal_rs.Fields("Kode").Value), DataKonv.IkkeNullTall(journal_rs.Fields("CodeX").Value), DataKonv.IkkeNullTall(journal_rs.Fields("OrgKode").Value), dMomsIT)
                                            Case Else
                                                Call TVRBasProtProt65(objPasRS.PasFDato, DataKonv.IkkeNullTall(journal_rs.Fields("Hon").Value), DataKonv.IkkeNullTall(journal_rs.Fields("FKHon").Value), DataKonv.IkkeNullTall(journal_rs.Fields("FKHon2").Value), journal_rs.Fields("ForhojdErs").Value, journal_rs.Fields("TakstID").Value, True, f1, f2, f3, CDate(journal_rs.Fields("Dato").Value), CStr(journal_rs.Fields("Fordeling").Value), DataKonv.IkkeNullTall(journal_rs.Fields("Kode").Value), DataKonv.IkkeNullTall(journal_rs.Fields("CodeX").Value), DataKonv.IkkeNullTall(journal_rs.Fields("OrgKode").Value), dMomsIT)
                                        End Select
                                        ' Only non-zero results are shown. f3 is written after f2,
                                        ' so a non-zero f3 replaces f2 in d_DGB.
                                        If f1 <> 0 Then
                                            d_GB.Text = Format(f1, "standard")
                                        End If
                                        If f2 <> 0 Then
                                            d_DGB.Text = Format(f2, "standard")
                                        End If
                                        If f3 <> 0 Then
                                            d_DGB.Text = Format(f3, "standard")
                                        End If
                                    End If
                                Else
                                    If (DataKonv.IkkeNullTall(journal_rs.Fields("InsuranceSystem").Value) = "200807") Then
                                        d_GB.Text = CStr(DataKonv.IkkeNullTall(journal_rs.Fields("FkHon2").Value))
                                        d_DGB.Text = CStr(DataKonv.IkkeNullTall(journal_rs.Fields("FkHon").Value))
                                    End If
                                End If
                            Case Norsk.eLanguage.Norge, Norsk.eLanguage.Island
                                d_DGB.Text = ""
                                ' Null Debitering clears d_F; Island always shows "B"; Norge shows
                                ' the Debitering value itself.
                                If IsDBNull(journal_rs.Fields("Debitering").Value) Then
                                    d_F.Text = ""
                                ElseIf UpgradeSupport.OpusLang = Norsk.eLanguage.Island Then
                                    d_F.Text = "B"
                                Else
                                    d_F.Text = journal_rs.Fields("Debitering").Value
                                End If
                                ' FKHon is preferred; FKHon1 is used only when FKHon is null.
                                If IsDBNull(journal_rs.Fields("FKHon").Value) Then
                                    If Not (IsDBNull(journal_rs.Fields("FKHon1").Value)) Then
                                        d_DGB.Text = Format(journal_rs.Fields("FKHon1").Value, "standard")
                                    End If
                                Else
                                    d_DGB.Text = Format(journal_rs.Fields("FKHon").Value, "standard")
                                End If
                                If Not (IsDBNull(journal_rs.Fields("sBID").Value)) Then
                                    d_si.Text = "J"
                                Else
                                    d_si.Text = "N"
                                End If
                            Case Else
                                d_GB.Text = ""
                                d_DGB.Text = ""
                                If Not (IsDBNull(journal_rs.Fields("FKHon").Value)) Then
                                    d_GB.Text = Format(journal_rs.Fields("FKHon").Value, "standard")
                                End If
                                If Not (IsDBNull(journal_rs.Fields("FKHon2").Value)) Then
                                    d_DGB.Text = Format(journal_rs.Fields("FKHon2").Value, "standard")
                                End If

                        End Select
                        If Not (IsDBNull(journal_rs.Fields("sBID").Value)) Then
                            d_si.Text = "J"
                        Else
                            d_si.Text = "N"
                        End If
                    End If

                    ' Danmark and Finland are handled here whether or not bVisTVR is set, so these
                    ' values are the last ones written for those languages.
                    Select Case UpgradeSupport.OpusLang
                        Case Norsk.eLanguage.Danmark
                            If IsDBNull(journal_rs.Fields("FKHon2").Value) Then
                                d_GB.Text = ""
                            Else
                                d_GB.Text = Format(journal_rs.Fields("FKHon2").Value, "standard")
                            End If
                            If IsDBNull(journal_rs.Fields("FKHon").Value) Then
                                d_DGB.Text = ""
                            Else
                                d_DGB.Text = Format(journal_rs.Fields("FKHon").Value, "standard")
                            End If
                            If Not (IsDBNull(journal_rs.Fields("sBID").Value)) Then
                                d_si.Text = "J"
                            Else
                                d_si.Text = "N"
                            End If
                        Case Norsk.eLanguage.Finland
                            If IsDBNull(journal_rs.Fields("FKHon").Value) Then
                                d_DGB.Text = ""
                            Else
                                d_DGB.Text = Format(journal_rs.Fields("FKHon").Value, "standard")
                            End If
                    End Select

                    d_T.Text = DataKonv.IkkeNull(journal_rs.Fields("Takst").Value)
                    ' In Sweden, non-zero DiagnosisCode and TakstIDRef are appended with slashes:
                    ' TakstID 301, DiagnosisCode 0 and TakstIDRef 302 give "301/302".
                    Select Case UpgradeSupport.OpusLang
                        Case Norsk.eLanguage.Sverige
                            d_Takst.Text = DataKonv.IkkeNull(journal_rs.Fields("TakstID").Value)
                            If DataKonv.IkkeNullTall(journal_rs.Fields("DiagnosisCode").Value) <> 0 Then
                                d_Takst.Text = d_Takst.Text & "/" & DataKonv.IkkeNull(journal_rs.Fields("DiagnosisCode").Value)
                            End If
                            If DataKonv.IkkeNullTall(journal_rs.Fields("TakstIDRef").Value) <> 0 Then
                                d_Takst.Text = d_Takst.Text & "/" & DataKonv.IkkeNull(journal_rs.Fields("TakstIDRef").Value)
                            End If
                        Case Norsk.eLanguage.Finland
                            d_Takst.Text = DataKonv.IkkeNull(journal_rs.Fields("TakstIDText").Value)
                        Case Else
                            d_Takst.Text = DataKonv.IkkeNull(journal_rs.Fields("TakstID").Value)
                    End Select
                    ' Minutes are copied as stored; a null value gives an empty cell.
                    If (Not (IsDBNull(journal_rs.Fields("TidsDebTid").Value))) Or (DataKonv.IkkeNullTall(journal_rs.Fields("TidsDebTid").Value) > 0) Then
                        d_Min.Text = journal_rs.Fields("TidsDebTid").Value
                    Else
                        d_Min.Text = ""
                    End If

                    ' Flater gets the tooth number and the five surface fields as they are,
                    ' including nulls.
                    d_Flate.Text = Flater(DataKonv.IkkeNullTall(journal_rs.Fields("Tann").Value), journal_rs.Fields("FL1").Value, journal_rs.Fields("FL2").Value, journal_rs.Fields("FL3").Value, journal_rs.Fields("FL4").Value, journal_rs.Fields("FL5").Value, 0, 0)


                    ' MaterialText, when present, goes on its own line under the journal text.
                    If DataKonv.IkkeNull(journal_rs.Fields("MaterialText").Value) = "" Then
                        d_Tekst.Text = DataKonv.IkkeNull(journal_rs.Fields("Tekst").Value)
                    Else
                        d_Tekst.Text = DataKonv.IkkeNull(journal_rs.Fields("Tekst").Value) & Environment.NewLine & DataKonv.IkkeNull(journal_rs.Fields("MaterialText").Value)
                    End If
                    ' Original-text entries are appended after the text and material lines.
                    If Me._addOriginalText Then
                        d_Tekst.Text = AddOriginalText(lJournalID, d_Tekst.Text)
                    End If
                    ' This last assignment decides d_si for every displayed row, whatever the
                    ' language branches above wrote.
                    If Not (IsDBNull(journal_rs.Fields("sBID").Value)) Then
                        d_si.Text = "J"
                    Else
                        d_si.Text = "N"
                    End If

                    If Not (IsDBNull(journal_rs.Fields("TechnicanAmount").Value)) Or (DataKonv.IkkeNullTall(journal_rs.Fields("TechnicanAmount").Value) > 0) Then
                        txtTechnicanAmount.Text = Format(journal_rs.Fields("TechnicanAmount").Value, "Fixed")
                    Else
                        txtTechnicanAmount.Text = ""
                    End If


                    If Not (IsDBNull(journal_rs.Fields("Hon").Value)) Or (DataKonv.IkkeNullTall(journal_rs.Fields("Hon").Value) > 0) Then
                        d_Hon.Text = Format(journal_rs.Fields("Hon").Value, "Fixed")
                    Else
                        d_Hon.Text = ""
                    End If
                    ' Fakturert shows "J" or "N"; null leaves the column empty.
                    If Not (IsDBNull(journal_rs.Fields("Fakturert").Value)) Then
                        If journal_rs.Fields("Fakturert").Value Then
                            d_S.Text = "J"
                        Else
                            d_S.Text = "N"
                        End If
                    Else
                        d_S.Text = ""
                    End If

                    If Not (IsDBNull(journal_rs.Fields("Hon").Value)) Then
                        ' Only displayed rows with a non-null Hon add to dtSum, rounded to two
                        ' decimals by the "Fixed" format.
                        dtSum = Format(dtSum + journal_rs.Fields("Hon").Value, "Fixed")
                    End If

                End If
                ' The next row is read now so the code can decide whether this call can end here.
                journal_rs.MoveNext()
                If Not journal_rs.EOF Then
                    If IsDone Then
                        ' After a displayed row, the call ends unless the next row belongs to the
                        ' same group and lies after SlutDato. In that case the loop keeps going so
                        ' those rows are still counted in dTSaldo, and IsFirst records that a
                        ' displayed row is waiting.
                        If Not ((CDate(SlutDato) < CDate(Format(journal_rs.Fields("Dato").Value, "short date")) And SlutDato > Date.MinValue) And GroupValue = journal_rs.Fields("PID").Value) Then
                            Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
                            Exit While
                        Else
                            IsDone = False
                            IsFirst = True
                        End If
                    ElseIf GroupValue <> journal_rs.Fields("PID").Value And IsFirst Then
                        IsFirst = False
                        Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
                        Exit While
                    End If
                Else

                    ' At the end of the data, the last group's totals are copied into the snapshot
                    ' here, because no later PID change will do it, and PrintSection is added to
                    ' the layout action.
                    If IsDone Or IsFirst Then
                        dGISaldo = dISaldo
                        dGtSum = dtSum
                        dGTSaldo = dTSaldo
                        Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                        Exit While
                    End If
                End If

            End If
        End While
    End Sub

    ''' <summary>
    ''' Hides every balance control. The sum and its caption stay visible, with the caption from
    ''' resource 385, only when bVisSum is set.
    ''' </summary>
    Private Sub sMakeInVisible()

        TSaldo.Visible = False
        USaldo.Visible = False
        ISaldo.Visible = False
        SumUSaldo.Visible = False
        lblUtgSaldo.Visible = False
        Label19.Visible = False
        Label20.Visible = False
        Label21.Visible = False
        If bVisSum = True Then
            tSum.Visible = True
            Label18.Visible = True
            Label18.Text = UpgradeSupport.LoadResString(385)
        Else
            tSum.Visible = False
            Label18.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Looks up name, address, customer number and birth data for the Pasient row whose ID is
    ''' GroupValue, using a forward-only, read-only ADO recordset.
    ''' </summary>
    Private Sub GroupHeader1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeader1.Format

        Dim objRs As New ADODB.Recordset

        objRs.Open("Select Code1,Fornavn,Navn,Adr1,Adr2,Pasient.Postnr,FDato,Persnr,Poststedsnavn from Pasient left join Postadresseregister on Pasient.Postnr =  Postadresseregister.postnr where ID = " & GroupValue, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        Try
        ' First and last name are joined with a space and trimmed, so a missing first name leaves
        ' no leading space.
        P1.Text = Trim(DataKonv.IkkeNull(objRs.Fields("Fornavn").Value) & " " & DataKonv.IkkeNull(objRs.Fields("Navn").Value))
        P2.Text = DataKonv.IkkeNull(objRs.Fields("Adr1").Value)
        P3.Text = DataKonv.IkkeNull(objRs.Fields("Adr2").Value)
        ' With no postcode, P4 is left empty.
        If Not (IsDBNull(objRs.Fields("Postnr").Value)) Then
            P4.Text = objRs.Fields("Postnr").Value & " " & DataKonv.IkkeNull(objRs.Fields("Poststedsnavn").Value)
        Else
            P4.Text = ""
        End If
        ' The header date is the printing date, not a journal date.
        Dato.Text = UpgradeSupport.LoadResString(3606) & Format(Now, "Short Date")
        If bInternal Then
            PatNo.Text = "Kundenr. : " & DataKonv.IkkeNull(objRs.Fields("Code1").Value)
        Else
            PatNo.Text = UpgradeSupport.LoadResString(11) & ": " & DataKonv.IkkeNull(objRs.Fields("Code1").Value)
        End If
        If Not (IsDBNull(objRs.Fields("FDato").Value)) Then
            Select Case UpgradeSupport.OpusLang
                ' These languages show a personal number built from FDato and Persnr; all others
                ' show the birth date only.
                Case Norsk.eLanguage.Sverige, Norsk.eLanguage.Danmark, Norsk.eLanguage.Island

                    Fodt.Text = UpgradeSupport.LoadResString(3608) & CreatePersonalNumber(objRs.Fields("FDato").Value, DataKonv.IkkeNull(objRs.Fields("Persnr").Value), True, True)
                Case Else
                    Fodt.Text = UpgradeSupport.LoadResString(3607) & Format(objRs.Fields("FDato").Value, "Short Date")
            End Select

        Else
            Fodt.Text = ""
        End If
        Finally
            ' The recordset is closed even when filling a field fails.
            objRs.Close()
            objRs = Nothing
        End Try
    End Sub

    Private Sub GroupFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooter1.Format
        ' The outgoing balance is the incoming balance plus the displayed rows: 200 incoming and
        ' 150 displayed give 350, and that 350 is also added to dGSumUSaldo.
        USaldo.Text = Format(dGISaldo + dGtSum, "Standard")
        dGSumUSaldo = dGSumUSaldo + dGISaldo + dGtSum
        ISaldo.Text = Format(dGISaldo, "Standard")
        tSum.Text = Format(dGtSum, "Standard")
        TSaldo.Text = Format(dGTSaldo, "Standard")
        ' The grand total of outgoing balances appears only under the footer formatted after
        ' journal_rs is exhausted, and only when objNet.Utg1 equals 4.
        If journal_rs.EOF And objNet.Utg1 = 4 Then
            lblUtgSaldo.Visible = True
            SumUSaldo.Visible = True
            LineSUtgSaldo.Visible = True
            SumUSaldo.Text = Format(dGSumUSaldo, "Standard")

        End If
    End Sub

    ''' <summary>
    ''' Clearing the snapshot after printing keeps a later footer from reusing these totals if no
    ''' new snapshot is taken.
    ''' </summary>
    Private Sub GroupFooter1_AfterPrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooter1.AfterPrint
        dGISaldo = 0
        dGtSum = 0
        dGTSaldo = 0
    End Sub

    Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
        ' Page label text comes from resource 27 followed by the page number; the second line
        ' names the user read when the report was built.
        Me.lblSide.Text = UpgradeSupport.LoadResString(27) & " " & Me.PageNumber
        Me.lblPrintedBy.Text = ProjectResources.rptJournal_PrintedBy & ": " & _userName
    End Sub

    ''' <summary>
    ''' Adds one line per JrOriginalText row whose Journal_ID matches, formatted with the
    ''' AuditEvent4210 resource, its date in "General Date" form and its text. With no matching
    ''' rows, the text comes back unchanged; it is called only when _addOriginalText is set, so the
    ''' dataset exists.
    ''' </summary>
    Private Function AddOriginalText(ByVal journalID As Integer, ByVal journalText As String) As String

        'Query all original text from dsOriginalText for the requested journal id
        For Each dr As DataRow In modAReports.dsOriginalText.Tables("JrOriginalText").Select("Journal_ID = " + journalID.ToString())
            journalText += Environment.NewLine + String.Format(ProjectResources.rptJournal_AuditEvent4210, _
                                                               Format(dr("JournalDate"), "General Date"), _
                                                               dr("Text").ToString())
        Next
        Return journalText

    End Function
#End Region

End Class
