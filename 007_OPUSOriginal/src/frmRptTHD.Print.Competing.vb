' Prints the form's report grids through ActiveReports report objects and handles the form's grid,
' tab, button and text-box events. Each print method sets up a report (orientation, margins, bold
' header label), gives it a grid and calls PrintReport. Several of them change the grid first
' (caption, alternating rows, column widths or ResizeC1TDBGrid) and undo the change afterwards, on
' the error path too, but only once the change is known to have happened. VelgPB_Click drives data
' fetching: it locks the buttons, checks the date range and the custom age via Stopp, picks a
' fetch routine by the selected tab, and always unlocks at label SmMLC0. The remaining handlers
' toggle column visibility, colour or hatch cells, and select a patient on double-click.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports C1.Win.C1TrueDBGrid

Partial Friend Class frmRptTHD
    Inherits UI.General.frmBase

#Region "Printing"
    ''' <summary>
    ''' Prints C1TDBGrid with an rptTDH report in landscape, with the school or clinic line as
    ''' report header and the first split's caption as page header. The grid is resized for printing
    ''' and resized back afterwards.
    ''' </summary>
    Private Sub PrintC1TDBGRID()
        On Error GoTo ErrorHandler

        Dim sSkole As String
        Dim oRpt As rptTDH = New rptTDH
        oRpt.bOrientationLandscape = True
        oRpt.bDontShowGrid = False
        oRpt.bAlternate = True
        oRpt.bAlignCenter = True
        oRpt.bShowTableCaption = True

        Dim bResized As Boolean
        ' bResized is set only after ResizeC1TDBGrid(True) returns, so an error inside the resize
        ' itself does not make the handler undo a resize that never completed.
        ResizeC1TDBGrid(True)
        bResized = True

        ' Lager streng for overskriften skriver ut skole/klinikk/tid
        If MainOpus.GlbSuperBin Then
            ' With GlbSuperBin the header is pubWID, its name from FinnBehNavn and, after a tab,
            ' the clinic name; otherwise it is a tab, the resource 4667 label and objWkr.CompName.
            sSkole = pubWID & " " & FinnBehNavn(pubWID) & vbTab & FinnKlinikkNavn(pubCID)
        Else
            sSkole = vbTab & LoadResString(4667) & ": " & objWkr.CompName
        End If

        If oRpt.bShowTableCaption = True Then
            oRpt.lblPageHeader.Font = C1TDBGrid1.Font
            oRpt.lblPageHeader.Text = C1TDBGrid.Splits.Item(0).Caption
        End If

        oRpt.Grid = C1TDBGrid
        oRpt.ReportHeader.Height = 2
        oRpt.lblHeader.Font = New Font("Arial", 10, FontStyle.Bold)
        oRpt.lblHeader.Left = 0
        oRpt.lblHeader.Alignment = TextAlignment.Left
        oRpt.lblHeader.Width = oRpt.PrintWidth
        oRpt.lblHeader.Text = sSkole
        PrintReport(oRpt, PrintType.LandscapeC1Grid)

        ResizeC1TDBGrid(False)

        Exit Sub

ErrorHandler:
        VisErr("frmRptTHD, PrintC1TDBGRID")
        ' Restores the grid size on failure so the form does not stay in its print layout.
        If bResized Then ResizeC1TDBGrid(False)
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Prints C1TDBGrid1. The grid's caption is moved into the report header, and the caption and
    ''' alternating rows are switched off on the grid while it prints, then put back.
    ''' </summary>
    Private Sub PrintC1TDBGRID1()
        On Error GoTo ErrorHandler
        Dim oRpt As rptTrueDBGrid = New rptTrueDBGrid
        Dim sTekst As String
        oRpt.bOrientationLandscape = True
        Cursor.Current = Cursors.WaitCursor
        ' sett caption på tomt og alternativ rows 
        sTekst = C1TDBGrid1.Caption
        ' står i bro mot gridens propertie
        C1TDBGrid1.Caption = ""
        C1TDBGrid1.AlternatingRows = False
        oRpt.PageSettings.Margins.Left = 0.6F
        oRpt.PageSettings.Margins.Top = 0.6F
        oRpt.PageSettings.Margins.Right = 0.2F
        oRpt.PageSettings.Margins.Bottom = 0.2F
        oRpt.Grid = C1TDBGrid1
        oRpt.ReportHeader.Height = 2
        oRpt.lblHeader.Font = New Font("Arial", 10, FontStyle.Bold)
        oRpt.lblHeader.Left = 0
        oRpt.lblHeader.Alignment = TextAlignment.Left
        oRpt.lblHeader.Width = oRpt.PrintWidth
        ' The saved caption becomes the report header, so it still appears once on paper although
        ' the grid itself prints without one.
        oRpt.lblHeader.Text = sTekst
        PrintReport(oRpt, PrintType.LandscapeC1Grid)
        ' legge teksten tilbake i caption  og sett alternate rows
        C1TDBGrid1.Caption = sTekst
        C1TDBGrid1.AlternatingRows = True
        Exit Sub
ErrorHandler:
        VisErr("frmRptTHD, imgPrint_Click")
        ' sTekst is Nothing only when the failure came before the caption was read, in which case
        ' the grid was not yet changed and nothing needs restoring. Alternating rows are turned
        ' back on whatever their earlier value was.
        If sTekst IsNot Nothing Then
            C1TDBGrid1.Caption = sTekst
            C1TDBGrid1.AlternatingRows = True
        End If
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Same print pattern as PrintC1TDBGRID1, applied to C1TDBGridLibretto: caption into the report
    ''' header, caption and alternating rows off during printing, both restored afterwards.
    ''' </summary>
    Private Sub PrintC1TDBGRIDLibretto()
        On Error GoTo ErrorHandler
        Dim oRpt As rptTrueDBGrid = New rptTrueDBGrid
        Dim sTekst As String
        oRpt.bOrientationLandscape = True
        Cursor.Current = Cursors.WaitCursor
        sTekst = C1TDBGridLibretto.Caption
        C1TDBGridLibretto.Caption = ""
        C1TDBGridLibretto.AlternatingRows = False
        oRpt.PageSettings.Margins.Left = 0.6F
        oRpt.PageSettings.Margins.Top = 0.6F
        oRpt.PageSettings.Margins.Right = 0.2F
        oRpt.PageSettings.Margins.Bottom = 0.2F
        oRpt.Grid = C1TDBGridLibretto
        oRpt.ReportHeader.Height = 2
        oRpt.lblHeader.Font = New Font("Arial", 10, FontStyle.Bold)
        oRpt.lblHeader.Left = 0
        oRpt.lblHeader.Alignment = TextAlignment.Left
        oRpt.lblHeader.Width = oRpt.PrintWidth
        oRpt.lblHeader.Text = sTekst
        PrintReport(oRpt, PrintType.LandscapeC1Grid)
        ' legge teksten tilbake i caption  og sett alternate rows
        C1TDBGridLibretto.Caption = sTekst
        C1TDBGridLibretto.AlternatingRows = True
        Exit Sub
ErrorHandler:
        VisErr("frmRptTHD, imgPrint_Click")
        If sTekst IsNot Nothing Then
            C1TDBGridLibretto.Caption = sTekst
            C1TDBGridLibretto.AlternatingRows = True
        End If
        Err.Clear()
    End Sub
    ''' <summary>
    ''' Prints one of the two child grids, chosen by isUS. Selected display columns are widened by
    ''' nBredde for printing and narrowed by the same amount afterwards. For example, a column 80
    ''' wide prints at 90 and returns to 80. The US grid changes columns 2, 3 and 10; the EPI grid
    ''' also changes 16 and 42.
    ''' </summary>
    Private Sub PrintBarn2011(isUS As Boolean)
        On Error GoTo ErrorHandler
        Dim oRpt As rptTrueDBGrid = New rptTrueDBGrid
        Dim sTekst As String
        Dim nBredde As Int32 = 10
        Dim col As C1DisplayColumn
        Dim bWidened As Boolean = False


        oRpt.bOrientationLandscape = False
        Cursor.Current = Cursors.WaitCursor

        oRpt.PageSettings.Margins.Left = 0.6F
        oRpt.PageSettings.Margins.Top = 0.6F
        oRpt.PageSettings.Margins.Right = 0.2F
        oRpt.PageSettings.Margins.Bottom = 0.2F


        If isUS Then
            col = C1TDBGridChild2011US.Splits(0).DisplayColumns(2)
            col.Width = col.Width + nBredde
            col = C1TDBGridChild2011US.Splits(0).DisplayColumns(3)
            col.Width = col.Width + nBredde
            col = C1TDBGridChild2011US.Splits(0).DisplayColumns(10)
            col.Width = col.Width + nBredde

            oRpt.Grid = C1TDBGridChild2011US
            sTekst = C1TDBGridChild2011US.Caption
        Else
            col = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(2)
            col.Width = col.Width + nBredde
            col = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(3)
            col.Width = col.Width + nBredde
            col = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(10)
            col.Width = col.Width + nBredde
            col = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(16)
            col.Width = col.Width + nBredde
            col = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(42)
            col.Width = col.Width + nBredde

            oRpt.Grid = C1TDBGridChild2011EPI
            sTekst = C1TDBGridChild2011EPI.Caption

        End If
        ' Set only after every widening step succeeded, so the handler narrows columns back only
        ' when all of them were widened.
        bWidened = True


        oRpt.ReportHeader.Height = 2
        oRpt.lblHeader.Font = New Font("Arial", 10, FontStyle.Bold)
        oRpt.lblHeader.Left = 0
        oRpt.lblHeader.Alignment = TextAlignment.Left
        oRpt.lblHeader.Width = oRpt.PrintWidth
        oRpt.lblHeader.Text = sTekst
        PrintReport(oRpt, PrintType.LandscapeC1Grid)

' Reached both after a normal print and by Resume from the handler, so the widths are restored on
' either path. The column lists here must match the widening lists above exactly, or the widths
' drift on each print.
ResetBack:
        'Resetting back
        If isUS Then
            col = C1TDBGridChild2011US.Splits(0).DisplayColumns(2)
            col.Width = col.Width - nBredde
            col = C1TDBGridChild2011US.Splits(0).DisplayColumns(3)
            col.Width = col.Width - nBredde
            col = C1TDBGridChild2011US.Splits(0).DisplayColumns(10)
            col.Width = col.Width - nBredde
        Else
            col = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(2)
            col.Width = col.Width - nBredde
            col = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(3)
            col.Width = col.Width - nBredde
            col = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(10)
            col.Width = col.Width - nBredde
            col = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(16)
            col.Width = col.Width - nBredde
            col = C1TDBGridChild2011EPI.Splits(0).DisplayColumns(42)
            col.Width = col.Width - nBredde

        End If
        Exit Sub
ErrorHandler:
        VisErr("frmRptTHD, PrintBarn2011")
        ' bWidened is cleared before Resume, so an error raised during the reset comes back here
        ' with it False and ends, instead of jumping back to ResetBack again.
        If bWidened Then
            bWidened = False
            Resume ResetBack
        End If
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Prints gridLagByClinic (multiple splits) in landscape. The header text has two lines: the
    ''' filter and school names, then the chosen age group, limit, gender, date range or year, and
    ''' today's date.
    ''' </summary>
    Private Sub PrintLagByClinicGrid()
        On Error GoTo ErrorHandler

        Dim rptFrm As New rptTrueDBGrid

        rptFrm.bOrientationLandscape = True
        rptFrm.bAlignCenter = True

        rptFrm.ReportHeader.Height = 0

        rptFrm.HasMultipleSplits = True
        Dim sLongTekst As String
        Dim stringWithFilteredNames As String

        sLongTekst = LoadResString(4667)
        stringWithFilteredNames = CreateFilteredNamesString()
        If Not String.IsNullOrEmpty(stringWithFilteredNames) Then
            sLongTekst += ": " & stringWithFilteredNames
        End If
        ' The school part is added only when lstSchool has entries.
        If lstSchool.Items.Count > 0 Then sLongTekst += " - " & LoadResString(4534) & " " & CreateSchoolNamesString()
        ' CR LF starts the second header line, which holds the selection criteria.
        sLongTekst += Chr(13) + Chr(10)

        ' Select Case True takes the first checked option in this order. For example, with
        ' Kull12Opt checked its text is appended. If none is checked, the line gets no age or
        ' group part.
        Select Case True
            Case Kull3Opt.Checked
                sLongTekst = sLongTekst & Kull3Opt.Text
            Case Kull5Opt.Checked
                sLongTekst = sLongTekst & Kull5Opt.Text
            Case Kull12Opt.Checked
                sLongTekst = sLongTekst & Kull12Opt.Text
            Case Kull18Opt.Checked
                sLongTekst = sLongTekst & Kull18Opt.Text
            Case Kull21Opt.Checked
                sLongTekst = sLongTekst & Kull21Opt.Text
            Case AnnenAlderOpt.Checked
                sLongTekst = sLongTekst & AlderT.Text & "-" & LoadResString(4668)
            Case KlasseOpt.Checked
                sLongTekst = sLongTekst & KlasseOpt.Text & " " & KlasseT.Text
            Case GruppeOpt.Checked
                sLongTekst = sLongTekst & GruppeOpt.Text & " " & GruppeCbo.Text

        End Select


        ' Val of an empty or non-numeric box is 0, so in that case the global GLBGrenseMT is shown
        ' instead of the typed limit.
        If Val(txtGrenseMT.Text) > 0 Then
            sLongTekst = sLongTekst & ", " & lblGrenseMT.Text & " " & txtGrenseMT.Text & "-" & LoadResString(4668)

        Else
            sLongTekst = sLongTekst & ", " & lblGrenseMT.Text & " " & GLBGrenseMT & "-" & LoadResString(4668)
        End If

        ' Only indexes 1 and 2 add a gender clause; index 0 or no selection adds nothing.
        Select Case cboKjonn.SelectedIndex
            Case 1
                sLongTekst = sLongTekst & ", " & LoadResString(4647) & ": " & LoadResString(4642)
            Case 2
                sLongTekst = sLongTekst & ", " & LoadResString(4647) & ": " & LoadResString(4643)
        End Select

        ' Shows either the from–to dates or the chosen year; both variants end with the print date
        ' in short date format.
        If optFromTom.Checked Then
            sLongTekst = sLongTekst & ", " & LoadResString(4669) & ": " & _cboDato_0.Value & " - " & _cboDato_1.Value & ", " & LoadResString(4670) & ": " & VB6.Format(Today, "Short Date")
        Else
            sLongTekst = sLongTekst & ", " & LoadResString(4522) & ": " & cboYear.Text & ", " & LoadResString(4670) & ": " & VB6.Format(Today, "Short Date")
        End If

        rptFrm.PageSettings.Margins.Bottom = 0.25
        rptFrm.PageSettings.Margins.Left = 0.25
        rptFrm.PageSettings.Margins.Right = 0.18
        rptFrm.PageSettings.Margins.Top = 0.32

        rptFrm.PageSettings.Orientation = PageOrientation.Landscape
        rptFrm.PageSettings.PaperHeight = 11
        rptFrm.PageSettings.PaperWidth = 8.5
        rptFrm.PrintWidth = 10.768

        rptFrm.Grid = gridLagByClinic
        rptFrm.ReportHeader.Height = 2
        rptFrm.lblHeader.Font = New Font("Arial", 9, FontStyle.Bold)
        rptFrm.lblHeader.Left = 0
        rptFrm.lblHeader.Alignment = TextAlignment.Left
        rptFrm.lblHeader.Width = rptFrm.PrintWidth
        rptFrm.lblHeader.Text = sLongTekst

        PrintReport(rptFrm, PrintType.LandscapeC1Grid)

        Exit Sub
