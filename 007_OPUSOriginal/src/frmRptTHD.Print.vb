' Prints the report grids of the statistics form as local print previews and handles the form's
' tab, grid and input events. Each print routine builds an rptTDH or rptTrueDBGrid report, binds a
' grid to it, fills a bold header label as wide as the printable page and passes the report to
' PrintUI.PrintReport. Several routines change the on-screen grid before the preview and undo the
' change afterwards, also on the error path. VelgPB_Click drives data fetching: it locks the
' buttons, checks the dates and the age input, sends the work to the fetch routine for the
' selected tab, and then unlocks the buttons. Errors are reported through VisErr and cleared, not
' rethrown.
#Region "Imports"

Imports System.Data.SqlClient
Imports OPUS.UI.General
Imports C1.Win.C1TrueDBGrid
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.Kassa.VatCalculator

#End Region

Partial Friend Class frmRptTHD
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Previews C1TDBGrid in landscape with alternating, centred rows and a table caption.
    ''' ResizeC1TDBGrid(True) runs before the preview and ResizeC1TDBGrid(False) runs after it. The
    ''' resized flag tells the error handler whether the resize has to be undone.
    ''' </summary>
    Private Sub PrintC1TDBGRID()

        On Error GoTo err_Renamed

        Dim Tmp As String
        Dim rpt As New rptTDH
        Dim resized As Boolean

        rpt.bOrientationLandscape = True
        rpt.bDontShowGrid = False
        rpt.bAlternate = True
        rpt.bAlignCenter = True
        rpt.bShowTableCaption = True

        ResizeC1TDBGrid(True)
        ' The flag is set only after the resize call returns, so an error inside
        ' ResizeC1TDBGrid(True) does not trigger an undo of a resize that never finished.
        resized = True

        ' With GlbSuperBin the header is pubWID, the name from FinnBehNavn, a tab and the clinic
        ' name. Otherwise it is a tab followed by resource 4667 and objWkr.CompName.
        If GlbSuperBin = True Then
            Tmp = pubWID & " " & FinnBehNavn(pubWID) & vbTab & FinnKlinikkNavn(pubCID)
        Else
            Tmp = vbTab & LoadResString(4667) & ": " & objWkr.CompName
        End If

        If rpt.bShowTableCaption = True Then
            rpt.lblPageHeader.Font = C1TDBGrid1.Font
            rpt.lblPageHeader.Text = C1TDBGrid.Splits(0).Caption
        End If

        rpt.Grid = C1TDBGrid
        rpt.ReportHeader.Height = 2
        rpt.lblHeader.Font = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Bold)
        rpt.lblHeader.Left = 0
        rpt.lblHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        ' The header label starts at zero and spans rpt.PrintWidth, so the left-aligned text can
        ' use the whole printable line.
        rpt.lblHeader.Width = rpt.PrintWidth
        rpt.lblHeader.Text = Tmp
        ' PrintReport is called synchronously, so the grid is restored only after this call
        ' returns.
        PrintUI.PrintReport(rpt, OPUS.UI.General.PrintType.PreviewLocal)

        ' Puts the grid back to its on-screen size once the preview call has finished.
        ResizeC1TDBGrid(False)

        Exit Sub

err_Renamed:
        VisErr("frmRptTHD, PrintC1TDBGRID")
        If resized Then ResizeC1TDBGrid(False)
        Err.Clear()

    End Sub

    ''' <summary>
    ''' Previews C1TDBGrid1 in landscape. The grid's own caption is moved into the report header,
    ''' and alternating row colours are turned off while the report is built.
    ''' </summary>
    Private Sub PrintC1TDBGRID1()

        On Error GoTo err_Renamed

        Dim rpt As New rptTrueDBGrid
        Dim Caption As String

        rpt.bOrientationLandscape = True

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The caption is saved before it is cleared. The error handler uses Caption IsNot Nothing
        ' to tell whether this point was reached and the grid needs restoring.
        Caption = C1TDBGrid1.Caption
        C1TDBGrid1.Caption = ""
        C1TDBGrid1.AlternatingRows = False

        rpt.PageSettings.Margins.Left = 0.6
        rpt.PageSettings.Margins.Top = 0.6
        rpt.PageSettings.Margins.Right = 0.2
        rpt.PageSettings.Margins.Bottom = 0.2

        rpt.Grid = C1TDBGrid1
        rpt.ReportHeader.Height = 2
        rpt.lblHeader.Font = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Bold)
        rpt.lblHeader.Left = 0
        rpt.lblHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        rpt.lblHeader.Width = rpt.PrintWidth
        rpt.lblHeader.Text = Caption
        PrintUI.PrintReport(rpt, OPUS.UI.General.PrintType.PreviewLocal)

        C1TDBGrid1.Caption = Caption
        ' AlternatingRows is set back to True no matter what it was before the print.
        C1TDBGrid1.AlternatingRows = True

        Exit Sub

err_Renamed:
        VisErr("frmRptTHD, imgPrint_Click")
        ' An error before the caption was saved leaves Caption as Nothing, so the grid was not
        ' changed and nothing is restored.
        If Caption IsNot Nothing Then
            C1TDBGrid1.Caption = Caption
            C1TDBGrid1.AlternatingRows = True
        End If
        Err.Clear()

    End Sub

    ''' <summary>
    ''' Does the same as PrintC1TDBGRID1, but for C1TDBGridLibretto: its caption goes to the report
    ''' header and alternating rows are off during the print.
    ''' </summary>
    Private Sub PrintC1TDBGRIDLibretto()

        On Error GoTo err_Renamed

        Dim rpt As New rptTrueDBGrid
        Dim Caption As String

        rpt.bOrientationLandscape = True

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Caption = C1TDBGridLibretto.Caption
        C1TDBGridLibretto.Caption = ""
        C1TDBGridLibretto.AlternatingRows = False

        rpt.PageSettings.Margins.Left = 0.6
        rpt.PageSettings.Margins.Top = 0.6
        rpt.PageSettings.Margins.Right = 0.2
        rpt.PageSettings.Margins.Bottom = 0.2

        rpt.Grid = C1TDBGridLibretto
        rpt.ReportHeader.Height = 2
        rpt.lblHeader.Font = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Bold)
        rpt.lblHeader.Left = 0
        rpt.lblHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        rpt.lblHeader.Width = rpt.PrintWidth
        rpt.lblHeader.Text = Caption
        PrintUI.PrintReport(rpt, OPUS.UI.General.PrintType.PreviewLocal)

        C1TDBGridLibretto.Caption = Caption
        C1TDBGridLibretto.AlternatingRows = True

        Exit Sub

err_Renamed:
        VisErr("frmRptTHD, imgPrint_Click")
        If Caption IsNot Nothing Then
            C1TDBGridLibretto.Caption = Caption
            C1TDBGridLibretto.AlternatingRows = True
        End If
        Err.Clear()

    End Sub

    ''' <summary>
    ''' Previews one of the two grids in portrait, chosen by isUS. Listed display columns of the
    ''' first split are widened by colWidthDelta before printing and narrowed by the same amount
    ''' afterwards. The US grid uses columns 2, 3 and 8; the other grid adds 14 and 36.
    ''' </summary>
    Private Sub PrintBarn2011(ByVal isUS As Boolean)
        On Error GoTo err_Renamed

        Dim rpt As New rptTrueDBGrid
        Dim colWidthDelta As Integer
        Dim caption As String
        Dim i As C1DisplayColumn
        Dim widened As Boolean

        ' The widen and narrow blocks must list the same columns with the same delta. For example,
        ' a column 80 wide prints at 90 and returns to 80.
        colWidthDelta = 10
        rpt.bOrientationLandscape = False

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        rpt.PageSettings.Margins.Left = 0.6
        rpt.PageSettings.Margins.Top = 0.6
        rpt.PageSettings.Margins.Right = 0.2
        rpt.PageSettings.Margins.Bottom = 0.2

        If isUS Then
            i = C1TDBGridChild2011US.Splits(0).DisplayColumns(2)
            i.Width = i.Width + colWidthDelta
            i = C1TDBGridChild2011US.Splits(0).DisplayColumns(3)
            i.Width = i.Width + colWidthDelta
            i = C1TDBGridChild2011US.Splits(0).DisplayColumns(8)
            i.Width = i.Width + colWidthDelta

            rpt.Grid = C1TDBGridChild2011US
            caption = C1TDBGridChild2011US.Caption
        Else
            i = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(2)
            i.Width = i.Width + colWidthDelta
            i = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(3)
            i.Width = i.Width + colWidthDelta
            i = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(8)
            i.Width = i.Width + colWidthDelta
            i = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(14)
            i.Width = i.Width + colWidthDelta
            i = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(36)
            i.Width = i.Width + colWidthDelta

            rpt.Grid = C1TDBGridChild2011EPI
            caption = C1TDBGridChild2011EPI.Caption
        End If
        ' Marks that every column was widened, so the error handler knows it has to restore the
        ' widths.
        widened = True

        rpt.ReportHeader.Height = 2
        rpt.lblHeader.Font = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Bold)
        rpt.lblHeader.Left = 0
        rpt.lblHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        rpt.lblHeader.Width = rpt.PrintWidth
        rpt.lblHeader.Text = caption
        PrintUI.PrintReport(rpt, OPUS.UI.General.PrintType.PreviewLocal)

