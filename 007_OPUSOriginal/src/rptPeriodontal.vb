' An ActiveReports report that prints periodontal data. SetGrids copies two C1TrueDBGrid tables
' into GroupHeader1 as rows of label cells, with the second table placed lower on the page.
' Detail1_Format uses intCount as a step counter across successive detail formats. In date mode it
' prints a tooth-number heading and then six dates in two columns; in note mode it prints up to
' nine titled sections and leaves empty ones without a heading. ReportStart resets intCount and
' the margins, so the public fields must be set before the report runs.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports C1.Win.C1TrueDBGrid

Public Class rptPeriodontal
	
	Public bShowPageNo As Boolean
	Public bAlignCenter As Boolean
	Public bOrientationLandscape As Boolean
	Public bDontShowGrid As Boolean
	Public strRptType As String

	Public Enum EnumSurfaceMeasurement
		op2Point = 2
		op4Point = 4
		op6Point = 6
	End Enum
	Public opEnumTypeOfRegistration As EnumSurfaceMeasurement
	''' <summary>
	''' Step counter shared by rptPeriodontal_ReportStart, which resets it to 1, and Detail1_Format,
	''' which advances it on each format.
	''' </summary>
	Dim intCount As Integer
	Public strXRay, strDiagnose, strTreatPlan, strSurgery, strMedTreat, strPrognose, strComments As String
	Public strExtOral, strIntOral As String
	''' <summary>
	''' In Detail1_Format, bDates is tested first, so bNotes has an effect only when bDates is
	''' False.
	''' </summary>
	Public bNotes, bDates As Boolean
	''' <summary>
	''' Detail1_Format picks these by Choose index, where index 2 gives strPDate1 and index 7 gives
	''' strPDate6.
	''' </summary>
	Public strPDate1, strPDate2, strPDate3, strPDate4, strPDate5, strPDate6 As String
	Public strToothNr As String
    ''' <summary>
    ''' Used to indicate smaller left margin for less data and more space for patient data.
    ''' </summary>
    ''' <remarks>Should be set just after creation of form</remarks>
    Public UseSmallerLeftMargin As Boolean
	
	''' <summary>
	''' Divides by 128, so 25 gives about 0.195 and 140 gives about 1.094. Because the parameter is
	''' an Integer, a fractional argument such as 0.025 + topOffset is rounded to a whole number
	''' before the division.
	''' </summary>
	Private Function ToInch(ByVal inVal As Integer) As Single
		ToInch = inVal / 128
	End Function

    Public Sub SetGrids(ByVal grid As C1TrueDBGrid, ByVal grid2 As C1TrueDBGrid)
        On Error GoTo L0


        ' The header height is set before any labels are added to it. The second grid starts 140
        ' units lower, which is about 1.09 inch below the first.
        Me.GroupHeader1.Height = 2

        Me.Grid(grid)

        Me.Grid(grid2, 140)


        Exit Sub
L0:
        MsgBox(Err.Number & " '" & Err.Description & "' source: rptPeriodontal; SetGrids")
    End Sub

    Private bDone As Boolean
    ''' <summary>
    ''' Adds one header label for each visible display column with a non-zero width, then one label
    ''' for each field of each table row. An empty table fails at Rows(0), and the error handler
    ''' then shows a message box.
    ''' </summary>
    Private Sub Grid(ByVal grid As C1TrueDBGrid, Optional ByVal topOffset As Integer = 0)
        On Error GoTo L0

        Dim tbl As DataTable = CType(grid.DataSource, DataTable)
        Dim shade As Boolean = False

        ' The header and data cells share one width, based on the field count of the first row.
        ' For example, a PrintWidth of 6.5 with 8 fields gives (6.5 - 0.1) / 8 = 0.8.
        Dim columnWidth As Single = (Me.PrintWidth - 0.1) / tbl.Rows(0).ItemArray.Length

        Dim col As Single

        Dim lbl As DataDynamics.ActiveReports.Label
        With grid
            For Each c As C1.Win.C1TrueDBGrid.C1DisplayColumn In .Splits(0).DisplayColumns
                If c.Visible And c.Width <> 0 Then

                    lbl = New DataDynamics.ActiveReports.Label
                    Me.GroupHeader1.Controls.Add(lbl)
                    lbl.Left = col + 0.001
                    lbl.Top = ToInch(0.025 + topOffset)
                    lbl.Width = columnWidth
                    lbl.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
                    lbl.Font = .Font
                    lbl.Text = c.Name
                    lbl.BackColor = System.Drawing.Color.LightGray

                    col = col + columnWidth


                End If

            Next
        End With

        ' Data rows start 25 units below the header row, and each further row moves down another
        ' 25 units.
        Dim row As Single = ToInch(0.025 + topOffset + 25)

        For Each r As DataRow In tbl.Rows

            col = 0
            ' Shading restarts for each row, so the 2nd, 4th and later even-numbered fields turn
            ' gray.
            shade = False
            For Each field As Object In r.ItemArray
                lbl = New DataDynamics.ActiveReports.Label
                Me.GroupHeader1.Controls.Add(lbl)
                lbl.Left = col + 0.001
                lbl.Top = row
                lbl.Width = columnWidth
                lbl.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
                lbl.Text = field.ToString

                If shade Then
                    shade = False
                    lbl.BackColor = System.Drawing.Color.LightGray
                Else
                    shade = True
                End If

                col = col + columnWidth
            Next
            row = row + ToInch(25)
        Next

        Exit Sub