ErrorHandler:
        VisErr("frmRptTHD, PrintLagByClinicGrid")
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Prints gridFissureSealing with an rptTDH report. It builds the same school or clinic header
    ''' as PrintC1TDBGRID and uses the tab's text as page header. The grid is not resized or
    ''' otherwise changed.
    ''' </summary>
    Private Sub PrintFissureSealingGrid()
        On Error GoTo ErrorHandler
        Dim sSkole As String

        If MainOpus.GlbSuperBin Then
            sSkole = pubWID & " " & FinnBehNavn(pubWID) & vbTab & FinnKlinikkNavn(pubCID)
        Else
            sSkole = vbTab & LoadResString(4667) & ": " & objWkr.CompName
        End If

        Dim oRpt As rptTDH = New rptTDH
        oRpt.bOrientationLandscape = True
        oRpt.bDontShowGrid = False
        oRpt.bAlternate = True
        oRpt.bAlignCenter = True
        oRpt.bShowTableCaption = True

        oRpt.lblPageHeader.Font = gridFissureSealing.Font
        oRpt.lblPageHeader.Text = tabFissureSealing.Text

        oRpt.Grid = gridFissureSealing

        oRpt.ReportHeader.Height = 2
        oRpt.lblHeader.Font = New Font("Arial", 10, FontStyle.Bold)
        oRpt.lblHeader.Left = 0
        oRpt.lblHeader.Alignment = TextAlignment.Left
        oRpt.lblHeader.Width = oRpt.PrintWidth
        oRpt.lblHeader.Text = sSkole
        PrintReport(oRpt, PrintType.LandscapeC1Grid)

        Exit Sub

ErrorHandler:
        VisErr("frmRptTHD, PrintFissureSealingGrid")
        Err.Clear()
    End Sub
#End Region

#Region "Private Methods"

    ''' <summary>
    ''' VelgPB_Click calls this before fetching and skips the fetch when it returns True.
    ''' </summary>
    Private Function Stopp() As Boolean
        On Error GoTo ErrorHandler

        ' Returns True only for a custom age that is empty or zero. Text that CShort cannot
        ' convert goes to the handler, which reports it and returns True.
        Stopp = False

        If AnnenAlderOpt.Checked Then
            If AlderT.Text = "" Then
                ShowWarning(Me, LoadResString(4673))
                Stopp = True
            ElseIf CShort(AlderT.Text) = 0 Then
                ShowWarning(Me, LoadResString(4672))
                Stopp = True
            End If
        End If

        Exit Function