narrow_Renamed:
        ' The flag is cleared before narrowing. If the narrowing itself fails, the handler then
        ' clears the error instead of resuming here again in a loop.
        widened = False
        If isUS Then
            i = C1TDBGridChild2011US.Splits(0).DisplayColumns(2)
            i.Width = i.Width - colWidthDelta
            i = C1TDBGridChild2011US.Splits(0).DisplayColumns(3)
            i.Width = i.Width - colWidthDelta
            i = C1TDBGridChild2011US.Splits(0).DisplayColumns(8)
            i.Width = i.Width - colWidthDelta
        Else
            i = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(2)
            i.Width = i.Width - colWidthDelta
            i = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(3)
            i.Width = i.Width - colWidthDelta
            i = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(8)
            i.Width = i.Width - colWidthDelta
            i = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(14)
            i.Width = i.Width - colWidthDelta
            i = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(36)
            i.Width = i.Width - colWidthDelta
        End If

        Exit Sub

err_Renamed:
        VisErr("frmRptTHD, PrintBarn2011")
        If widened Then
            ' After an error once the columns are widened, control jumps back into the narrowing
            ' block, which ends with Exit Sub. Err.Clear below is then not reached.
            Resume narrow_Renamed
        End If
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Previews gridLagByClinic in landscape with a header of two lines that describe the active
    ''' filters. The first line holds the names and schools. The second holds the age group, the
    ''' limit, the gender, the period and today's date.
    ''' </summary>
    Private Sub PrintLagByClinicGrid()
        On Error GoTo err_Renamed

        Dim rpt As New rptTrueDBGrid
        Dim sTmp As String
        Dim filteredNames As String

        rpt.bOrientationLandscape = True
        rpt.bAlignCenter = True
        rpt.ReportHeader.Height = 0
        ' The report is told that the bound grid may have more than one split.
        rpt.HasMultipleSplits = True

        '  Generate Header
        sTmp = LoadResString(4667)

        filteredNames = CreateFilteredNamesString()
        ' The ": names" part is added only when CreateFilteredNamesString returns text.
        If Not String.IsNullOrEmpty(filteredNames) Then
            sTmp = sTmp & ": " & filteredNames
        End If

        If lstSchool.Items.Count > 0 Then
            sTmp = sTmp & " - " & LoadResString(4534) & " " & CreateSchoolNamesString()
        End If
        ' The line break splits the header into a names line and a criteria line.
        sTmp = sTmp & vbNewLine

        ' Select Case True appends the text of the first checked age option only. If none is
        ' checked, nothing is added and the line starts with the limit part.
        Select Case True
            Case Kull3Opt.Checked
                sTmp = sTmp & Kull3Opt.Text
            Case Kull5Opt.Checked
                sTmp = sTmp & Kull5Opt.Text
            Case Kull12Opt.Checked
                sTmp = sTmp & Kull12Opt.Text
            Case Kull18Opt.Checked
                sTmp = sTmp & Kull18Opt.Text
            Case Kull21Opt.Checked
                sTmp = sTmp & Kull21Opt.Text
            Case AnnenAlderOpt.Checked
                sTmp = sTmp & AlderT.Text & "-" & LoadResString(4668)
            Case KlasseOpt.Checked
                sTmp = sTmp & KlasseOpt.Text & " " & KlasseT.Text
            Case GruppeOpt.Checked
                sTmp = sTmp & GruppeOpt.Text & " " & GruppeCbo.Text
        End Select

        ' Val gives 0 for empty or non-numeric text, and then GLBGrenseMT is shown instead. For
        ' example, "12" prints as the label, then "12-" and resource 4668.
        If Val(txtGrenseMT.Text) > 0 Then
            sTmp = sTmp & ", " & lblGrenseMT.Text & " " & txtGrenseMT.Text & "-" & LoadResString(4668)
        Else
            sTmp = sTmp & ", " & lblGrenseMT.Text & " " & GLBGrenseMT & "-" & LoadResString(4668)
        End If

        ' Index 0 adds no gender text. Indexes 1 and 2 add resource 4647 followed by resource 4642
        ' or 4643.
        Select Case cboKjonn.SelectedIndex
            Case 1
                sTmp = sTmp & ", " & LoadResString(4647) & ": " & LoadResString(4642)
            Case 2
                sTmp = sTmp & ", " & LoadResString(4647) & ": " & LoadResString(4643)
        End Select


        ' With optFromTom the two date pickers give the period; otherwise cboYear does. Today's
        ' date in short format is appended in both cases.
        If optFromTom.Checked Then
            sTmp = sTmp & ", " & LoadResString(4669) & ": " & _cboDato_0.Value & " - " & _cboDato_1.Value & ", " & LoadResString(4670) & ": " & VB6.Format(Today, "Short Date")
        Else
            sTmp = sTmp & ", " & LoadResString(4522) & ": " & cboYear.Text & ", " & LoadResString(4670) & ": " & VB6.Format(Today, "Short Date")
        End If

        rpt.PageSettings.Margins.Bottom = 0.25
        rpt.PageSettings.Margins.Left = 0.25
        rpt.PageSettings.Margins.Right = 0.18
        rpt.PageSettings.Margins.Top = 0.32
        ' The page is set explicitly to landscape on letter-size paper, with a fixed print width
        ' that the header width below takes over.
        rpt.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        rpt.PageSettings.PaperHeight = 11.0F
        rpt.PageSettings.PaperWidth = 8.5F
        rpt.PrintWidth = 10.768F

        rpt.Grid = gridLagByClinic
        ' This value of 2 replaces the zero set earlier, so the header area is shown.
        rpt.ReportHeader.Height = 2
        rpt.lblHeader.Font = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Bold)
        rpt.lblHeader.Left = 0
        rpt.lblHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        rpt.lblHeader.Width = rpt.PrintWidth
        rpt.lblHeader.Text = sTmp
        PrintUI.PrintReport(rpt, OPUS.UI.General.PrintType.PreviewLocal)

        Exit Sub

err_Renamed:
        VisErr("frmRptTHD, PrintLagByClinicGrid")
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Previews gridFissureSealing with the same header text as PrintC1TDBGRID and the tab's text
    ''' as the page header. The grid is not changed, so the error handler only reports the error.
    ''' </summary>
    Private Sub PrintFissureSealingGrid()

        On Error GoTo err_Renamed

        Dim Tmp As String

        If GlbSuperBin Then
            Tmp = pubWID & " " & FinnBehNavn(pubWID) & vbTab & FinnKlinikkNavn(pubCID)
        Else
            Tmp = vbTab & LoadResString(4667) & ": " & objWkr.CompName
        End If

        Dim rpt As New rptTDH

        rpt.bOrientationLandscape = True
        rpt.bDontShowGrid = False
        rpt.bAlternate = True
        rpt.bAlignCenter = True
        rpt.bShowTableCaption = True

        rpt.lblPageHeader.Font = gridFissureSealing.Font
        rpt.lblPageHeader.Text = tabFissureSealing.Text

        rpt.Grid = gridFissureSealing
        rpt.ReportHeader.Height = 2
        rpt.lblHeader.Font = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Bold)
        rpt.lblHeader.Left = 0
        rpt.lblHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        rpt.lblHeader.Width = rpt.PrintWidth
        rpt.lblHeader.Text = Tmp
        PrintUI.PrintReport(rpt, OPUS.UI.General.PrintType.PreviewLocal)

        Exit Sub

err_Renamed:
        VisErr("frmRptTHD, PrintFissureSealingGrid")
        Err.Clear()

    End Sub

    ''' <summary>
    ''' Returns True when fetching must not go ahead because of the custom age input. The input is
    ''' checked only when AnnenAlderOpt is selected.
    ''' </summary>
    Private Function Stopp() As Boolean

        On Error GoTo err_Renamed

        Stopp = False

        If AnnenAlderOpt.Checked = False Then Exit Function

        ' Empty text shows warning 4673 and zero shows warning 4672. Non-numeric text, or a number
        ' outside the Short range, makes CShort raise an error. The handler then reports it and
        ' also returns True.
        If AlderT.Text <> "" Then
            If CShort(AlderT.Text) = 0 Then
                UserMessage.ShowWarning(Me, LoadResString(4672))
                Stopp = True
            End If
        Else
            UserMessage.ShowWarning(Me, LoadResString(4673))
            Stopp = True
        End If

        Exit Function

err_Renamed:
        VisErr("frmRptTHD, Stopp")
        Err.Clear()
        Stopp = True

    End Function

    ''' <summary>
    ''' Runs ClickTab and then calls the form's resize handler directly, so the controls of the
    ''' newly selected tab are laid out at the current form size.
    ''' </summary>
    Private Sub SSTab_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab.SelectedIndexChanged
        Static OldIndex As Short = SSTab.SelectedIndex

        ClickTab()
        'Resize Me, so that the activated tab is resized and visible
        frmRptTHD_Resize(Me, New System.EventArgs())
        OldIndex = SSTab.SelectedIndex
    End Sub

    ''' <summary>
    ''' Gives a yellow background to any row whose first column reads exactly "Y".
    ''' </summary>
    Private Sub C1TDBGrid0_FetchRowStyle(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.FetchRowStyleEventArgs) Handles C1TDBGrid0.FetchRowStyle
        Dim TempS As String
        TempS = C1TDBGrid0.Columns(0).CellText(e.Row)
        If TempS = "Y" Then
            e.CellStyle.BackColor = System.Drawing.Color.Yellow
        End If
    End Sub

    ''' <summary>
    ''' Fills rows 0 and 1 of column 14 with a dark-grey diagonal hatch. Setting Handled stops the
    ''' grid from drawing those cells itself, so their text is not shown.
    ''' </summary>
    Private Sub C1TDBGrid_OwnerDrawCell(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.OwnerDrawCellEventArgs) Handles C1TDBGrid.OwnerDrawCell
        If e.Col = 14 And (e.Row = 0 Or e.Row = 1) Then
            Using hatch As New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.WideUpwardDiagonal, System.Drawing.Color.DarkGray, System.Drawing.Color.White)
                e.Graphics.FillRectangle(hatch, e.CellRect)
            End Using
            e.Handled = True
        End If
    End Sub

    Private Sub C1TDBGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1TDBGrid1.DoubleClick
        Dim DBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Dim i As Integer

        DBGrid = CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid)
        ' Reads column 1 of the current row as a number. Val turns empty or non-numeric text into
        ' 0, and such a row is ignored instead of being passed to PasVelg.
        i = CInt(Val(DBGrid.Columns(1).CellText(DBGrid.Row)))
        If i = 0 Then Exit Sub

        PasVelg(i, False)
    End Sub

    Private Sub txtGrenseMT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGrenseMT.TextChanged
        ' Clears the field as soon as its text is not numeric. Typing "1a" empties it, and so does
        ' a lone "-".
        If Not IsNumeric(txtGrenseMT.Text) Then
            txtGrenseMT.Text = ""
        End If
    End Sub

    Private Sub txtGrenseMT_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGrenseMT.Leave
        If Not IsNumeric(txtGrenseMT.Text) Then
            ' When the field is left empty, it gets GLBGrenseMT - 1. VelgPB_Click later adds 1, so
            ' HentData receives GLBGrenseMT.
            txtGrenseMT.Text = (GLBGrenseMT - 1)
        End If
    End Sub

    Private Sub txtGrenseMT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGrenseMT.Enter
        Call selText(txtGrenseMT)
    End Sub

    ''' <summary>
    ''' Compares whole days only. Integer division of Ticks by TicksPerDay drops the time of day, so
    ''' a late time and an early time on the same day give equal counts and return True.
    ''' </summary>
    Private Function dateIsLessOrEqual(ByVal d1 As DateTime, ByVal d2 As DateTime) As Boolean
        Dim s1 As Long = d1.Ticks \ TimeSpan.TicksPerDay
        Dim s2 As Long = d2.Ticks \ TimeSpan.TicksPerDay

        If s1 <= s2 Then
            Return True
        Else
            Return False
        End If
    End Function


    Private Sub VisFormelChk_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VisFormelChk.CheckStateChanged

        On Error GoTo err_Renamed

        ' Shows columns 3 and 6 of C1TDBGrid0 only while the box is checked.
        If VisFormelChk.CheckState = CheckState.Checked Then

            C1TDBGrid0.Splits(0).DisplayColumns(3).Visible = True
            C1TDBGrid0.Splits(0).DisplayColumns(6).Visible = True
        Else
            C1TDBGrid0.Splits(0).DisplayColumns(3).Visible = False
            C1TDBGrid0.Splits(0).DisplayColumns(6).Visible = False
        End If


        Exit Sub