L0:
        MsgBox(Err.Number & " " & Err.Description & " rptPeriodontal: Grid")
    End Sub

    Private Sub ActiveReport_ReportStart()
    End Sub

    ''' <summary>
    ''' Nothing is drawn while bDontShowGrid is set. objAR is late-bound and must expose a Controls
    ''' collection.
    ''' </summary>
    Private Sub setLine(ByVal X1 As Long, ByVal X2 As Long, ByVal Y1 As Long, ByVal Y2 As Long, ByVal objAR As Object)
        On Error GoTo L0

        If bDontShowGrid Then Exit Sub

        Dim objLine As DataDynamics.ActiveReports.Line

        objLine = New DataDynamics.ActiveReports.Line
        objAR.Controls.Add(objLine)

        objLine.X1 = X1
        objLine.Y1 = Y1
        objLine.X2 = X2
        objLine.Y2 = Y2

        Exit Sub
L0:
        MsgBox(Err.Number & " " & Err.Description & " rptPeriodontal: SetLine")
    End Sub

    ''' <summary>
    ''' Clears the text fields and releases both images, so state from one run does not carry into
    ''' another.
    ''' </summary>
    Private Sub ActiveReport_Terminate()
        strRptType = ""
        strXRay = ""
        strDiagnose = ""
        strTreatPlan = ""
        strSurgery = ""
        strMedTreat = ""
        strPrognose = ""
        strComments = ""
        strExtOral = ""
        strIntOral = ""
        strToothNr = ""
        imgData.Image = Nothing
        imgLogo.Image = Nothing
    End Sub

	Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format

		On Error GoTo L0

		' A hidden imgData suppresses all of the detail content below.
		If Not imgData.Visible Then
			Exit Sub
		End If

		lblPreDefHeader.Visible = True
		lblDateDataListLeft.Visible = True
		lblNrLeft.Visible = True
		lblPreDefText.Visible = True
		lblDateDataListRight.Visible = True
		lblPreDefText.Visible = True

		If bDates Then

			Me.Detail1.Height = lblNrLeft.Height

			' The first pass prints the tooth-number heading. Later passes print dates in pairs
			' instead.
			If intCount = 1 Then
				lblPreDefHeader.Width = 2000

                lblPreDefHeader.Text = UpgradeSupport.LoadResString("parod_236") & ": " & strToothNr
				intCount = intCount + 1
			Else
				lblPreDefHeader.Visible = False

				lblDateDataListLeft.Left = lblNrLeft.Width

				' Traced: at intCount 2 the left cell is "1." with strPDate1, then intCount
				' becomes 5 and the right cell is "4." with strPDate4, then intCount drops back to
				' 3. The following passes pair 2 with 5 and 3 with 6. Once intCount reaches 5,
				' nothing more changes.
				If intCount < 5 Then

					lblNrLeft.Text = CStr(intCount - 1) & "."
					lblDateDataListLeft.Text = CStr(Choose(intCount, "", strPDate1, strPDate2, strPDate3, strPDate4, strPDate5, strPDate6))


					intCount = intCount + 3


					lblNrRight.Text = CStr(intCount - 1) & "."
					lblDateDataListRight.Text = CStr(Choose(intCount, "", strPDate1, strPDate2, strPDate3, strPDate4, strPDate5, strPDate6))

					intCount = intCount - 2
				End If
			End If

		ElseIf bNotes Then
			If intCount <= 9 Then

				lblPreDefHeader.Text = ""
				lblPreDefText.Text = ""

				' Each pass fills at most one section, chosen by intCount from 1 to 9. A section
				' whose text is empty keeps the blank heading.
				Select Case intCount
					Case 1
						If strXRay <> "" Then
                            lblPreDefHeader.Text = UpgradeSupport.LoadResString("parod_225")
							lblPreDefText.Text = strXRay
						End If
					Case 2
						If strDiagnose <> "" Then
                            lblPreDefHeader.Text = UpgradeSupport.LoadResString("parod_226")
							lblPreDefText.Text = strDiagnose
						End If
					Case 3
						If strTreatPlan <> "" Then
                            lblPreDefHeader.Text = UpgradeSupport.LoadResString("parod_227")
							lblPreDefText.Text = strTreatPlan
						End If
					Case 4
						If strSurgery <> "" Then
                            lblPreDefHeader.Text = UpgradeSupport.LoadResString("parod_228")
							lblPreDefText.Text = strSurgery
						End If
					Case 5
						If strMedTreat <> "" Then
                            lblPreDefHeader.Text = UpgradeSupport.LoadResString("parod_229")
							lblPreDefText.Text = strMedTreat
						End If
					Case 6
						If strPrognose <> "" Then
                            lblPreDefHeader.Text = UpgradeSupport.LoadResString("parod_230")
							lblPreDefText.Text = strPrognose
						End If
					Case 7
						If strComments <> "" Then
                            lblPreDefHeader.Text = UpgradeSupport.LoadResString("parod_231")
							lblPreDefText.Text = strComments
						End If
					Case 8
						If strExtOral <> "" Then
                            lblPreDefHeader.Text = UpgradeSupport.LoadResString("parod_202")
							lblPreDefText.Text = strExtOral
						End If
					Case 9
						If strIntOral <> "" Then
                            lblPreDefHeader.Text = UpgradeSupport.LoadResString("parod_203")
							lblPreDefText.Text = strIntOral
						End If
				End Select

				intCount = intCount + 1

				' Filled sections before the ninth set LayoutAction to MoveLayout Or NextRecord.
				' Empty sections, and the ninth section (when intCount has reached 10), set it to
				' 0.
				If lblPreDefHeader.Text <> "" Then

					If intCount = 10 Then
						Me.LayoutAction = 0
					Else
						Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
					End If

				Else
					Me.LayoutAction = 0

				End If

			End If
		End If

		Exit Sub
