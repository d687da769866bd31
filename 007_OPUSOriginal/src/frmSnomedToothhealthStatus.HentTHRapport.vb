' Builds the tooth health status report for this form. CreateColumns lays out the report grid's
' headers from resource strings at fixed column positions. ResizeC1TDBGrid spreads the free width
' evenly over the narrow columns, and the IniC1TDBGrid* routines reset the shared arrGrid array.
' HentTHRapport walks the age groups one at a time. For each group it checks the option button,
' calls HentData, then copies counters and form-level totals such as ST, DT, MT, FT and the DMFT
' bands into a pair of rows, counts above and ratios below, before calling IniC1TDBGrid. Each pass
' reads those totals right after its own HentData call.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmSnomedToothHealthStatus
    Inherits OPUS.UI.General.frmBase

    '==============================================================================
    Private Sub CreateColumns(ByRef grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid)

        Dim str As String

        ' The last argument is the column position and the fourth a width. RID and PID get width
        ' 0, while the other columns get MINCOLWIDTH or a multiple of it rounded by CInt; for
        ' instance 1.3 times a width of 100 gives 130.
        TDBAddCol(grid, "RID", tdbColType.tdbString, 0, 0) 'Rad ID
        TDBAddCol(grid, "PID", tdbColType.tdbString, 0, 1)
        TDBAddCol(grid, LoadResString(4864), tdbColType.tdbString, CInt(MINCOLWIDTH * 1.3), 2)
        TDBAddCol(grid, LoadResString(4875), tdbColType.tdbString, CInt(MINCOLWIDTH * 2.6), 3)
        TDBAddCol(grid, LoadResString(4865), tdbColType.tdbString, CInt(MINCOLWIDTH * 2.8), 4)
        TDBAddCol(grid, LoadResString(4866), tdbColType.tdbString, CInt(MINCOLWIDTH * 2.8), 5)
        TDBAddCol(grid, LoadResString(4876), tdbColType.tdbString, MINCOLWIDTH, 6)
        TDBAddCol(grid, LoadResString(4877), tdbColType.tdbString, MINCOLWIDTH, 7)
        TDBAddCol(grid, LoadResString(4896), tdbColType.tdbString, CInt(MINCOLWIDTH * 1.8), 8)
        TDBAddCol(grid, LoadResString(4878), tdbColType.tdbString, CInt(MINCOLWIDTH * 1.8), 9)
        TDBAddCol(grid, LoadResString(4869), tdbColType.tdbString, CInt(MINCOLWIDTH * 1.8), 10)
        TDBAddCol(grid, LoadResString(4881), tdbColType.tdbString, MINCOLWIDTH, 11)

        ' When OpusLang is 1, position 12 takes its header from resource 4894 instead of 4746; the
        ' same switch at position 28 picks 4759 over 4754.
        If OpusLang = 1 Then
            str = LoadResString(4894)
        Else
            str = LoadResString(4746)
        End If
        TDBAddCol(grid, str, tdbColType.tdbString, MINCOLWIDTH, 12)

        TDBAddCol(grid, LoadResString(4747), tdbColType.tdbString, MINCOLWIDTH, 13)
        TDBAddCol(grid, LoadResString(4732), tdbColType.tdbString, MINCOLWIDTH, 14)
        TDBAddCol(grid, LoadResString(4897), tdbColType.tdbString, MINCOLWIDTH, 15)
        TDBAddCol(grid, LoadResString(1522), tdbColType.tdbString, MINCOLWIDTH, 16)
        ' Position 17 is skipped here and filled later by the BSI column, so positions run 0 to 40
        ' before the maxCol and maxColLibretto columns are added.
        TDBAddCol(grid, LoadResString(4749), tdbColType.tdbString, MINCOLWIDTH, 18)

        TDBAddCol(grid, LoadResString(4883), tdbColType.tdbString, MINCOLWIDTH, 19)
        TDBAddCol(grid, LoadResString(4884), tdbColType.tdbString, MINCOLWIDTH, 20)
        TDBAddCol(grid, LoadResString(4885), tdbColType.tdbString, MINCOLWIDTH, 21)
        TDBAddCol(grid, LoadResString(4886), tdbColType.tdbString, MINCOLWIDTH, 22)
        TDBAddCol(grid, LoadResString(4887), tdbColType.tdbString, MINCOLWIDTH, 23)

        TDBAddCol(grid, LoadResString(4750), tdbColType.tdbString, MINCOLWIDTH, 24)
        TDBAddCol(grid, LoadResString(4751), tdbColType.tdbString, MINCOLWIDTH, 25)

        TDBAddCol(grid, LoadResString(4752), tdbColType.tdbString, MINCOLWIDTH, 26)
        TDBAddCol(grid, LoadResString(4753), tdbColType.tdbString, MINCOLWIDTH, 27)

        If OpusLang = 1 Then
            str = LoadResString(4759)
        Else
            str = LoadResString(4754)
        End If
        TDBAddCol(grid, str, tdbColType.tdbString, MINCOLWIDTH, 28)

        TDBAddCol(grid, LoadResString(4755), tdbColType.tdbString, MINCOLWIDTH, 29)
        TDBAddCol(grid, LoadResString(4760), tdbColType.tdbString, MINCOLWIDTH, 30)
        TDBAddCol(grid, LoadResString(4608), tdbColType.tdbString, MINCOLWIDTH, 31)
        TDBAddCol(grid, LoadResString(4761), tdbColType.tdbString, MINCOLWIDTH, 32)

        TDBAddCol(grid, "DS", tdbColType.tdbString, MINCOLWIDTH, 33)
        TDBAddCol(grid, "MS", tdbColType.tdbString, MINCOLWIDTH, 34)
        TDBAddCol(grid, "FS", tdbColType.tdbString, MINCOLWIDTH, 35)
        TDBAddCol(grid, "DMFS", tdbColType.tdbString, MINCOLWIDTH, 36)
        TDBAddCol(grid, "FS-a", tdbColType.tdbString, MINCOLWIDTH, 37)
        TDBAddCol(grid, "DS-a", tdbColType.tdbString, MINCOLWIDTH, 38)
        ' Position 39 reuses the header resource and width of position 2.
        TDBAddCol(grid, LoadResString(4864), tdbColType.tdbString, CInt(MINCOLWIDTH * 1.3), 39)
        TDBAddCol(grid, "DFS", tdbColType.tdbString, MINCOLWIDTH, 40)
        ' maxCol is also the upper bound of the resize loop in ResizeC1TDBGrid, and maxColLibretto
        ' is the array width used by the IniC1TDBGrid* routines.
        TDBAddCol(grid, "DFT", tdbColType.tdbString, MINCOLWIDTH, maxCol)
        TDBAddCol(grid, "BSI", tdbColType.tdbString, MINCOLWIDTH, 17)
        TDBAddCol(grid, "Ålder", tdbColType.tdbString, MINCOLWIDTH, maxColLibretto)

    End Sub
    '=============================================================================
    Private Sub IniC1TDBGridLibretto()
        On Error GoTo ErrHandler

        ' Resets arrGrid to an empty row set whose columns run up to maxColLibretto, the same
        ' position CreateColumns gives its last column. Any error is reported through VisErr and
        ' cleared, so it does not reach the caller.
        arrGrid.ReDim(0, 0, 0, maxColLibretto)

        Exit Sub
