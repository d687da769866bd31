' Prints the cost estimate grid as a report and sets up that grid's columns. IniGrid creates the
' columns of arrGrid, binds them to TDBGrid and sets each column's width, caption and format by
' OpusLang. PrintGrid relies on those columns. It copies the print text of each journal row into
' column 7, widens some columns for the report and hands the grid to an rptTrueDBGrid. It then
' fills the report's provider, addressee, patient and footer fields and prints. After printing it
' narrows the columns back to their on-screen widths.
Imports OPUS.BusinessLogic
Imports OPUS.Rome.Service
Imports OPUS.Common
Imports OPUS.Data
Imports OPUS.Global
Imports OPUS.Main
Imports OPUS.Rome.WebService.CaretTakerService
Imports OPUS.UI.General
Imports OPUS.Data.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support
Partial Friend Class Kostnadsoverslag
	Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Grid that IniGrid binds to arrGrid.DataTable and lays out. PrintGrid rebinds it, resizes its
    ''' columns and passes it to the report as the report's grid.
    ''' </summary>
    Public WithEvents TDBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid




    ''' <summary>
    ''' Builds and prints the report. Any exception thrown along the way is passed to HandleError
    ''' with this method's name, so the caller never sees it.
    ''' </summary>
    Private Sub PrintGrid()
        Try
            ' A client-side static cursor is opened so that RecordCount holds the real number of
            ' rows, which the loop below uses as its upper bound.
            Dim tmpRecordset As ADODB.Recordset
            Dim tmpRptForm As rptTrueDBGrid
            tmpRecordset = New ADODB.Recordset

            tmpRecordset.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Loads the journal rows of the current patient (GLBPID) that belong to this cost
            ' estimate (SubID = CostEstimateID), ordered by Dato and then ID.
            tmpRecordset.Open("Select ID, Tekst,UtskTekst From Journal Where PID = " & GLBPID & " AND SubID= " & Me.CostEstimateID.ToString & " ORDER BY Dato, ID", AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            Dim i As Integer

            If Not tmpRecordset.EOF Then
                ' Steps through arrGrid rows by position, from 0 up to the journal row count, so
                ' arrGrid must hold at least that many rows. Each grid row's column 0 holds the
                ' journal ID to look up.
                For i = 0 To tmpRecordset.RecordCount - 1
                    ' Seek is used only when the provider supports it. Otherwise the cursor is
                    ' rewound and Find scans forward from the first row. This rewind is needed
                    ' because the previous iteration may have left the cursor past the wanted row.
                    If tmpRecordset.Supports(ADODB.CursorOptionEnum.adSeek) Then
                        tmpRecordset.Seek(arrGrid(i, 0), ADODB.SeekEnum.adSeekFirstEQ)
                    ElseIf Not (tmpRecordset.EOF And tmpRecordset.BOF) Then
                        tmpRecordset.MoveFirst()
                        tmpRecordset.Find("ID=" & arrGrid(i, 0), 0, ADODB.SearchDirectionEnum.adSearchForward, System.Reflection.Missing.Value)
                    End If

                    ' A failed lookup leaves the recordset at EOF, so that grid row keeps whatever
                    ' column 7 already held.
                    If Not tmpRecordset.EOF Then
                        ' Column 7 gets UtskTekst when it is non-null and not blank after
                        ' trimming. In every other case it falls back to Tekst, read through
                        ' DataKonv.IkkeNull.
                        If IsDBNull(tmpRecordset.Fields("UtskTekst").Value) Then
                            arrGrid(i, 7) = DataKonv.IkkeNull(tmpRecordset.Fields("Tekst").Value)
                        Else
                            If Trim(tmpRecordset.Fields("UtskTekst").Value) = "" Then
                                arrGrid(i, 7) = DataKonv.IkkeNull(tmpRecordset.Fields("Tekst").Value)
                            Else
                                arrGrid(i, 7) = CStr(tmpRecordset.Fields("UtskTekst").Value)
                            End If
                        End If

                    End If
                Next
            End If

            tmpRecordset.Close()
            tmpRecordset = Nothing

            ' Rebinding makes the grid show the column 7 texts just written into arrGrid.
            TDBGrid.DataSource = arrGrid.DataTable
            TDBGrid.Splits(0).DisplayColumns(0).Width = 0
            TDBGrid.Splits(0).DisplayColumns(0).Visible = False
            ' For OpusLang 2, column 4 is collapsed and hidden for the printout.
            If OpusLang = 2 Then
                TDBGrid.Splits(0).DisplayColumns(4).Width = 0
                TDBGrid.Splits(0).DisplayColumns(4).Visible = False
            End If
            ' The print width is 705 for OpusLang 0 and 900 otherwise. Column 7 then absorbs
            ' whatever width the other columns leave.
            If OpusLang = 0 Then
                Me.TDBGrid.Width = 705
            Else
                Me.TDBGrid.Width = 900
            End If
            ' These columns are widened only for printing. After the report has been sent, the
            ' patient share and fee columns are narrowed by the same 6 and 4.
            TDBGrid.Splits(0).DisplayColumns(colPatPayAmount).Width = TDBGrid.Splits(0).DisplayColumns(colPatPayAmount).Width + 6
            TDBGrid.Splits(0).DisplayColumns(colHon).Width = TDBGrid.Splits(0).DisplayColumns(colHon).Width + 4
            ' Column 7 is given the grid width minus the other columns' widths. For example, with
            ' OpusLang 1 and IniGrid's widths: 30+40+45+25+40 for columns 1–5, 74 for colHon after
            ' its +4, 70 for column 8, 70 for colInsurance2, 76 for colPatPayAmount after its +6,
            ' and 0 for column 6 make 470. That leaves 900−470=430.
            TDBGrid.Splits(0).DisplayColumns(7).Width = TDBGrid.Width - TDBGrid.Splits(0).DisplayColumns(1).Width - TDBGrid.Splits(0).DisplayColumns(2).Width - TDBGrid.Splits(0).DisplayColumns(3).Width - TDBGrid.Splits(0).DisplayColumns(4).Width - TDBGrid.Splits(0).DisplayColumns(5).Width - TDBGrid.Splits(0).DisplayColumns(colHon).Width - TDBGrid.Splits(0).DisplayColumns(8).Width - TDBGrid.Splits(0).DisplayColumns(colInsurance2).Width - TDBGrid.Splits(0).DisplayColumns(colPatPayAmount).Width - TDBGrid.Splits(0).DisplayColumns(6).Width
            ' In the NORWAY layout the four VAT columns also take space, so their widths are
            ' subtracted from column 7 as well.
            If OpusLang = UpgradeSupport.LANG.NORWAY Then
                TDBGrid.Splits(0).DisplayColumns(7).Width = TDBGrid.Splits(0).DisplayColumns(7).Width - TDBGrid.Splits(0).DisplayColumns(_colVatRate).Width - TDBGrid.Splits(0).DisplayColumns(_colVatRateText).Width - TDBGrid.Splits(0).DisplayColumns(_colVatAmount).Width - TDBGrid.Splits(0).DisplayColumns(_colPriceIncVat).Width
            End If
            ' Empty trailing rows are turned off and the grid is moved to its first record before
            ' it is handed to the report.
            TDBGrid.EmptyRows = False
            TDBGrid.MoveFirst()

            PerformanceLogger.Instance.LogPerformance("Prepare report", "Start", "PrintGrid")
            tmpRptForm = New rptTrueDBGrid
            tmpRptForm.bDontShowGrid = True
            With tmpRptForm
                .lblSignVisible = True
                .lineSignVisible = True
                ' OpusLang 3 shows a second signature label and line, and enlarges the report
                ' footer to make room for them.
                If OpusLang = 3 Then
                    .lblSign2Visible = True
                    .lineSign2Visible = True
                    .ReportFooter.Height = 2.0729167!
                End If
                ' The spaced caption is in place only while the grid is handed to the report. The
                ' next caption line then restores the caption that IniGrid gave that column.
                Dim patPayCaption As String = TDBGrid.Columns(colPatPayAmount).Caption
                TDBGrid.Columns(colPatPayAmount).Caption = "Patient avg"
                .Grid = TDBGrid

                TDBGrid.Columns(colPatPayAmount).Caption = patPayCaption

                ' Page margins are set in the report's units. OpusLang 0 gets a narrow left
                ' margin; all other languages get a wider left margin and a narrower right one.
                If OpusLang = 0 Then
                    .PageSettings.Margins.Top = 0.3!
                    .PageSettings.Margins.Bottom = 0.4!
                    .PageSettings.Margins.Left = 0.3!
                    .PageSettings.Margins.Right = 0.3!
                Else
                    .PageSettings.Margins.Top = 0.2!
                    .PageSettings.Margins.Bottom = 0.5!
                    .PageSettings.Margins.Left = 0.5!
                    .PageSettings.Margins.Right = 0.1!
                End If
            End With

            Dim rs As ADODB.Recordset = New ADODB.Recordset
            ' Looks up the provider stored on this cost estimate's own journal record (RecordID).
            ' When no such record exists, the worker falls back to pubWID and pubCID.
            rs.Open("SELECT BID, RID FROM Journal WHERE ID = " & Me.RecordID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            If Not rs.EOF Then
                WkrPrint.IniWorker(CInt(DataKonv.IkkeNullTall(rs.Fields("BID").Value)), CInt(DataKonv.IkkeNullTall(rs.Fields("RID").Value)))
                ' With a stored provider, lblProvider2 shows the provider's full name, and the
                ' four addressee lines move up one slot. They are reassigned bottom-up so that
                ' each line reads its neighbour's old Top before that value is overwritten. P1
                ' moves up by its own height.
                tmpRptForm.lblProvider2.Visible = True
                tmpRptForm.lblProvider2.Text = WkrPrint.WkrFullName
                tmpRptForm.P4.Top = tmpRptForm.P3.Top
                tmpRptForm.P3.Top = tmpRptForm.P2.Top
                tmpRptForm.P2.Top = tmpRptForm.P1.Top
                tmpRptForm.P1.Top = tmpRptForm.P1.Top - tmpRptForm.P1.Height
            Else
                WkrPrint.IniWorker(pubWID, pubCID)
            End If

            rs.Close()
            rs = Nothing

            With tmpRptForm
                ' The eight header lines and the logo come from whichever worker IniWorker loaded
                ' above.
                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)
                .C6.Text = WkrPrint.PrintLine_Renamed(6)
                .C7.Text = WkrPrint.PrintLine_Renamed(7)
                .C8.Text = WkrPrint.PrintLine_Renamed(8)
                .Logo.Image = WkrPrint.LogoType

                .lblHeader.Text = LoadResString(3888)
                ' When PasOpt is checked, the patient is the addressee. Otherwise the addressee is
                ' the name in lNavn. In both cases the address lines come from the form and D1
                ' ends up holding the patient's name.
                If PasOpt.Checked Then
                    .P1.Text = objPas.PasFNavn & " " & objPas.PasENavn
                    .P2.Text = lAdr1.Text
                    .P3.Text = lAdr2.Text
                    .P4.Text = lPostnr.Text & " " & lPoststed.Text
                    .D1.Text = .P1.Text
                Else
                    .P1.Text = lNavn.Text
                    .P2.Text = lAdr1.Text
                    .P3.Text = lAdr2.Text
                    .P4.Text = lPostnr.Text & " " & lPoststed.Text
                    .D1.Text = objPas.PasFNavn & " " & objPas.PasENavn
                End If

                ' If the second address line is empty, the postcode line moves up into its place
                ' so the block has no gap.
                If .P3.Text = "" Then
                    .P3.Text = .P4.Text
                    .P4.Text = ""
                End If

                .A1.Text = LoadResString(9) & " " & CStr(Today)
                .D2.Text = LoadResString(11) & " " & objPas.Code1
                ' The birth date line is written only when PasFDato differs from the constant it
                ' is compared with here.
                If objPas.PasFDato <> #12/30/1899# Then
                    .D3.Text = LoadResString(16) & " " & VB6.Format(objPas.PasFDato, "Short Date")
                    ' For the Tandlakarnas minor type, the date line is replaced by a
                    ' personnummer. It is built from the last two digits of a four-digit year,
                    ' then the month and day each padded to two digits (month 3 becomes 03), then
                    ' a dash and PasPersNr.
                    If OpusGlobal.Instance.App.MinorType = MinorApplicationType.Tandlakarnas Then
                        Dim pNr As String = objPas.PasFDato.Year.ToString.Substring(2, 2)
                        pNr = pNr & objPas.PasFDato.Month.ToString.PadLeft(2, "0"c)
                        pNr = pNr & objPas.PasFDato.Day.ToString.PadLeft(2, "0"c)
                        pNr = pNr & "-" & objPas.PasPersNr
                        .D3.Text = "Personnummer " & pNr
                    End If
                End If

                ' The footer label is set to 9 point before its text is set. txtReportFooter1
                ' below derives its bold font from this size.
                .lblPageFooter.Font = New Drawing.Font(.lblPageFooter.Font.Name, 9)
                Dim ds As DataSet
                ' Company-specific report texts are fetched when the active business asks for
                ' them, or for Tandlakarnas with OpusLang 0. Otherwise the shared set under
                ' business ID 0 is used.
                If (CType(OpusGlobal.Instance.ActiveBusiness, BusinessBase).UseCompanySpecificReportTexts) OrElse (OpusGlobal.Instance.App.MinorType = MinorApplicationType.Tandlakarnas AndAlso OpusLang = 0) Then
                    ds = OpusGlobal.Instance.MainWebService.GetReportTexts(CType(OpusGlobal.Instance.ActiveBusiness, BusinessBase).BLID, 110)
                Else
                    ds = OpusGlobal.Instance.MainWebService.GetReportTexts(0, 110)
                End If
                ' Only the first returned row is used. With no rows, a resource string becomes the
                ' footer text instead.
                If ds.Tables("rptTekster").Rows.Count > 0 Then
                    .lblPageFooter.Text = ds.Tables("rptTekster").Rows(0).Item("Tekst").ToString
                    ' Long footers grow 0.2 per started 120 characters. For example, 250
                    ' characters give floor(250/120)=2, so the label height becomes (2+1)·0.2=0.6.
                    ' lblPageFooter2 is then placed at y 0.6, and the report footer becomes
                    ' (2+2)·0.2=0.8.
                    If .lblPageFooter.Text.Length > 120 Then
                        .lblPageFooter.Height = (Math.Floor(Convert.ToDouble(.lblPageFooter.Text.Length) / 120) + 1) * 0.2
                        .lblPageFooter2.Location = New Drawing.PointF(0.118, .lblPageFooter.Height)
                        .ReportFooter.Height = (Math.Floor(Convert.ToDouble(.lblPageFooter.Text.Length) / 120) + 2) * 0.2
                    End If
                Else
                    .lblPageFooter.Text = LoadResString(3889)
                End If

                ' Bold variant of the 9-point footer font set above.
                .txtReportFooter1.Font = New Drawing.Font(.lblPageFooter.Font, FontStyle.Bold)
                .txtReportFooter1.Text = txtPrintOutHeader.Text
                ' A line break is appended after the free-text printout body.
                .txtReportFooter2.Text = Me.txtPrintOutText.Text & vbNewLine

                ' The small bold italic second footer line, built from four resource strings, is
                ' filled for every language except OpusLang 2.
                If OpusLang <> 2 Then
                    .lblPageFooter2.Text = LoadResString(1158) & " " & LoadResString(1159) & " " & LoadResString(1163) & " " & LoadResString(1161)
                    .lblPageFooter2.Font = New Drawing.Font(.lblPageFooter2.Font.Name, 6, CType(FontStyle.Bold Or FontStyle.Italic, FontStyle), GraphicsUnit.Point, CType(0, Byte))
                End If

                PerformanceLogger.Instance.LogPerformance("Print", "Start", "PrintGrid")
                ' The performance log entries bracket the actual print call, so the time spent
                ' preparing the report is logged separately from the start entry written earlier.
                PrintUI.PrintReport(tmpRptForm, PrintType.Standard)
                PerformanceLogger.Instance.LogPerformance("Print", "End", "PrintGrid")

            End With
            tmpRptForm = Nothing

            ' Undoes the +6 and +4 applied before printing so the on-screen grid keeps its IniGrid widths.
            TDBGrid.Splits(0).DisplayColumns(colPatPayAmount).Width = TDBGrid.Splits(0).DisplayColumns(colPatPayAmount).Width - 6
            TDBGrid.Splits(0).DisplayColumns(colHon).Width = TDBGrid.Splits(0).DisplayColumns(colHon).Width - 4

            Cursor.Current = System.Windows.Forms.Cursors.Default

        Catch er As Exception
            HandleError(er, "Kostnadsoverslag, PrintGrid")
        End Try

    End Sub

    ''' <summary>
    ''' Appends the grid's columns to arrGrid and lays them out by OpusLang.
    ''' </summary>
    Private Sub IniGrid()
        Dim i As Integer
        ' Columns 0–13 are always appended. Norway (its VAT columns, as SetColumnMappings places them) gets four more, up to 17, and only its
        ' branch below touches the _colVat* indices.
        Dim iMax As Integer = 13
        If OpusLang = UpgradeSupport.LANG.NORWAY Then iMax = 17
        For i = 0 To iMax
            ' Each call appends columns to arrGrid, and every index used below and in PrintGrid
            ' refers to these appended columns.
            arrGrid.AppendColumn()
        Next

        TDBGrid.DataSource = arrGrid.DataTable
        ' The rightmost visible column stretches to fill any width that remains in the grid.
        TDBGrid.ExtendRightColumn = True
        With TDBGrid.Splits(0)
            .Style.Padding.Left = 3
            .Style.Padding.Right = 3
            With .DisplayColumns
                .Item(0).Visible = False

                ' OpusLang 3 uses wider columns 1, 3 and 4 than the other languages.
                If OpusLang = 3 Then
                    .Item(1).Width = 55
                Else
                    .Item(1).Width = 30
                End If
                TDBGrid.Columns(1).Caption = LoadResString(4013)
                .Item(2).Width = 40
                TDBGrid.Columns(2).Caption = LoadResString(4014)
                If OpusLang = 3 Then
                    .Item(3).Width = 60
                Else
                    .Item(3).Width = 45
                End If
                TDBGrid.Columns(3).Caption = LoadResString(4015)
                If OpusLang = 3 Then
                    .Item(4).Width = 50
                Else
                    .Item(4).Width = 25
                End If
                TDBGrid.Columns(4).Caption = LoadResString(4016)
                .Item(5).Width = 40
                TDBGrid.Columns(5).Caption = LoadResString(4017)

                ' Only OpusLang 2 shows column 8, with a resource caption. Its amounts and those
                ' of the two insurance/patient columns are fixed-format and right-aligned, while
                ' their headings stay left-aligned.
                If OpusLang = 2 Then
                    TDBGrid.Columns(8).Caption = LoadResString(7002)
                    TDBGrid.Columns(8).NumberFormat = "Fixed"
                    .Item(8).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(8).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                    .Item(colInsurance2).Width = 70
                    TDBGrid.Columns(colInsurance2).Caption = LoadResString(7003)
                    TDBGrid.Columns(colInsurance2).NumberFormat = "Fixed"
                    .Item(colInsurance2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colInsurance2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                    .Item(colPatPayAmount).Width = 70
                    TDBGrid.Columns(colPatPayAmount).Caption = LoadResString(3978)
                    TDBGrid.Columns(colPatPayAmount).NumberFormat = "Fixed"
                    .Item(colPatPayAmount).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colPatPayAmount).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

                ElseIf OpusLang = UpgradeSupport.LANG.NORWAY Then
                    .Item(8).Width = 0
                    .Item(8).Visible = False
                    .Item(colInsurance2).Width = 80
                    TDBGrid.Columns(colInsurance2).Caption = ProjectResources.KOSTOV_SocialInsuranceShare
                    TDBGrid.Columns(colInsurance2).NumberFormat = "Fixed"
                    .Item(colInsurance2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colInsurance2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                    .Item(colPatPayAmount).Width = 75
                    TDBGrid.Columns(colPatPayAmount).Caption = ProjectResources.KOSTOV_PatientShare
                    TDBGrid.Columns(colPatPayAmount).NumberFormat = "Fixed"
                    .Item(colPatPayAmount).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colPatPayAmount).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

                    .Item(_colVatRate).Width = 0
                    .Item(_colVatRate).Visible = False
                    TDBGrid.Columns(_colVatRateText).Caption = ProjectResources.KOSTOV_VatRate
                    .Item(_colVatRateText).Width = 60
                    .Item(_colVatRateText).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(_colVatRateText).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    TDBGrid.Columns(_colVatAmount).Caption = ProjectResources.KOSTOV_Vat
                    TDBGrid.Columns(_colVatAmount).NumberFormat = "Fixed"
                    .Item(_colVatAmount).Width = 50
                    .Item(_colVatAmount).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(_colVatAmount).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    TDBGrid.Columns(_colPriceIncVat).NumberFormat = "Fixed"
                    TDBGrid.Columns(_colPriceIncVat).Caption = ProjectResources.KOSTOV_FeeInclVat
                    TDBGrid.Columns(_colPriceIncVat).NumberFormat = "Fixed"
                    .Item(_colPriceIncVat).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(_colPriceIncVat).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far

                ElseIf OpusLang = 4 Then ' Island
                    .Item(8).Width = 0
                    .Item(8).Visible = False
                    .Item(colInsurance2).Width = 70
                    TDBGrid.Columns(colInsurance2).Caption = "E.gr. TR"
                    TDBGrid.Columns(colInsurance2).NumberFormat = "Fixed"
                    .Item(colInsurance2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colInsurance2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                    .Item(colPatPayAmount).Width = 70
                    TDBGrid.Columns(colPatPayAmount).Caption = "Sjúkl."
                    TDBGrid.Columns(colPatPayAmount).NumberFormat = "Fixed"
                    .Item(colPatPayAmount).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colPatPayAmount).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

                ElseIf OpusLang = 1 Then
                    .Item(8).Width = 70
                    TDBGrid.Columns(8).Caption = "Ref pris"
                    TDBGrid.Columns(8).NumberFormat = "Fixed"
                    .Item(8).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(8).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colInsurance2).Width = 70
                    TDBGrid.Columns(colInsurance2).Caption = "Tandv stöd"
                    TDBGrid.Columns(colInsurance2).NumberFormat = "Fixed"
                    .Item(colInsurance2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colInsurance2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colPatPayAmount).Width = 70
                    TDBGrid.Columns(colPatPayAmount).Caption = "Patientavg"
                    TDBGrid.Columns(colPatPayAmount).NumberFormat = "Fixed"
                    .Item(colPatPayAmount).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Item(colPatPayAmount).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                Else
                    .Item(8).Width = 0
                    .Item(8).Visible = False
                    .Item(colInsurance2).Width = 0
                    .Item(colInsurance2).Visible = False
                    .Item(colPatPayAmount).Width = 0
                    .Item(colPatPayAmount).Visible = False
                End If
                ' The fee column is set up the same way for every language: 70 wide, fixed format,
                ' right-aligned.
                .Item(colHon).Width = 70
                TDBGrid.Columns(colHon).Caption = "Behandl pris"
                TDBGrid.Columns(colHon).NumberFormat = "Fixed"
                .Item(colHon).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                .Item(colHon).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                ' Column 6 is visible only for OpusLang 2. Its caption and centring are set in
                ' every case, so they take effect whenever it is shown.
                If OpusLang = 2 Then
                    .Item(6).Width = 35
                Else
                    .Item(6).Width = 0
                    .Item(6).Visible = False
                End If
                TDBGrid.Columns(6).Caption = LoadResString(2038)
                .Item(6).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                TDBGrid.Columns(7).Caption = LoadResString(4018) & " inkl tillstånd"
                ' Column 7 wraps its text and starts 415 wide. PrintGrid later recomputes its
                ' width from the space the other columns leave.
                .Item(7).Style.WrapText = True
                .Item(7).Width = 415
                ' colKode and colInsuranceSystem stay in the data but are never shown.
                .Item(colKode).Width = 0
                .Item(colKode).Visible = False
                .Item(colInsuranceSystem).Width = 0
                .Item(colInsuranceSystem).Visible = False
            End With
        End With
        TDBGrid.RecordSelectors = False
    End Sub

End Class