L0:
		MsgBox(Err.Number & " " & Err.Description & " rptPeriodontal: Detail_Format")
	End Sub

	Private Sub PageFooter_Format()
        ' The page label combines a resource caption with the current page number.
        lblPage.Text = UpgradeSupport.LoadResString("parod_351") & ": " & CStr(Me.PageNumber)
	End Sub

    Private Sub rptPeriodontal_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        Try
            ' Restarting at 1 makes Detail1_Format begin again with the tooth heading or the first
            ' note section.
            intCount = 1

            MyBase.PageSettings.Margins.Left = 1
            MyBase.PageSettings.Margins.Top = 0.7
            MyBase.PageSettings.Margins.Right = 0.0
            MyBase.PageSettings.Margins.Bottom = 0.7


            ' PrintWidth is recomputed from a paper width of at least 8.27. For example, paper of
            ' 8.5 gives 8.5 - 0.7 = 7.8, and narrower paper gives 8.27 - 0.7 = 7.57.
            If Me.UseSmallerLeftMargin Then
                MyBase.PageSettings.Margins.Left = 0.7
                Me.PrintWidth = System.Math.Max(8.27F, Me.PageSettings.PaperWidth) - Me.PageSettings.Margins.Left
            End If

        Catch ex As Exception
            MsgBox(Err.Number & " " & Err.Description & " rptPeriodontal_ReportStart")
        End Try
	End Sub
End Class