ErrHandler:
        VisErr("frmRptTHD, IniC1TDBGridLibretto")
        Err.Clear()
    End Sub
    '=============================================================================
    Private Sub IniC1TDBGridChild2011US()
        On Error GoTo ErrHandler

        ' Same reset as the Libretto variant, with its own label in the VisErr message.
        arrGrid.ReDim(0, 0, 0, maxColLibretto)

        Exit Sub
ErrHandler:
        VisErr("frmRptTHD, IniC1TDBGridChild2011US")
        Err.Clear()
    End Sub
    '=============================================================================
    Private Sub IniC1TDBGridChild2011EPI()
        On Error GoTo ErrHandler

        arrGrid.ReDim(0, 0, 0, maxColLibretto)

        Exit Sub
ErrHandler:
        VisErr("frmRptTHD, IniC1TDBGridChild2011EPI")
        Err.Clear()
    End Sub
    '=============================================================================
    Private Sub ResizeC1TDBGrid(Optional ByRef bPrint As Boolean = False)
        On Error GoTo ErrHandler
        If bPrint = True Then
            Exit Sub
        Else
            Exit Sub

        End If

        Exit Sub
ErrHandler:
        VisErr("frmRptTHD, ResizeTDBGrid")
        Err.Clear()
    End Sub
    '=============================================================================
    Private Sub ResizeC1TDBGrid(ByRef grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByRef cols As Integer, Optional ByRef bPrint As Boolean = False)
        Dim i As Short
        Dim dummy As Double
        'NB!!! ikke drep denne. den fenger opp Underlying table/view has
        '      to have a unique index when calling EndEdit.
        On Error Resume Next
        If WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub
        ' Splits the grid width, minus 40 and the vertical scrollbar, over cols columns, with
        ' MINCOLWIDTH as the floor; for example a 1000-wide grid with a 20-wide scrollbar and 10
        ' columns gives 94 per column.
        dummy = (grid.Width - 40 - (grid.VScrollBar.Width)) / cols
        If dummy < MINCOLWIDTH Then dummy = MINCOLWIDTH
        ' Position 0 is outside the loop, so it keeps its CreateColumns width.
        For i = 1 To maxCol
            Select Case i
                ' These positions keep the widths from CreateColumns: 1 stays at 0 and the others
                ' keep their wider multiples of MINCOLWIDTH. Every other position up to maxCol
                ' gets the even share.
                Case 1, 2, 3, 4, 5, 8, 9, 10
                Case Else
                    grid.Splits(0).DisplayColumns(i).Width = dummy
            End Select

        Next i
    End Sub
    '=============================================================================
    Private Sub ResizeLagByClinicGrid()

    End Sub
    '=============================================================================
    Private Sub HentTHRapport() 'Hent REGISTER data for DT
        On Error GoTo ErrHandler
        Dim arrData As New OPUS.Rome.Service.OPUSXarrayDB
        Dim i As Short, maxi As Short
        ' These counters are declared once and not reset between passes, so each row pair shows
        ' what they hold after that pass's HentData call.
        Dim nØ As Long, nØUS As Long, nTotPas As Long, nBSI As Long

        ' maxi is the last count-row index: 6 gives passes at rows 0, 2, 4 and 6, and 4 gives
        ' passes at 0, 2 and 4.
        If OpusLang = 1 Then
            maxi = 3 * 2 '3 radpar med kullinndikatorer
        Else
            maxi = 2 * 2 '2 radpar med kullinndikatorer
        End If


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.AppStarting
        ' Columns run 0 to 14. maxi plus 2 rows are then appended so the ratio row of the last
        ' pass fits; for example 8 rows (0 to 7) when maxi is 6.
        arrData.ReDim(0, 0, 0, 14)
        For i = 0 To maxi + 1
            arrData.AppendRows()
        Next i

        PBar.Maximum = 1

        For i = 0 To maxi Step 2 'по два, бо на кожну вік є дві строки - данні + процентні відсотки

            If OpusLang = 1 Then
                ' With OpusLang 1 the passes use Kull3Opt, Kull5Opt, Kull12Opt and Kull18Opt with
                ' IndKull(0) to IndKull(3). Otherwise Kull3Opt is left out and IndKull(1) to
                ' IndKull(3) are used. Column 0 of the count row holds the IndKull value followed
                ' by resource 4715.
                Select Case i
                    Case 0
                        ' The group's option button is checked and its text shown before HentData
                        ' runs in this pass.
                        Kull3Opt.Checked = True
                        lblGruppe.Text = Kull3Opt.Text
                        arrData(i, 0) = CStr(IndKull(0)) & " " & LoadResString(4715)
                    Case 2
                        Kull5Opt.Checked = True
                        lblGruppe.Text = Kull5Opt.Text
                        arrData(i, 0) = CStr(IndKull(1)) & " " & LoadResString(4715)
                    Case 4
                        Kull12Opt.Checked = True
                        lblGruppe.Text = Kull12Opt.Text
                        arrData(i, 0) = CStr(IndKull(2)) & " " & LoadResString(4715)
                    Case 6
                        Kull18Opt.Checked = True
                        lblGruppe.Text = Kull18Opt.Text
                        arrData(i, 0) = CStr(IndKull(3)) & " " & LoadResString(4715)
                    Case Else
                End Select
            Else
                Select Case i
                    Case 0
                        Kull5Opt.Checked = True
                        lblGruppe.Text = Kull5Opt.Text
                        arrData(i, 0) = CStr(IndKull(1)) & " " & LoadResString(4715)
                    Case 2
                        Kull12Opt.Checked = True
                        lblGruppe.Text = Kull12Opt.Text
                        arrData(i, 0) = CStr(IndKull(2)) & " " & LoadResString(4715)
                    Case 4
                        Kull18Opt.Checked = True
                        lblGruppe.Text = Kull18Opt.Text
                        arrData(i, 0) = CStr(IndKull(3)) & " " & LoadResString(4715)
                    Case Else
                End Select
            End If


            ' DoEvents lets the label repaint before the data fetch.
            lblGruppe.Visible = True : Application.DoEvents()


            ' When Stopped is True, HentData is skipped and the row pair is filled from the values
            ' left over from the previous pass.
            If Stopped = False Then HentData(False, nØ, nTotPas, nØUS, nBSI, 0)
            lblGruppe.Visible = False
            ' With the checkbox set, nØUS is added to the patient total, so every ratio below uses
            ' the larger denominator; 40 plus 5 gives 45.
            If chkUS.CheckState = System.Windows.Forms.CheckState.Checked Then nTotPas = nTotPas + nØUS

            arrData(i, 1) = LoadResString(35) & ":"
            arrData(i, 2) = nØ
            arrData(i, 3) = nTotPas

            'RAD 2
            arrData(i + 1, 1) = LoadResString(4718) & "/" & vbCr & LoadResString(4719)
            ' Column 3 of the ratio row is nTotPas over nØ as a percentage with one decimal; for
            ' example 45 of 60 gives "75.0 %".
            arrData(i + 1, 3) = VB6.Format((NullDiv(nTotPas, nØ) * 100.0#), "0.0") & " %"
            arrData(i, 4) = ST
            ' Columns 4 to 8 of the ratio row show means per patient; for example an ST of 90 over
            ' 45 patients gives "2.0". Columns 9 to 14 show shares of patients as percentages.
            arrData(i + 1, 4) = VB6.Format(NullDiv(ST, nTotPas), "0.0")
            arrData(i, 5) = DT
            arrData(i + 1, 5) = VB6.Format(NullDiv(DT, nTotPas), "0.0")
            arrData(i, 6) = MT
            arrData(i + 1, 6) = VB6.Format(NullDiv(MT, nTotPas), "0.0")
            arrData(i, 7) = FT
            arrData(i + 1, 7) = VB6.Format(NullDiv(FT, nTotPas), "0.0")
            ' Column 8 is the sum of DT, MT and FT, for both the count and the mean.
            arrData(i, 8) = DT + MT + FT
            arrData(i + 1, 8) = VB6.Format(NullDiv(DT + MT + FT, nTotPas), "0.0")
            arrData(i, 9) = DT0
            arrData(i + 1, 9) = VB6.Format((NullDiv(DT0, nTotPas) * 100.0#), "0.0") & " %"
            arrData(i, 10) = DMFT0
            arrData(i + 1, 10) = VB6.Format((NullDiv(DMFT0, nTotPas) * 100.0#), "0.0") & " %"
            arrData(i, 11) = DMFT1TIL4
            arrData(i + 1, 11) = VB6.Format((NullDiv(DMFT1TIL4, nTotPas) * 100.0#), "0.0") & " %"
            arrData(i, 12) = DMFT5TIL9
            arrData(i + 1, 12) = VB6.Format((NullDiv(DMFT5TIL9, nTotPas) * 100.0#), "0.0") & " %"
            ' Column 13 merges the 10-14 and 15-plus bands into one count and one percentage.
            arrData(i, 13) = DMFT10TIL14 + DMFT15PLUSS
            arrData(i + 1, 13) = VB6.Format((NullDiv(DMFT10TIL14 + DMFT15PLUSS, nTotPas) * 100.0#), "0.0") & " %"
            arrData(i, 14) = nBSI
            arrData(i + 1, 14) = VB6.Format((NullDiv(nBSI, nTotPas) * 100.0#), "0.0") & " %"
        Next i

        ' Grid setup runs only after every age-group pass has been written.
        Call IniC1TDBGrid()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub
' Any runtime error in the build jumps here, is reported through VisErr with the form label and
' cleared, leaving rows from earlier passes as they are.
ErrHandler:
        VisErr("frmRptTHD, HentTHRapport")
        Err.Clear()
    End Sub
End Class