ErrorHandler:
        VisErr("frmRptTHD, Stopp")
        Err.Clear()
        Stopp = True
    End Function

#End Region

    ''' <summary>
    ''' Runs ClickTab for the newly selected tab, then calls the resize handler directly so the
    ''' layout is redone for that tab.
    ''' </summary>
    Private Sub SSTab_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab.SelectedIndexChanged
        ' Byttet funksjonalitet fra å klikke på tab og til change (kan endres med et klikk)

        Static preIndex As Short = CShort(SSTab.SelectedIndex)

        ClickTab()

        frmRptTHD_Resize(Me, New System.EventArgs())

        preIndex = CShort(SSTab.SelectedIndex)

    End Sub


    ''' <summary>
    ''' A row is shown with a yellow background when column 0 of that row holds exactly "Y".
    ''' </summary>
    Private Sub C1TDBGrid0_FetchRowStyle(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchRowStyleEventArgs) Handles C1TDBGrid0.FetchRowStyle

        Dim sAntagonist As String

        sAntagonist = C1TDBGrid0.Columns(0).CellText(e.Row)

        If sAntagonist = "Y" Then e.CellStyle.BackColor = Color.Yellow

    End Sub

    ''' <summary>
    ''' Paints column 14 of rows 0 and 1 with a grey diagonal hatch in place of its content. Setting
    ''' Handled stops the grid from drawing the cell itself, and Using disposes the brush after each
    ''' paint.
    ''' </summary>
    Private Sub C1TDBGrid_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.OwnerDrawCellEventArgs) Handles C1TDBGrid.OwnerDrawCell
        ' Gråskraverer ruter
        If e.Col = 14 And (e.Row = 0 Or e.Row = 1) Then
            Using hb As New System.Drawing.Drawing2D.HatchBrush _
             (System.Drawing.Drawing2D.HatchStyle.WideUpwardDiagonal, _
             System.Drawing.Color.DarkGray, System.Drawing.Color.White)
                e.Graphics.FillRectangle(hb, e.CellRect)
            End Using
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Shared by five grids, so the grid is taken from sender. The patient id is read from column 1
    ''' of that grid's current row; Val gives 0 for empty or non-numeric text, and then no patient
    ''' is selected.
    ''' </summary>
    Private Sub C1TDBGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1TDBGrid1.DoubleClick, C1TDBGridLibretto.DoubleClick, C1TDBGridChild2011US.DoubleClick, C1TDBGridChild2011EPI.DoubleClick, gridSymfoni.DoubleClick
        ' dobbelklikk på rad der pt blir valgt
        Dim PID As Integer
        Dim curGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
        curGrid = CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid)
        With curGrid
            PID = Val(.Columns(1).CellText(.Row))
            If PID <> 0 Then
                Call PasVelg(PID, False)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Any non-numeric entry, such as "1a", wipes the whole box rather than just the last
    ''' character.
    ''' </summary>
    Private Sub txtGrenseMT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGrenseMT.TextChanged
        If Not IsNumeric(txtGrenseMT.Text()) Then
            txtGrenseMT.Text() = ""
        End If
    End Sub
    ''' <summary>
    ''' An empty or non-numeric box on leaving is filled with GLBGrenseMT - 1. VelgPB_Click later
    ''' adds 1, so HentData receives the global default; for example, GLBGrenseMT 5 gives "4" here
    ''' and 5 in the fetch.
    ''' </summary>
    Private Sub txtGrenseMT_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGrenseMT.Leave
        If Not IsNumeric(txtGrenseMT.Text()) Then
            txtGrenseMT.Text = CStr(GLBGrenseMT - 1)
        End If
    End Sub

    Private Sub txtGrenseMT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGrenseMT.Enter
        selText(txtGrenseMT)
    End Sub



    ''' <summary>
    ''' Compares calendar days only: integer division by TicksPerDay drops the time of day. For
    ''' example, 10:00 and 08:00 on the same date give equal day counts, so the result is True.
    ''' </summary>
    Private Function dateIsLessOrEqual(ByVal d1 As Date, ByVal d2 As Date) As Boolean
        Dim tickPerDay As Long

        tickPerDay = d1.Ticks \ TimeSpan.TicksPerDay

        If tickPerDay <= d2.Ticks \ TimeSpan.TicksPerDay Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Locks the form's buttons while data is fetched and turns the close button into a cancel
    ''' button. Stopped and HenterData are reset here; HenterData is cleared again at SmMLC0 once
    ''' the fetch ends.
    ''' </summary>
    Private Sub VelgPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VelgPB.Click

        PBar.Value = 0
        PBar.Visible = True
        VelgPB.Enabled = False
        FraFilPB.Enabled = False
        BlankPB.Enabled = False
        SkrivPB.Enabled = False
        SavePB.Enabled = False
        LukkPB.Text = LoadResString(2)  ' Avbryt
        Stopped = False
        HenterData = True

        Try
        ' The range is checked only in from–to mode; a start day after the end day gives a warning
        ' and no fetch.
        If (optFromTom.Checked And Not dateIsLessOrEqual(_cboDato_0.Value, _cboDato_1.Value)) Then
            ShowWarning(LoadResString(3344))
        ElseIf IsNorway() AndAlso SSTab.SelectedIndex = 3 Then
            GetFissureSealingData()
        Else
            Select Case SSTab.SelectedIndex
                Case 0, 2, 3, 4, 5, 6

                    blnVelg = True
                    ' Removes all existing rows of C1TDBGrid0 before it is set up again and
                    ' refilled.
                    C1TDBGrid0.Delete(0, C1TDBGrid0.RowCount)

                    If VisFormelChk.CheckState = System.Windows.Forms.CheckState.Checked Then
                        Call IniC1TDBGrid0()
                    Else
                        Call IniC1TDBGrid0()
                    End If

                    ' The lag-by-clinic grid is refreshed only for users with extended statistics
                    ' access and only while that tab is selected.
                    If _hasAccessToExtendedStatistics AndAlso tabLagByClinic Is SSTab.SelectedTab Then
                        UpdateLagByClinicGrid()
                    End If


                    ' Jumping to SmMLC0 skips the fetch but still runs the shared cleanup that
                    ' unlocks the buttons.
                    If Stopp() Then
                        GoTo SmMLC0
                    End If
                    System.Windows.Forms.Cursor.Current = Cursors.AppStarting
                    Call SettHeading()

                    ' The typed limit is passed plus one; for example "4" becomes 5. A non-numeric
                    ' box passes 0.
                    If IsNumeric(txtGrenseMT.Text) Then
                        Call HentData(True, 0, 0, 0, 0, CShort(txtGrenseMT.Text) + 1, 0)
                    Else
                        Call HentData(True, 0, 0, 0, 0, 0, 0)
                    End If
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                Case 1
                    '1 / 1 - 99 Teknikk / Omtannsteknikk
                    HentTHRapport()

                    ' Lets pending window messages run after the technique report is fetched.
                    Application.DoEvents()
            End Select
        End If
        Catch ex As Exception
            ' Any exception is reported and the cursor reset. Execution then falls through to
            ' SmMLC0, so the buttons are unlocked on failure too.
            VisErr("frmRptTHD, VelgPB_Click")
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
' Shared exit for every path. If Stopped was set during the fetch, the partly filled rows of
' C1TDBGrid0 are cleared. Then the buttons and the close button text are restored.
SmMLC0:
        PBar.Visible = False
        If Stopped Then
            C1TDBGrid0.Splits(0).Rows.Clear()
        End If
        VelgPB.Enabled = True
        FraFilPB.Enabled = True
        BlankPB.Enabled = True
        SkrivPB.Enabled = True
        SavePB.Enabled = True
        LukkPB.Text = LoadResString(4)
        HenterData = False

    End Sub

    ''' <summary>
    ''' Shows display columns 3 and 6 of C1TDBGrid0 when the box is checked and hides them
    ''' otherwise.
    ''' </summary>
    Private Sub VisFormelChk_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VisFormelChk.CheckStateChanged

        On Error GoTo ErrorHandler

        If VisFormelChk.CheckState = System.Windows.Forms.CheckState.Checked Then
            C1TDBGrid0.Splits(0).DisplayColumns.Item(3).Visible = True
            C1TDBGrid0.Splits(0).DisplayColumns.Item(6).Visible = True
        Else
            C1TDBGrid0.Splits(0).DisplayColumns.Item(3).Visible = False
            C1TDBGrid0.Splits(0).DisplayColumns.Item(6).Visible = False
        End If

        Exit Sub

ErrorHandler:
        VisErr("frmRptTHD, VisFormelChk_Click")
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Shows display columns 39 to 42 of C1TDBGrid1 when the box is checked and hides them
    ''' otherwise. An index error goes to the handler, which reports it and leaves the columns as
    ''' they are.
    ''' </summary>
    Private Sub VisDMFSChk_CheckStateChanged(sender As Object, e As EventArgs) Handles VisDMFSChk.CheckStateChanged
        On Error GoTo ErrorHandler

        If VisDMFSChk.CheckState = CheckState.Checked Then
            C1TDBGrid1.Splits(0).DisplayColumns.Item(39).Visible = True
            C1TDBGrid1.Splits(0).DisplayColumns.Item(40).Visible = True
            C1TDBGrid1.Splits(0).DisplayColumns.Item(41).Visible = True
            C1TDBGrid1.Splits(0).DisplayColumns.Item(42).Visible = True
        Else
            C1TDBGrid1.Splits(0).DisplayColumns.Item(39).Visible = False
            C1TDBGrid1.Splits(0).DisplayColumns.Item(40).Visible = False
            C1TDBGrid1.Splits(0).DisplayColumns.Item(41).Visible = False
            C1TDBGrid1.Splits(0).DisplayColumns.Item(42).Visible = False
        End If

        Exit Sub

ErrorHandler:
        VisErr("frmRptTHD, VisFormelChk_Click")
        Err.Clear()
    End Sub


End Class