err_Renamed:
        VisErr("frmRptTHD, VisFormelChk_Click")
        Err.Clear()

    End Sub

    Private Sub VisDMFSChk_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisDMFSChk.CheckStateChanged

        On Error GoTo err_Renamed

        ' Shows columns 33 to 36 of C1TDBGrid1 only while the box is checked.
        If VisDMFSChk.CheckState = CheckState.Checked Then
            C1TDBGrid1.Splits(0).DisplayColumns(33).Visible = True
            C1TDBGrid1.Splits(0).DisplayColumns(34).Visible = True
            C1TDBGrid1.Splits(0).DisplayColumns(35).Visible = True
            C1TDBGrid1.Splits(0).DisplayColumns(36).Visible = True
        Else
            C1TDBGrid1.Splits(0).DisplayColumns(33).Visible = False
            C1TDBGrid1.Splits(0).DisplayColumns(34).Visible = False
            C1TDBGrid1.Splits(0).DisplayColumns(35).Visible = False
            C1TDBGrid1.Splits(0).DisplayColumns(36).Visible = False
        End If

        Exit Sub

err_Renamed:
        VisErr("frmRptTHD, VisFormelChk_Click")
        Err.Clear()

    End Sub

    ''' <summary>
    ''' Locks the fetch, file, blank, print and save buttons during a fetch and changes the close
    ''' button to resource 2. All of them are restored at the end of this method.
    ''' </summary>
    Private Sub VelgPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VelgPB.Click
        PBar.Value = 0
        PBar.Visible = True
        VelgPB.Enabled = False
        FraFilPB.Enabled = False
        BlankPB.Enabled = False
        SkrivPB.Enabled = False
        SavePB.Enabled = False
        LukkPB.Text = LoadResString(2)
        ' Stopped is reset so that a stop from an earlier run does not clear the new results.
        ' HenterData marks that a fetch is running.
        Stopped = False
        HenterData = True

        ' A From–To range whose start is after its end shows warning 3344 and fetches nothing. The
        ' buttons are still unlocked below.
        If optFromTom.Checked And Not dateIsLessOrEqual(_cboDato_0.Value, _cboDato_1.Value) Then
            UserMessage.ShowWarning(LoadResString(3344))
        ElseIf IsNorway() AndAlso SSTab.SelectedIndex = 3 Then
            GetFissureSealingData()
        Else
            Select Case SSTab.SelectedIndex
                Case 0, 2, 3, 4, 5, 6 'TRUEDBGRID
                    blnVelg = True
                    ' Removes all existing rows from C1TDBGrid0 before the grid is set up again.
                    C1TDBGrid0.Delete(0, C1TDBGrid0.RowCount)

                    If VisFormelChk.CheckState = CheckState.Checked Then
                        IniC1TDBGrid0()
                    Else
                        IniC1TDBGrid0()
                    End If

                    ' The clinic grid is refreshed only when the user has extended statistics
                    ' access and that tab is selected.
                    If _hasAccessToExtendedStatistics AndAlso SSTab.SelectedTab Is tabLagByClinic Then
                        UpdateLagByClinicGrid()
                    End If

                    If Not Stopp() Then

                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.AppStarting

                        SettHeading()

                        If IsNumeric(txtGrenseMT.Text) Then
                            ' The limit is passed as the typed value plus one; "17" becomes 18.
                            ' Non-numeric text passes 0.
                            HentData(True, 0, 0, 0, 0, CShort(txtGrenseMT.Text) + 1, 0)
                        Else
                            HentData(True, 0, 0, 0, 0, 0, 0)
                        End If

                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    End If
                Case 1
                    HentTHRapport()
                    ' Lets pending window messages run after the report for tab 1 is fetched.
                    System.Windows.Forms.Application.DoEvents()
            End Select
        End If

        PBar.Visible = False
        ' If the fetch was stopped, the rows already loaded into C1TDBGrid0 are removed, so a
        ' partial result is not left on screen.
        If Stopped = True Then C1TDBGrid0.Splits(0).Rows.Clear()
        VelgPB.Enabled = True
        FraFilPB.Enabled = True
        BlankPB.Enabled = True
        SkrivPB.Enabled = True
        SavePB.Enabled = True
        LukkPB.Text = LoadResString(4)
        HenterData = False
    End Sub

End Class
