' Builds and prints the periodontal report for whichever view the form is showing, and prepares
' the form when it loads. PrintPerio collects company, referral and patient details from PerioCol,
' gives the on-screen graph controls a fixed print size, and fills an rptPeriodontal report. It
' prints the report, then puts the control sizes and colours back and calls ShowData again. For
' the line chart view it calls SetupChartInRpt once per examination and jaw, adding one 16-point
' series to each chart. The load handler creates PerioCol, applies the stored settings to the
' menus, picks the starting view from ParodPrintType and closes the form when PrepareTabs returns
' 2 or 0. Both methods share PerioCol, ParodGraph1 and the ParodView value held on
' modPeriodontal.objUOPeriodontal.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.Main
Partial Friend Class frmPeriodontal
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

#End Region

#Region "Print"

    ''' <summary>
    ''' Adds one series of exactly 16 points to the chart, so strLabel2 and strData must each have
    ''' at least indexes 0 to 15. The series is named with the examination date in the global date
    ''' format, so each examination shows in the legend under its date. The chart needs a
    ''' ChartAreas(0) with an axis called "AxisX".
    ''' </summary>
    Private Sub SetupChartInRpt(ByRef chart As DataDynamics.ActiveReports.ChartControl, ByVal dtmPerioDate As Date, ByVal legend As DataDynamics.ActiveReports.Chart.Legend, ByVal strLabel2() As String, ByVal strData() As String)

        Dim i As Integer
        Dim mySerie As New DataDynamics.ActiveReports.Chart.Series
        mySerie.Type = CType(25, DataDynamics.ActiveReports.Chart.ChartType)
        mySerie.Name = VB6.Format(dtmPerioDate, modPeriodontal.objUOPeriodontal.GLBDateFormat)
        mySerie.Legend = legend
        For i = 0 To 15
            Dim myDp As DataDynamics.ActiveReports.Chart.DataPoint

            Dim value As DataDynamics.ActiveReports.Chart.DoubleArray

            Dim clr As Color
            Dim current As Short

            ' An empty entry is plotted as 0. Text that is not a number, or that falls outside the
            ' Short range, makes CShort throw, and the caller's Catch handles it. A negative value
            ' would give FromArgb a negative red channel, which it rejects with an exception.
            If strData(i) = "" Then
                current = 0
            Else
                current = CShort(strData(i))
            End If

            myDp = New DataDynamics.ActiveReports.Chart.DataPoint

            myDp.XValue = CStr(strLabel2(i))

            ' The Y value is rebuilt from the Short as text, so an entry of "05" is plotted as 5.
            value = New DataDynamics.ActiveReports.Chart.DoubleArray(CStr(current))
            myDp.YValues = value
            myDp.LegendText = ""

            ' The red channel is current * 20, capped at 255. A value of 12 gives 240.
            clr = System.Drawing.Color.FromArgb(Math.Min(CInt(current) * 20, 255), 0, 0)
            myDp.Backdrop = New DataDynamics.ActiveReports.Chart.BackdropItem(clr)
            mySerie.Points.Add(myDp)
        Next i
        ' Every series is bound to the first chart area's X axis, so all examinations share the
        ' same tooth labels.
        mySerie.AxisX = chart.ChartAreas(0).Axes("AxisX")
        chart.Series.Add(mySerie)

        ' Only the local reference is dropped; the series stays in chart.Series.
        mySerie = Nothing
    End Sub
