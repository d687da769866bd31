' Lets the user preview or print one of several reports up to the date in txtDatum. The global
' customer code Evlevan.gsKund and the three option buttons choose which reports run and how they
' are laid out. Load translates the captions, reads the business row, copies the caller-set
' sDatumFom into the date box and, for some customers, builds the period text or stores a warning
' in strMsg. Activated then shows that warning and disables both output buttons. The preview and
' print handlers share one branching scheme: they fill the same header fields and set
' Evlevan.gsTomdatum from the date box, then either call Run or hand the report to
' PrintUI.PrintReport.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Namespace OPUS.Kassa
Friend Class frmBestUtskriftExport
	Inherits OPUS.UI.General.frmBase
	''' <summary>
	''' Date the form starts from. It is read only in Load, which copies it into txtDatum, so a
	''' caller has to set it before the form is shown; left unset it keeps the Date default.
	''' </summary>
	Public sDatumFom As Date

    ''' <summary>
    ''' Warning text built in Load when the stored period conflicts with the chosen date. It stays
    ''' Nothing for customers that Load does not handle, and Nothing compares equal to an empty
    ''' string in VB, so Activated then shows no message.
    ''' </summary>
    Dim strMsg As String

	''' <summary>
	''' Builds the reports for the selected option and shows them with Run. The date and period
	''' boxes feed the header fields, and Evlevan.gsTomdatum is written from the date box before
	''' each Run so it matches the date in the header. Nothing is shown if no option is checked, or
	''' if Bokspec is chosen for a customer other than HLL, NO, PTJC or PTJL.
	''' </summary>
	Private Sub cmdForhandsgranska_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdForhandsgranska.Click

        ' All six reports are created on each click, although one branch uses at most three. The
        ' variable names do not match the types: rptBokspecLANVIVIO holds an
        ' rptSammandragExportLANVIVIO and rptBokspecLan holds an rptBokspecLANVIVIO.
        Dim rptAvstamning As New rptAvstamning1480
        Dim rpt3899Datum As New rpt3899
        Dim rptKontrollNagot As New RPT1480
        Dim rptBokspecLANVIVIO As New rptSammandragExportLANVIVIO
        Dim rptBokspecLan As New rptBokspecLANVIVIO
        Dim rptExportVB6 As New rptExport
        If optBokspec.Checked = True Then
            ' HLL and NO take the same rptExport path, and PTJC and PTJL take the same
            ' rptBokspecLANVIVIO path. Each case is written out in full, so a layout change must
            ' be made in every copy and again in cmdSkrivut_Click.
            Select Case Evlevan.gsKund
                Case "HLL"

                    ' Restart comes first on every branch, before any field is filled or any
                    ' control is hidden.
                    rptExportVB6.Restart()
                    rptExportVB6.Dato.Text = VB6.Format(Now, "Short Date")
                    rptExportVB6.txtAnsvar.Text = Evlevan.gsCostCenter
                    rptExportVB6.txtNamn.Text = Evlevan.gsName
                    rptExportVB6.Period.Text = txtPeriod.Text
                    rptExportVB6.Label16.Visible = False
                    rptExportVB6.Label22.Visible = False
                    rptExportVB6.Label23.Visible = False
                    rptExportVB6.Line4.Visible = False
                    rptExportVB6.Line5.Visible = False
                    rptExportVB6.Line6.Visible = False
                    Evlevan.gsTomdatum = txtDatum.Text
                    rptExportVB6.Run()

                Case "NO"

                    rptExportVB6.Restart()
                    rptExportVB6.Dato.Text = VB6.Format(Now, "Short Date")
                    rptExportVB6.txtAnsvar.Text = Evlevan.gsCostCenter
                    rptExportVB6.txtNamn.Text = Evlevan.gsName
                    rptExportVB6.Period.Text = txtPeriod.Text
                    rptExportVB6.Label16.Visible = False
                    rptExportVB6.Label22.Visible = False
                    rptExportVB6.Label23.Visible = False
                    rptExportVB6.Line4.Visible = False
                    rptExportVB6.Line5.Visible = False
                    rptExportVB6.Line6.Visible = False
                    Evlevan.gsTomdatum = txtDatum.Text
                    rptExportVB6.Run()

                Case "PTJC"

                    rptBokspecLan.Restart()
                    ' The cost-centre caption is resource string 137 with a colon appended. The
                    ' other header values are the global cost centre and name, today's short date,
                    ' and the two text boxes.
                    rptBokspecLan.lblKstAnsvar.Text = Evlevan.LoadResString(137) & ":"
                    rptBokspecLan.KstAnsvar.Text = Evlevan.gsCostCenter
                    rptBokspecLan.Namn.Text = Evlevan.gsName
                    rptBokspecLan.utdatum.Text = VB6.Format(Now, "Short Date")
                    rptBokspecLan.Period.Text = txtPeriod.Text
                    rptBokspecLan.UrvalDatumtom.Text = txtDatum.Text
                    Evlevan.gsTomdatum = txtDatum.Text
                    rptBokspecLan.Run()
                Case "PTJL"

                    rptBokspecLan.Restart()
                    rptBokspecLan.lblKstAnsvar.Text = Evlevan.LoadResString(137) & ":"
                    rptBokspecLan.KstAnsvar.Text = Evlevan.gsCostCenter
                    rptBokspecLan.Namn.Text = Evlevan.gsName
                    rptBokspecLan.utdatum.Text = VB6.Format(Now, "Short Date")
                    rptBokspecLan.Period.Text = txtPeriod.Text
                    rptBokspecLan.UrvalDatumtom.Text = txtDatum.Text
                    Evlevan.gsTomdatum = txtDatum.Text
                    rptBokspecLan.Run()
                Case Else
                    ' Any other customer gets no book specification, and the handler returns
                    ' without output.
                    Exit Sub
            End Select
        ElseIf optSammandrag.Checked = True Then
            ' PTJC and PTJL get three reports in a row: the summary, then RPT1480, then rpt3899.
            ' The last two are both captioned with resource string 406, and each report is shown
            ' by its own Run in this order.
            If Evlevan.gsKund = "PTJC" Or Evlevan.gsKund = "PTJL" Then
                Evlevan.gsTomdatum = txtDatum.Text
                With rptBokspecLANVIVIO
                    .Restart()
                    .KstAnsvar.Text = Evlevan.gsCostCenter
                    .Namn.Text = Evlevan.gsName
                    .txtUtdatum.Text = VB6.Format(Now, "Short Date")
                    .Datumtom.Text = txtDatum.Text
                    .Period.Text = txtPeriod.Text
                    .Run()
                End With

                Evlevan.gsTomdatum = txtDatum.Text
                With rptKontrollNagot
                    .Restart()
                    .txtDatumtom.Text = txtDatum.Text
                    .txtKst.Text = Evlevan.gsCostCenter
                    .txtNamn.Text = Evlevan.gsName
                    .txtUtdatum.Text = VB6.Format(Now, "Short Date")
                    .Period.Text = txtPeriod.Text
                    .lblKontroll.Text = Evlevan.LoadResString(406)
                    .Run()
                End With

                Evlevan.gsTomdatum = txtDatum.Text
                With rpt3899Datum
                    .Restart()
                    .txtDatumtom.Text = txtDatum.Text
                    .txtKst.Text = Evlevan.gsCostCenter
                    .txtNamn.Text = Evlevan.gsName
                    .txtUtdatum.Text = VB6.Format(Now, "Short Date")
                    .Period.Text = txtPeriod.Text
                    .lblKontroll.Text = Evlevan.LoadResString(406)
                    .Run()
                End With
            Else

                ' Other customers get only the summary. It has the cost-centre field and its label
                ' hidden, Label3 captioned from resource string 254, and the subheading hidden.
                Evlevan.gsTomdatum = txtDatum.Text
                With rptBokspecLANVIVIO
                    .Restart()
                    .Label3.Text = Evlevan.LoadResString(254) & ":"
                    .KstAnsvar.Visible = False
                    .lblKstAnsvar.Visible = False
                    .Namn.Text = Evlevan.gsName
                    .txtUtdatum.Text = VB6.Format(Now, "Short Date")
                    .Datumtom.Text = txtDatum.Text
                    .Period.Text = txtPeriod.Text
                    .lblUnderrubrik.Visible = False

                    .Run()
                End With

            End If
        ElseIf optAvstamning.Checked = True Then

            ' Reconciliation uses rptAvstamning1480 for every customer. Load hides this option for
            ' HLL and NO, so it is reachable only for the other customers.
            Evlevan.gsTomdatum = txtDatum.Text
            With rptAvstamning
                .Restart()
                .txtDatumtom.Text = txtDatum.Text
                .txtKst.Text = Evlevan.gsCostCenter
                .txtNamn.Text = Evlevan.gsName
                .txtUtdatum.Text = VB6.Format(Now, "short date")
                .Period.Text = txtPeriod.Text
                .Run()
            End With
        Else
            Exit Sub
        End If

	End Sub

	''' <summary>
	''' Mirrors cmdForhandsgranska_Click branch for branch, with the same field values and hidden
	''' controls. Instead of calling Run, it hands each configured report to PrintUI.PrintReport
	''' with PrintType.AllPages. A change to one handler usually has to be repeated in the other.
	''' </summary>
	Private Sub cmdSkrivut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSkrivut.Click

        Dim rptAvstamning As New rptAvstamning1480
        Dim rpt3899Datum As New rpt3899
        Dim rptKontrollNagot As New RPT1480
        Dim rptBokspecLANVIVIO As New rptSammandragExportLANVIVIO
        Dim rptBokspecLan As New rptBokspecLANVIVIO
        Dim rptExportVB6 As New rptExport
        If optBokspec.Checked = True Then
            Select Case Evlevan.gsKund
                Case "HLL"

                    rptExportVB6.Restart()
                    rptExportVB6.Dato.Text = VB6.Format(Now, "Short Date")
                    rptExportVB6.txtAnsvar.Text = Evlevan.gsCostCenter
                    rptExportVB6.txtNamn.Text = Evlevan.gsName
                    rptExportVB6.Period.Text = txtPeriod.Text
                    rptExportVB6.Label16.Visible = False
                    rptExportVB6.Label22.Visible = False
                    rptExportVB6.Label23.Visible = False
                    rptExportVB6.Line4.Visible = False
                    rptExportVB6.Line5.Visible = False
                    rptExportVB6.Line6.Visible = False
                    Evlevan.gsTomdatum = txtDatum.Text
                    OPUS.UI.General.PrintUI.PrintReport(rptExportVB6, OPUS.UI.General.PrintType.AllPages)


                Case "NO"

                    rptExportVB6.Restart()
                    rptExportVB6.Dato.Text = VB6.Format(Now, "Short Date")
                    rptExportVB6.txtAnsvar.Text = Evlevan.gsCostCenter
                    rptExportVB6.txtNamn.Text = Evlevan.gsName
                    rptExportVB6.Period.Text = txtPeriod.Text
                    rptExportVB6.Label16.Visible = False
                    rptExportVB6.Label22.Visible = False
                    rptExportVB6.Label23.Visible = False
                    rptExportVB6.Line4.Visible = False
                    rptExportVB6.Line5.Visible = False
                    rptExportVB6.Line6.Visible = False
                    Evlevan.gsTomdatum = txtDatum.Text
                    OPUS.UI.General.PrintUI.PrintReport(rptExportVB6, OPUS.UI.General.PrintType.AllPages)

                Case "PTJC"

                    rptBokspecLan.Restart()
                    rptBokspecLan.lblKstAnsvar.Text = Evlevan.LoadResString(137) & ":"
                    rptBokspecLan.KstAnsvar.Text = Evlevan.gsCostCenter
                    rptBokspecLan.Namn.Text = Evlevan.gsName
                    rptBokspecLan.utdatum.Text = VB6.Format(Now, "Short Date")
                    rptBokspecLan.Period.Text = txtPeriod.Text
                    rptBokspecLan.UrvalDatumtom.Text = txtDatum.Text
                    Evlevan.gsTomdatum = txtDatum.Text
                    OPUS.UI.General.PrintUI.PrintReport(rptBokspecLan, OPUS.UI.General.PrintType.AllPages)
                Case "PTJL"

                    rptBokspecLan.Restart()
                    rptBokspecLan.lblKstAnsvar.Text = Evlevan.LoadResString(137) & ":"
                    rptBokspecLan.KstAnsvar.Text = Evlevan.gsCostCenter
                    rptBokspecLan.Namn.Text = Evlevan.gsName
                    rptBokspecLan.utdatum.Text = VB6.Format(Now, "Short Date")
                    rptBokspecLan.Period.Text = txtPeriod.Text
                    rptBokspecLan.UrvalDatumtom.Text = txtDatum.Text
                    Evlevan.gsTomdatum = txtDatum.Text
                    OPUS.UI.General.PrintUI.PrintReport(rptBokspecLan, OPUS.UI.General.PrintType.AllPages)
                Case Else
                    Exit Sub
            End Select
        ElseIf optSammandrag.Checked = True Then
            ' For PTJC and PTJL the three reports go out as three separate PrintReport calls, in
            ' the same order as the preview.
            If Evlevan.gsKund = "PTJC" Or Evlevan.gsKund = "PTJL" Then
                Evlevan.gsTomdatum = txtDatum.Text
                With rptBokspecLANVIVIO
                    .Restart()
                    .KstAnsvar.Text = Evlevan.gsCostCenter
                    .Namn.Text = Evlevan.gsName
                    .txtUtdatum.Text = VB6.Format(Now, "Short Date")
                    .Datumtom.Text = txtDatum.Text
                    .Period.Text = txtPeriod.Text
                    OPUS.UI.General.PrintUI.PrintReport(rptBokspecLANVIVIO, OPUS.UI.General.PrintType.AllPages)
                End With

                Evlevan.gsTomdatum = txtDatum.Text
                With rptKontrollNagot
                    .Restart()
                    .txtDatumtom.Text = txtDatum.Text
                    .txtKst.Text = Evlevan.gsCostCenter
                    .txtNamn.Text = Evlevan.gsName
                    .txtUtdatum.Text = VB6.Format(Now, "Short Date")
                    .Period.Text = txtPeriod.Text
                    .lblKontroll.Text = Evlevan.LoadResString(406)
                    OPUS.UI.General.PrintUI.PrintReport(rptKontrollNagot, OPUS.UI.General.PrintType.AllPages)
                End With

                Evlevan.gsTomdatum = txtDatum.Text
                With rpt3899Datum
                    .Restart()
                    .txtDatumtom.Text = txtDatum.Text
                    .txtKst.Text = Evlevan.gsCostCenter
                    .txtNamn.Text = Evlevan.gsName
                    .txtUtdatum.Text = VB6.Format(Now, "Short Date")
                    .Period.Text = txtPeriod.Text
                    .lblKontroll.Text = Evlevan.LoadResString(406)
                    OPUS.UI.General.PrintUI.PrintReport(rpt3899Datum, OPUS.UI.General.PrintType.AllPages)
                End With
            Else
                Evlevan.gsTomdatum = txtDatum.Text
                With rptBokspecLANVIVIO
                    .Restart()
                    .Label3.Text = Evlevan.LoadResString(254) & ":"
                    .KstAnsvar.Visible = False
                    .lblKstAnsvar.Visible = False
                    .Namn.Text = Evlevan.gsName
                    .txtUtdatum.Text = VB6.Format(Now, "Short Date")
                    .Datumtom.Text = txtDatum.Text
                    .Period.Text = txtPeriod.Text
                    .lblUnderrubrik.Visible = False

                    OPUS.UI.General.PrintUI.PrintReport(rptBokspecLANVIVIO, OPUS.UI.General.PrintType.AllPages)
                    ' The With block keeps its own reference to the report, so clearing the
                    ' variable here does not affect the block, which ends right after.
                    rptBokspecLANVIVIO = Nothing
                End With

            End If
        ElseIf optAvstamning.Checked = True Then
            Evlevan.gsTomdatum = txtDatum.Text
            With rptAvstamning
                .Restart()
                .txtDatumtom.Text = txtDatum.Text
                .txtKst.Text = Evlevan.gsCostCenter
                .txtNamn.Text = Evlevan.gsName
                .txtUtdatum.Text = VB6.Format(Now, "short date")
                .Period.Text = txtPeriod.Text
                OPUS.UI.General.PrintUI.PrintReport(rptAvstamning, OPUS.UI.General.PrintType.AllPages)
            End With
        Else
            Exit Sub
        End If


	End Sub

	Private Sub cmdStang_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStang.Click

        Me.Close()

	End Sub

	''' <summary>
	''' Runs each time the form becomes active, not only after Load. When Load left a warning, it is
	''' shown and both preview and print are disabled. strMsg is not cleared here, so the warning
	''' appears again on every later activation.
	''' </summary>
	Private Sub frmBestUtskriftExport_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        If strMsg <> "" Then
            MsgBox(strMsg, MsgBoxStyle.Exclamation, Me.Text)
            cmdForhandsgranska.Enabled = False
            cmdSkrivut.Enabled = False
        End If

	End Sub

	''' <summary>
	''' Prepares the form in this order: translate the captions, read the business row for
	''' gsBusiness_ID, fill the date box from sDatumFom, then let the customer code decide field
	''' width, captions and the starting period text. Translate runs first, so the customer-specific
	''' captions set below replace the translated defaults.
	''' </summary>
	Private Sub frmBestUtskriftExport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Translate()
        Dim strPeriodFran As String = ""
        Dim rs As ADODB.Recordset
        Dim sSQL As String

        ' Only ActorID from the table is checked below. Period, signatur and redovisningsenhet
        ' come back as empty string literals, so whenever a row exists the Period column holds an
        ' empty string, not DBNull. CLng turns gsBusiness_ID into a number before it is
        ' concatenated, and a non-numeric value fails before the query runs.
        sSQL = "Select ActorID as Business_ID, BusinessLicenseID as Rakenskapsid, CompanyName as Namn, '' as signatur, '' as Period, '' as redovisningsenhet From Business WHERE ActorID = " & CLng(gsBusiness_ID)
        rs = New ADODB.Recordset
        ' Static, read-only cursor: the row is read once and the recordset is closed right after.
        rs.Open(sSQL, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        ' No row, or an ActorID of zero, leaves strPeriodFran empty, which the customer branches
        ' treat as having no earlier period.
        If rs.EOF = True Then
            strPeriodFran = ""
        Else
            If rs.Fields(0).Value <> 0 Then
                If IsDBNull(rs.Fields("Period").Value) = True Then

                End If
                If IsDBNull(rs.Fields("Period").Value) = True Then
                    strPeriodFran = ""
                Else
                    strPeriodFran = rs.Fields("Period").Value
                End If
            End If
        End If

        rs.Close()
        rs = Nothing
        ' With Option Strict Off, the Date becomes text in the current culture's format. The
        ' slicing below takes characters 1 to 4 as year, 6 to 7 as month and the last two as day.
        ' It therefore assumes a year-month-day text with one-character separators, as in
        ' yyyy-MM-dd; any other layout yields a wrong compact date.
        txtDatum.Text = sDatumFom

        Select Case Evlevan.gsKund
            Case "HLL"

                ' HLL and NO show a day range of the form yyyymmdd-yyyymmdd, so their box is wider
                ' than the 855 twips used for PTJL's shorter yyyymm-n text. Both widths are
                ' converted from twips to pixels.
                Me.txtPeriod.Width = VB6.TwipsToPixelsX(1635)

                lblRubrik.Text = Evlevan.LoadResString(426)
                optBokspec.Text = Evlevan.LoadResString(427)

                optAvstamning.Visible = False
                Me.Text = Evlevan.LoadResString(428)

                ' The date box is compacted to eight digits, year, month and day joined without
                ' separators. With no stored period, the period is a one-day range from that day
                ' to itself. A stored period later than or equal to that day sets a warning and
                ' leaves txtPeriod untouched. An earlier one gives the range from the stored
                ' period to the day. The comparisons are string comparisons, which order these
                ' fixed-width digit texts the same way as the dates.
                If strPeriodFran = "" Then

                    txtPeriod.Text = Strings.Left(txtDatum.Text, 4) & Mid(txtDatum.Text, 6, 2) & Strings.Right(txtDatum.Text, 2) & "-" & Strings.Left(txtDatum.Text, 4) & Mid(txtDatum.Text, 6, 2) & Strings.Right(txtDatum.Text, 2)
                    strMsg = ""

                ElseIf strPeriodFran > Strings.Left(txtDatum.Text, 4) & Mid(txtDatum.Text, 6, 2) & Strings.Right(txtDatum.Text, 2) Then

                    strMsg = Evlevan.LoadResString(263) & " (" & strPeriodFran & ") " & Evlevan.LoadResString(430)

                ElseIf strPeriodFran = Strings.Left(txtDatum.Text, 4) & Mid(txtDatum.Text, 6, 2) & Strings.Right(txtDatum.Text, 2) Then

                    strMsg = Evlevan.LoadResString(265) & " (" & strPeriodFran & ") " & Evlevan.LoadResString(432)

                Else

                    txtPeriod.Text = strPeriodFran & "-" & Strings.Left(txtDatum.Text, 4) & Mid(txtDatum.Text, 6, 2) & Strings.Right(txtDatum.Text, 2)
                    strMsg = ""

                End If


            ' Same rules as HLL, repeated in full.
            Case "NO"

                Me.txtPeriod.Width = VB6.TwipsToPixelsX(1635)

                lblRubrik.Text = Evlevan.LoadResString(426)
                optBokspec.Text = Evlevan.LoadResString(427)

                optAvstamning.Visible = False
                Me.Text = Evlevan.LoadResString(428)

                If strPeriodFran = "" Then

                    txtPeriod.Text = Strings.Left(txtDatum.Text, 4) & Mid(txtDatum.Text, 6, 2) & Strings.Right(txtDatum.Text, 2) & "-" & Strings.Left(txtDatum.Text, 4) & Mid(txtDatum.Text, 6, 2) & Strings.Right(txtDatum.Text, 2)
                    strMsg = ""

                ElseIf strPeriodFran > Strings.Left(txtDatum.Text, 4) & Mid(txtDatum.Text, 6, 2) & Strings.Right(txtDatum.Text, 2) Then

                    strMsg = Evlevan.LoadResString(263) & " (" & strPeriodFran & ") " & Evlevan.LoadResString(430)

                ElseIf strPeriodFran = Strings.Left(txtDatum.Text, 4) & Mid(txtDatum.Text, 6, 2) & Strings.Right(txtDatum.Text, 2) Then

                    strMsg = Evlevan.LoadResString(265) & " (" & strPeriodFran & ") " & Evlevan.LoadResString(432)

                Else

                    txtPeriod.Text = strPeriodFran & "-" & Strings.Left(txtDatum.Text, 4) & Mid(txtDatum.Text, 6, 2) & Strings.Right(txtDatum.Text, 2)
                    strMsg = ""

                End If

            ' PTJL numbers runs within a month, with period text of the form yyyymm-n, where
            ' yyyymm comes from the date box. A missing stored period, or one from an earlier
            ' month, starts at run 1. The same month continues the count, and a later month sets a
            ' warning.
            Case "PTJL"

                Me.txtPeriod.Width = VB6.TwipsToPixelsX(855)

                lblRubrik.Text = Evlevan.LoadResString(433)
                optBokspec.Text = Evlevan.LoadResString(434)

                If strPeriodFran = "" Or Strings.Left(strPeriodFran, 6) < Strings.Left(txtDatum.Text, 4) & Mid(txtDatum.Text, 6, 2) Then

                    txtPeriod.Text = Strings.Left(txtDatum.Text, 4) & Mid(txtDatum.Text, 6, 2) & "-1"
                    strMsg = ""

                ElseIf Strings.Left(strPeriodFran, 6) = Strings.Left(txtDatum.Text, 4) & Mid(txtDatum.Text, 6, 2) Then

                    If Len(strPeriodFran) > 6 Then

                        ' Worked example: a stored period of six month digits followed by -3 has
                        ' length 8. Left(…,7) keeps the digits and the dash, Right(…,1) is 3, Val
                        ' gives 3, plus 1 is 4, so the text ends in -4. A stored value of exactly
                        ' seven characters gives Val of an empty string, which is 0, so the count
                        ' becomes 1.
                        txtPeriod.Text = Strings.Left(strPeriodFran, 7) & (Val(Strings.Right(strPeriodFran, Len(strPeriodFran) - 7)) + 1)

                    Else

                        ' Exactly six characters means the month's first run has no suffix, so the
                        ' next one is run 2.
                        txtPeriod.Text = Strings.Left(strPeriodFran, 6) & "-2"

                    End If

                    strMsg = ""

                Else

                    ' Only the month part of the stored period appears in the warning.
                    strMsg = Evlevan.LoadResString(263) & " (" & Strings.Left(strPeriodFran, 6) & ") " & Evlevan.LoadResString(430)

                End If
        End Select
    End Sub

	''' <summary>
	''' Sets the base captions from resource strings. Load calls it first, then overrides lblRubrik
	''' and optBokspec for HLL, NO and PTJL. The values set here for those two are the same ones
	''' PTJL sets again.
	''' </summary>
	Public Overrides Sub Translate()

        Me.frLista.Text = Evlevan.LoadResString(437)
        Me.optAvstamning.Text = Evlevan.LoadResString(438)
        Me.optSammandrag.Text = Evlevan.LoadResString(439)
        Me.optBokspec.Text = Evlevan.LoadResString(434)
        Me.cmdStang.Text = Evlevan.LoadResString(4)
        Me.cmdSkrivut.Text = Evlevan.LoadResString(6)
        Me.cmdForhandsgranska.Text = Evlevan.LoadResString(8)
        Me.lblPeriod.Text = Evlevan.LoadResString(260)
        Me.lblRubrik.Text = Evlevan.LoadResString(433)
        Me.lblDatumtom.Text = Evlevan.LoadResString(276)

    End Sub

End Class
End Namespace