#End Region



    ''' <summary>
    ''' The steps run in this order: gather the data, resize the graph controls, call ShowData,
    ''' build the report, print, then restore and call ShowData again. Restoring depends on the
    ''' sizes saved before the resize, so those must be captured first.
    ''' </summary>
    Public Sub PrintPerio()
        Dim strPreDate() As String
        Dim strEpicrisType() As String
        Dim strPerioDataStruct() As String
        Dim eRegistration As modPeriodontal.EnumSurfaceMeasurement
        Dim sName, sProvider, CompanyInfo1, CompanyInfo2, CompanyInfo3, sPhone, sFax, CompanyAdr1, CompanyAdr2, CompText1, CompText2 As String
        Dim x As Short
        Dim intFirst, intLast, intIndex As Short
        Dim GraphPicWidth, GraphPicHeight, GraphPicWidth2 As Single
        Dim bHalfsize As Boolean
        Dim strLogoFilePath As String
        Dim strDateFormat As String
        Dim intTabindex As Integer
        Dim LinechartData() As String
        Dim LinechartData2() As String
        Dim LinechartLabels1() As String
        Dim LinechartLabels2() As String
        Dim dPbirth As Date, iFirmaNr As Integer
        Dim sName1 As String
        Dim sAdr2 As String
        Dim sAdr1 As String
        Dim sTlf_ As String
        Dim sTlf_2 As String
        Dim sPostadr As String
        Dim sPoststed As String
        Dim sCustomerSignature As String
        Try

            ' strPreDate holds the six tooth-history dates in slots 0 to 5; strEpicrisType has
            ' nine slots for the referral recipient's details.
            ReDim strPreDate(5)
            ReDim strEpicrisType(8)
            ReDim strPerioDataStruct(8)
            strDateFormat = modPeriodontal.objUOPeriodontal.GLBDateFormat
            ' intTabindex stays -1 for the line chart and tooth history views; it is passed to
            ' ActionHandle after printing.
            intTabindex = -1
            ' The form's on-top status is turned off for printing and turned back on both at the
            ' end and in the Catch block.
            SetFormOnTopStatus(False)

            ' PerioCol is normally created in the load handler; this branch rebuilds it when it is
            ' missing. The settings only ever tick the toolbar items here and never untick them.
            If PerioCol Is Nothing Then
                PerioCol = New BPerios
                PerioCol.IniConnection2(modPeriodontal.objUOPeriodontal.Con)

                With PerioCol
                    If CBool(.MyParodSettings(ParodSettings.eShowDifference).Value) = True Then
                        tsShowDifference.Checked = True
                    End If
                    If CBool(.MyParodSettings(ParodSettings.eShowRed).Value) = True Then
                        tsShowRed.Checked = True
                    End If
                    If CBool(.MyParodSettings(ParodSettings.eViewShowOneJaw).Value) = True Then
                        mnuViewShowOneJaw.Checked = True
                    End If
                End With
            End If

            Dim strNumberingSystem As String = CStr(PerioCol.MyParodSettings(ParodSettings.eToothNumberingSystem).Value)
            ' The marked tooth's name in the configured tooth system is used only by the tooth
            ' history report.
            Dim strToothPrDE As String = PerioCol.GetToothName(intMarkTooth, CType(modPeriodontal.objUOPeriodontal.ToothSystem, BPerios.EnumToothSystem))

            '--- TabStrip1.Tag refers to PerioID ---
            If Not TabStrip1.SelectedTab.Tag Is Nothing Then
                ' With no tab tag, eRegistration, the company fields, the patient fields and the
                ' logo path all keep their default values.
                eRegistration = CType(PerioCol(CStr(TabStrip1.SelectedTab.Tag)).PType, modPeriodontal.EnumSurfaceMeasurement)
                '--- sender inn ansattID for å hente riktig firmainfo til print av epikrise--
                PerioCol.GetCompanyInfo(PerioCol(CStr(TabStrip1.SelectedTab.Tag)).Employee_ID, CompanyInfo1, CompanyInfo2, CompanyInfo3, CompanyAdr1, CompanyAdr2, sPhone, sFax, CompText1, CompText2, sProvider)
            End If

            '--- hente tilvisende kundeinfo--
            If modPeriodontal.objUOPeriodontal.EpikrisPerioSpecialist > 0 Then
                ' The array is cleared before GetCustomerInfo fills it, so slots it leaves unset
                ' come out as Nothing; slots 2 to 5 become the recipient lines later.
                System.Array.Clear(strEpicrisType, 0, strEpicrisType.Length)
                PerioCol.GetCustomerInfo(modPeriodontal.objUOPeriodontal.EpikrisPerioSpecialist, strEpicrisType)
            End If

            System.Array.Clear(strPerioDataStruct, 0, strPerioDataStruct.Length)
            If Not TabStrip1.SelectedTab.Tag Is Nothing Then
                ' Birth date, firm number, names, addresses, phone numbers and signature all come
                ' back through ByRef arguments.
                PerioCol.GetCustomerInfo2(PerioCol(CStr(TabStrip1.SelectedTab.Tag)).Customer_ID, dPbirth, iFirmaNr, sName1, sName, sAdr1, sAdr2, sPostadr, sPoststed, sTlf_, sTlf_2, sCustomerSignature)
                '--- find scan of signature for provider ---
                strLogoFilePath = PerioCol.GetPicFromBase(PerioCol(CStr(TabStrip1.SelectedTab.Tag)).Employee_ID)
            End If

            Select Case OPUS.Original.modPeriodontal.objUOPeriodontal.ParodView
                Case clsUOPeriodontal.EnumView.opBarChart, clsUOPeriodontal.EnumView.opNrChart, clsUOPeriodontal.EnumView.opVisualTeeth
                    ' These views need a numeric tab tag: CInt turns Nothing into 0, and any text
                    ' that is not a number throws.
                    intTabindex = CInt(TabStrip1.SelectedTab.Tag)
            End Select
            ' Bar chart and tooth history are both drawn through ParodGraph1, so its size is saved
            ' in twips here and restored after printing or in the Catch block.
            If modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Or modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opToothHistory Then

                Dim Values(256) As Short

                'Remember complete width and height of graph pic
                GraphPicWidth = CSng(VB6.PixelsToTwipsX(ParodGraph1.Width))
                GraphPicHeight = CSng(VB6.PixelsToTwipsY(ParodGraph1.Height))

                'Save current Graph pic container
                If modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Then
                    ' HalfSize is saved and switched off for printing; only the bar chart view
                    ' changes it, so only that view restores it.
                    bHalfsize = ParodGraph1.HalfSize
                    ParodGraph1.HalfSize = False
                    ' 13125 by 14850 twips is about 9.1 by 10.3 inches at 1440 twips per inch.
                    ' Tooth history uses 6250 by 9900 twips, about 4.3 by 6.9 inches.
                    ParodGraph1.Height = CInt(VB6.TwipsToPixelsY(13125))
                    ParodGraph1.Width = CInt(VB6.TwipsToPixelsX(14850))
                Else
                    ParodGraph1.Height = CInt(VB6.TwipsToPixelsY(6250))
                    ParodGraph1.Width = CInt(VB6.TwipsToPixelsX(9900))
                End If

                ' The print uses constStrCellBackColour; the on-screen colours are later reloaded
                ' from the settings, not from the values held before printing.
                ParodGraph1.BarChartBackColour = constStrCellBackColour
                ParodGraph1.ToothHistoryBackColour = constStrCellBackColour
            ElseIf modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opNrChart Then
                'Remember complete width and height of graph pic
                GraphPicWidth = CSng(VB6.PixelsToTwipsX(TDBNumbersChart.Width))
                ' Only the widths of the two number grids are saved, because only their widths are
                ' restored.
                GraphPicWidth2 = CSng(VB6.PixelsToTwipsX(TDBNumbersChart2.Width))
            End If

            ' ShowData runs for every view except visual teeth, after the resize and before the
            ' report reads ParodGraph1.Picture. Visual teeth is painted later with PaintPicture.
            If modPeriodontal.objUOPeriodontal.ParodView <> clsUOPeriodontal.EnumView.opVisualTeeth Then ShowData(False, False, False, False)

            Select Case modPeriodontal.objUOPeriodontal.ParodView
                Case clsUOPeriodontal.EnumView.opLineChart
                    '--- initialiserer LinechartData ---
                    Dim LineValues(16) As Short
                    ' Chart1 gets teeth 18 to 11 and 21 to 28, and Chart2 gets 48 to 41 and 31 to
                    ' 38. That is sixteen labels each, matching the sixteen points per series.
                    SetChartLabels(LinechartLabels1, 18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28)
                    SetChartLabels(LinechartLabels2, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38)

                    ' At most 30 examinations are charted. With 45 examinations, x is 30 and
                    ' LinechartData gets indexes 0 to 30, of which only 1 to 30 are filled.
                    x = CShort(PerioCol.Count)
                    If x > 30 Then x = 30

                    ReDim LinechartData(x)

                Case clsUOPeriodontal.EnumView.opToothHistory
                    With PerioCol
                        Dim z1 As Short = 0
                        ' Up to six dates are taken. When IsPerioNew is true, item 1 is skipped
                        ' and the window moves one place to the right. For example, 8 examinations
                        ' with a new one give intLast 7 and dates from items 2 to 7. Four
                        ' examinations with a new one give only items 2 to 4, and slot 5 is
                        ' blanked.
                        If PerioCol.Count < 6 Then
                            intLast = CShort(PerioCol.Count)
                        Else
                            intLast = 6
                        End If
                        If IsPerioNew() = True Then
                            intFirst = 2
                            If PerioCol.Count > intLast Then intLast = intLast + 1S
                        Else
                            intFirst = 1
                        End If

                        For intIndex = intFirst To intFirst + 5S
                            If intIndex <= intLast AndAlso z1 < 6 Then
                                strPreDate(z1) = VB6.Format(.Item(intIndex).PDate, strDateFormat)
                            End If
                            z1 = z1 + 1S
                        Next intIndex
                        If intLast < 6 Then
                            ' Slots from intLast+1 to 5 are blanked; slots in between that were
                            ' never assigned stay Nothing and print as empty.
                            For intIndex = intLast + 1S To 5S
                                strPreDate(intIndex) = ""
                            Next intIndex
                        End If
                    End With
            End Select

            Dim rpt As rptPeriodontal
            rpt = New rptPeriodontal
            With rpt
                .strRptType = modPeriodontal.objUOPeriodontal.RptType
                .lblPrintDate.Text = UpgradeSupport.LoadResString("parod_232") & ":"
                .lblPrintDateData.Text = VB6.Format(Today, strDateFormat)
                .lblCompanyInfo1.Text = CompanyInfo1
                .lblCompanyInfo2.Text = CompanyInfo2
                .lblCompanyInfo3.Text = CompanyInfo3
                .lblCompanyInfo4.Text = CompanyAdr1 & " " & CompanyAdr2
                ' With both numbers set, the line reads phone, then fax after a comma. With only a
                ' fax, it reads fax alone. With neither, lblCompanyInfo5 is left as it is.
                If Trim(sPhone) <> "" Then
                    .lblCompanyInfo5.Text = UpgradeSupport.LoadResString("parod_247") & ": " & sPhone
                    If Trim(sFax) <> "" Then
                        .lblCompanyInfo5.Text = .lblCompanyInfo5.Text & ", " & UpgradeSupport.LoadResString("parod_248") & ": " & sFax
                    End If
                Else
                    If Trim(sFax) <> "" Then

                        .lblCompanyInfo5.Text = UpgradeSupport.LoadResString("parod_248") & ": " & sFax
                    End If
                End If
                .lblCompanyInfo6.Text = CompText1
                .lblCompanyInfo7.Text = CompText2
                .lblCompanyInfo8.Text = sProvider

                ' A referral to a periodontal specialist changes the layout. The recipient from
                ' strEpicrisType(2) to (5) goes into lblCustomer, and the patient moves to the
                ' separate PNavn, PAdr and PPost fields. The provider's signature line and name
                ' are shown, and the footer grows to 0.76.
                If modPeriodontal.objUOPeriodontal.EpikrisPerioSpecialist > 0 Then
                    .lblHeader.Text = UpgradeSupport.LoadResString("parod_245")
                    .lblMessage.Visible = True
                    .lblMessage.Text = UpgradeSupport.LoadResString("parod_352")
                    .LineSign.Visible = True
                    .lblProvider.Visible = True
                    .lblProvider.Text = sProvider
                    .GroupFooter1.Height = 0.76F
                    Dim CustomerStr As New List(Of String)
                    CustomerStr.Add(UpgradeSupport.LoadResString("parod_476") & ":")
                    CustomerStr.Add(strEpicrisType(2))
                    CustomerStr.Add(strEpicrisType(3))
                    CustomerStr.Add(strEpicrisType(4))
                    CustomerStr.Add(strEpicrisType(5))
                    .lblCustomer.Text = String.Join(vbCrLf, CustomerStr)
                    .PNavn.Text = Trim(sName1 & " " & sName)
                    .PAdr1.Text = sAdr1
                    ' PAdr2 is only set when there is a second address line.
                    If Len(sAdr2) > 0 Then .PAdr2.Text = sAdr2
                    .PPost.Text = sPostadr
                    .PSted.Text = sPoststed
                    .lblBirthDate.Text = UpgradeSupport.LoadResString("parod_233") & ": " & VB6.Format(dPbirth, strDateFormat)
                    .lblPINr.Text = UpgradeSupport.LoadResString("parod_234") & ": " & iFirmaNr
                Else
                    .Document.Name = UpgradeSupport.LoadResString("parod_201")
                    .lblHeader.Text = UpgradeSupport.LoadResString("parod_201")
                    .lblBirthDate.Text = UpgradeSupport.LoadResString("parod_233") & ": " & VB6.Format(dPbirth, strDateFormat)
                    .lblPINr.Text = UpgradeSupport.LoadResString("parod_234") & ": " & iFirmaNr
                    Dim CustomerStr As New List(Of String)
                    CustomerStr.Add(Trim(sName1 & " " & sName))
                    CustomerStr.Add(sAdr1)
                    ' The block always has four lines. Without a second address line, the phone
                    ' number sTlf_ takes the fourth line.
                    If Len(sAdr2) > 0 Then
                        CustomerStr.Add(sAdr2)
                        CustomerStr.Add(Trim(sPostadr & " " & sPoststed))
                    Else
                        CustomerStr.Add(Trim(sPostadr & " " & sPoststed))
                        CustomerStr.Add(sTlf_)
                    End If
                    .lblCustomer.Text = String.Join(vbCrLf, CustomerStr)
                End If
                If strLogoFilePath <> "" Then
                    ' The file image is copied into a bitmap so the file is not kept open.
                    Using imgFile As System.Drawing.Image = System.Drawing.Image.FromFile(strLogoFilePath)
                        ' The logo path comes from GetPicFromBase for the examination's employee;
                        ' an empty path leaves imgLogo unchanged.
                        .imgLogo.Image = New System.Drawing.Bitmap(imgFile)
                    End Using
                End If
            End With

            Select Case modPeriodontal.objUOPeriodontal.ParodView
                Case clsUOPeriodontal.EnumView.opToothHistory
                    ' The image height of 6250/1440 inches matches the 6250-twip height the graph
                    ' was given earlier, so the picture keeps its printed height.
                    rpt.strToothNr = strToothPrDE
                    rpt.strPDate1 = strPreDate(0)
                    rpt.strPDate2 = strPreDate(1)
                    rpt.strPDate3 = strPreDate(2)
                    rpt.strPDate4 = strPreDate(3)
                    rpt.strPDate5 = strPreDate(4)
                    rpt.strPDate6 = strPreDate(5)
                    rpt.bNotes = False
                    rpt.bDates = True
                    rpt.imgData.Height = CSng(6250 / 1440)
                    rpt.imgData.Image = ParodGraph1.Picture
                Case clsUOPeriodontal.EnumView.opBarChart, clsUOPeriodontal.EnumView.opNrChart, clsUOPeriodontal.EnumView.opVisualTeeth
                    With rpt
                        .bNotes = True
                        .bDates = False
                        .lblDate.Text = UpgradeSupport.LoadResString("parod_235") & ":"
                        .lblDateData.Text = VB6.Format(TabStrip1.SelectedTab.Text, strDateFormat)
                        ' Only the bar chart uses the smaller left margin; the number chart
                        ' instead centres the content and sets its own top and bottom margins.
                        If modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Then .UseSmallerLeftMargin = True
                        Select Case modPeriodontal.objUOPeriodontal.ParodView
                            Case clsUOPeriodontal.EnumView.opNrChart
                                .bAlignCenter = True
                                .PageSettings.Margins.Top = 1
                                .PageSettings.Margins.Bottom = 0.7F
                                .opEnumTypeOfRegistration = CType(eRegistration, rptPeriodontal.EnumSurfaceMeasurement)
                                ' The number chart prints the two grids through SetGrids instead
                                ' of an image, so imgData is hidden and the group header and
                                ' footer are collapsed to zero.
                                .imgData.Visible = False
                                .GroupHeader1.Height = 0
                                .GroupFooter1.Height = 0
                                .SetGrids(TDBNumbersChart, TDBNumbersChart2)

                            Case clsUOPeriodontal.EnumView.opVisualTeeth
                                Dim BPerio1 As BPerio
                                ' The notes text for the current tab's examination is copied into
                                ' the report's string fields.
                                BPerio1 = PerioCol.Item(CStr(TabStrip1.SelectedTab.Tag))

                                rpt.strXRay = BPerio1.Xray
                                rpt.strDiagnose = BPerio1.Diagnose
                                rpt.strComments = BPerio1.Comments
                                rpt.strMedTreat = BPerio1.MedTreat
                                rpt.strPrognose = BPerio1.Prognose
                                rpt.strSurgery = BPerio1.Surgery
                                rpt.strTreatPlan = BPerio1.TreatPlan
                                rpt.strExtOral = BPerio1.ExtOral
                                rpt.strIntOral = BPerio1.IntOral

                                BPerio1 = Nothing

                                ' The form is brought to the front and activated before
                                ' PaintPicture, which then fills VisualTeeth1.Picture for the
                                ' report.
                                BringToFront()
                                Activate()
                                Dim bmpVTImage As New System.Drawing.Bitmap(VisualTeeth1.Width, VisualTeeth1.Height)
                                VisualTeeth1.PaintPicture()
                                ' The report gets a clone of the picture, and ClearPicture is
                                ' called only after printing.
                                rpt.imgData.Image = CType(VisualTeeth1.Picture.Clone, System.Drawing.Image)

                                Dim g As Graphics = Graphics.FromImage(VisualTeeth1.Picture)

                                ' The size in inches is pixels divided by DPI. For example, 960
                                ' pixels at 96 DPI gives 10 inches. The height is also divided by
                                ' DpiX.
                                rpt.imgData.Width = CSng(VisualTeeth1.Width / g.DpiX)
                                rpt.imgData.Height = CSng(VisualTeeth1.Height / g.DpiX)

                                g.Dispose()

                            ' Only the bar chart reaches this branch, because the number chart and
                            ' visual teeth are handled above; it prints ParodGraph1 at its print
                            ' size.
                            Case Else

                                Dim BPerio1 As BPerio
                                BPerio1 = PerioCol.Item(CStr(TabStrip1.SelectedTab.Tag))

                                rpt.strXRay = BPerio1.Xray
                                rpt.strDiagnose = BPerio1.Diagnose
                                rpt.strComments = BPerio1.Comments
                                rpt.strMedTreat = BPerio1.MedTreat
                                rpt.strPrognose = BPerio1.Prognose
                                rpt.strSurgery = BPerio1.Surgery
                                rpt.strTreatPlan = BPerio1.TreatPlan
                                rpt.strExtOral = BPerio1.ExtOral
                                rpt.strIntOral = BPerio1.IntOral

                                BPerio1 = Nothing

                                .imgData.Image = ParodGraph1.Picture

                        End Select
                    End With
                Case clsUOPeriodontal.EnumView.opLineChart
                    Dim legend As New DataDynamics.ActiveReports.Chart.Legend
                    legend.Alignment = CType(5, DataDynamics.ActiveReports.Chart.Alignment)
                    rpt.Chart1.Legends.Add(legend)

                    Dim legend2 As New DataDynamics.ActiveReports.Chart.Legend
                    legend2.Alignment = CType(5, DataDynamics.ActiveReports.Chart.Alignment)
                    rpt.Chart2.Legends.Add(legend2)

                    With PerioCol
                        Dim GraphPicIndex As Short
                        ' Each pass fills LinechartData2 with the deepest value per tooth for one
                        ' jaw and turns it into a series before the next pick overwrites the
                        ' array. SetupChartInRpt reads the values into data points straight away,
                        ' so reusing the array is fine. The array is resized to 0–16 again at the
                        ' start of every pass.
                        For GraphPicIndex = 1 To x
                            ReDim LinechartData2(16)
                            Dim str As String = CStr(.Item(GraphPicIndex).PeriodontalExID)
                            '--- finn dypeste verdi til tann og sette inn i LinechartData2 ---
                            .PickOutDeepestValue2(str, LinechartData2, 18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28)

                            '--- initialize datapointer ---'
                            SetupChartInRpt(rpt.Chart1, .Item(GraphPicIndex).PDate, legend, LinechartLabels1, LinechartData2)

                            .PickOutDeepestValue2(str, LinechartData2, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38)

                            SetupChartInRpt(rpt.Chart2, .Item(GraphPicIndex).PDate, legend2, LinechartLabels2, LinechartData2)

                            LinechartData(GraphPicIndex) = VB6.Format(.Item(GraphPicIndex).PDate, strDateFormat)
                            LinechartData2 = Nothing
                        Next
                    End With

                    ' Both charts use a fixed Y axis from 0 to 12 in steps of 2 with smart labels
                    ' off, so the jaws can be compared on one scale. Values above 12 fall beyond
                    ' the axis; 12 is also where the red shading reaches 240.
                    rpt.Chart1.ChartAreas(0).Axes("AxisY").SmartLabels = False
                    rpt.Chart1.ChartAreas(0).Axes("AxisY").Min = 0.0#
                    rpt.Chart1.ChartAreas(0).Axes("AxisY").Max = 12
                    rpt.Chart1.ChartAreas(0).Axes("AxisY").MajorTick.Step = 2
                    rpt.Chart1.ChartAreas(0).Axes("AxisY").LabelsVisible = True
                    rpt.Chart1.ChartAreas(0).Axes("AxisY").Line = New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Black)
                    rpt.Chart1.ChartAreas(0).Axes("AxisY").Title = ""
                    rpt.Chart1.ChartAreas(0).Axes("AxisX").Title = ""

                    rpt.Chart2.ChartAreas(0).Axes("AxisY").SmartLabels = False
                    rpt.Chart2.ChartAreas(0).Axes("AxisY").Min = 0.0#
                    rpt.Chart2.ChartAreas(0).Axes("AxisY").Max = 12
                    rpt.Chart2.ChartAreas(0).Axes("AxisY").MajorTick.Step = 2
                    rpt.Chart2.ChartAreas(0).Axes("AxisY").LabelsVisible = True
                    rpt.Chart2.ChartAreas(0).Axes("AxisY").Line = New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Black)
                    rpt.Chart2.ChartAreas(0).Axes("AxisY").Title = ""
                    rpt.Chart2.ChartAreas(0).Axes("AxisX").Title = ""

                    With rpt
                        .Chart1.Visible = True
                        .Chart2.Visible = True
                        .bNotes = False
                        .bDates = False
                    End With
            End Select

            ' The cursor is reset before PrintReport is called.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            OPUS.UI.General.PrintUI.PrintReport(rpt, CType(7000, OPUS.UI.General.PrintType))

            'Clear VT picture
            If modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opVisualTeeth Then
                ' Visual teeth is the only view whose picture is cleared after printing.
                VisualTeeth1.ClearPicture()
            End If

            'workaround, updates the count in the menu
            modPeriodontal.objUOPeriodontal.ActionHandle(2, intTabindex)
            ' Only the grid widths were saved, so only the widths are restored.
            If modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opNrChart Then
                TDBNumbersChart.Width = CInt(VB6.TwipsToPixelsX(GraphPicWidth))
                TDBNumbersChart2.Width = CInt(VB6.TwipsToPixelsX(GraphPicWidth2))
            End If
            SetFormOnTopStatus(True)
            rpt = Nothing
            ' Bar chart and tooth history go back to their saved size and to the colours stored in
            ' the settings, and then ShowData is called. The number chart and line chart are not
            ' redrawn.
            If modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Or modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opToothHistory Then
                With ParodGraph1
                    'Reset graph width/height/halfsize
                    If modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Then .HalfSize = bHalfsize
                    .Width = CInt(VB6.TwipsToPixelsX(GraphPicWidth))
                    .Height = CInt(VB6.TwipsToPixelsY(GraphPicHeight))
                    .BarChartBackColour = CStr(PerioCol.MyParodSettings(ParodSettings.eBarChartBackColour).Value)
                    .ToothHistoryBackColour = CStr(PerioCol.MyParodSettings(ParodSettings.eToothHistoryBackColour).Value)

                End With

                'Recreate graph
                ShowData(False, True, True, False)
            ElseIf modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opVisualTeeth Then
                'Recreate graph
                ShowData(False, True, True, False)
            End If

        Catch ex As Exception
            ' The message goes to the console and is shown to the user, and the form state is put back.
            Console.WriteLine(ex.Message)
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
            SetFormOnTopStatus(True)
            ' GraphPicWidth > 0 shows the sizes were saved before the failure. Without that check,
            ' a failure that happens earlier would shrink the controls to zero, because 0 twips
            ' converts to 0 pixels. The Catch block does not call ShowData or ClearPicture.
            If (modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Or modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opToothHistory) AndAlso GraphPicWidth > 0 Then
                With ParodGraph1
                    If modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Then .HalfSize = bHalfsize
                    .Width = CInt(VB6.TwipsToPixelsX(GraphPicWidth))
                    .Height = CInt(VB6.TwipsToPixelsY(GraphPicHeight))
                    .BarChartBackColour = CStr(PerioCol.MyParodSettings(ParodSettings.eBarChartBackColour).Value)
                    .ToothHistoryBackColour = CStr(PerioCol.MyParodSettings(ParodSettings.eToothHistoryBackColour).Value)
                End With
            ElseIf modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opNrChart AndAlso GraphPicWidth > 0 Then
                TDBNumbersChart.Width = CInt(VB6.TwipsToPixelsX(GraphPicWidth))
                TDBNumbersChart2.Width = CInt(VB6.TwipsToPixelsX(GraphPicWidth2))
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Always creates a fresh PerioCol and applies the settings before choosing the view, so
    ''' PrintPerio finds it already set up. Any error jumps to ShowMessage tagged "Form_Load".
    ''' </summary>
    Private Sub frmPeriodontal_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error GoTo ErrorHandler

        bLoaded = True

        objPreDef = New clsUOPreDefText()
        PerioCol = New BPerios()

        With PerioCol
            .IniConnection2(OPUS.Original.modPeriodontal.objUOPeriodontal.Con)
            If CBool(.MyParodSettings(ParodSettings.eShowDifference).Value) = True Then
                tsShowDifference.Checked = True
            End If
            If CBool(.MyParodSettings(ParodSettings.eShowRed).Value) = True Then
                tsShowRed.Checked = True
            End If
            If CBool(.MyParodSettings(ParodSettings.eViewShowOneJaw).Value) = True Then
                mnuViewShowOneJaw.Checked = True
            End If
        End With

        mnuToolsAutomaticHalf.Checked = CBool(PerioCol.MyParodSettings(ParodSettings.eAutomaticHalf).Value)
        mnuToolsShowButtonPress.Checked = CBool(PerioCol.MyParodSettings(ParodSettings.eShowButtonPress).Value)

        tsScaleStart.SelectedIndex = CInt(PerioCol.MyParodSettings(ParodSettings.eAlwaysStartScalingAt).Value)

        ' Only opEpicriseVisualTeeth starts in the visual teeth view; every other print type
        ' starts in the bar chart.
        Select Case modPeriodontal.objUOPeriodontal.ParodPrintType
            Case clsUOPeriodontal.EnumParodPrintType.opEpicriseVisualTeeth
                modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opVisualTeeth
                tsVisualteeth.Checked = True

            Case Else
                modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart
                tsBarchart.Checked = True

        End Select
        If modPeriodontal.objUOPeriodontal.ShowDeleted = True Then
            tsDeleted.Checked = True
        End If
        Translate() 'On Load

        ' strCompareData and strData each get indexes 0 to 256, which is 257 slots.
        ReDim strCompareData(256)
        ReDim strData(256)

        ' PrepareTabs returning 2 or 0 shows a message and closes the form. DontShowUnloadMessage
        ' is set first in both cases. Any other return value carries on loading.
        Select Case PrepareTabs()
            Case 2 'No perio exists yet
                modPeriodontal.objUOPeriodontal.DontShowUnloadMessage = True
                MsgBox(UpgradeSupport.LoadResString("parod_252"), MsgBoxStyle.OkOnly)
                Me.Close()
                Exit Sub
            Case 0 'User cancel
                modPeriodontal.objUOPeriodontal.DontShowUnloadMessage = True
                MsgBox(UpgradeSupport.LoadResString("parod_253"), MsgBoxStyle.OkOnly)
                Me.Close()
                Exit Sub
        End Select

        ' For a referral to a periodontal specialist, ShowData runs with all four flags set before
        ' FormActivate.
        If modPeriodontal.objUOPeriodontal.EpikrisPerioSpecialist > 0 Then
            ShowData(True, True, True, True)
        End If
        FormActivate()
        Exit Sub

ErrorHandler:
        ShowMessage(Err, "Form_Load")
    End Sub
End Class
