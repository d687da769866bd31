' Sets up the column captions, widths, visibility and editing limits for the report form's True
' DBGrid controls, and strips extra splits from the clinic grid. Captions come from the resource
' table through UpgradeSupport.LoadResString and, for some columns, from ProjectResources, with
' UpgradeSupport.OpusLang deciding which columns exist and which are shown. IniC1TDBGrid0 ties two
' formula columns to the VisFormelChk checkbox, IniC1TDBGrid assigns captions by a running index,
' and IniC1TDBGrid1 builds its columns one by one through modTDBGrid.TDBAddCol using headers from
' GetDColumnHeader. The three Ini routines report errors through ErrMod.VisErr and clear them
' instead of raising them, so a failure partway leaves a grid only partly configured.
' PreIniC1TDBGrid sets Stopped before handing over to HentTHRapport.
Imports OPUS.Rome.Service
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRptTHD
    Inherits OPUS.UI.General.frmBase


    ''' <summary>
    ''' Works on fixed column indexes 0 to 6. Widths are given in twips and converted with
    ''' VB6.TwipsToPixelsX so they follow the screen's DPI; at 96 DPI, 15 twips make a pixel, so
    ''' 3750 twips becomes 250 pixels.
    ''' </summary>
    Private Sub IniC1TDBGrid0()
        On Error GoTo ErrIniC1TDBGrid0

        ' The indexing below needs the grid to have at least seven columns after binding; if it
        ' has fewer, the error handler runs and every later setting in this routine is skipped.
        C1TDBGrid0.SetDataBinding()

        C1TDBGrid0.FetchRowStyles = True
        C1TDBGrid0.Caption = ""
        C1TDBGrid0.Splits(0).RecordSelectors = False
        C1TDBGrid0.Splits(0).ExtendRightColumn = False

        ' Column 0 is hidden, so its empty caption and 200-twip width only matter if it is made
        ' visible elsewhere.
        C1TDBGrid0.Columns(0).Caption = ""
        C1TDBGrid0.Splits(0).DisplayColumns(0).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
        C1TDBGrid0.Splits(0).DisplayColumns(0).Width = VB6.TwipsToPixelsX(200.0)
        C1TDBGrid0.Splits(0).DisplayColumns(0).Visible = False

        C1TDBGrid0.Columns(1).Caption = UpgradeSupport.LoadResString(4652)
        C1TDBGrid0.Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
        C1TDBGrid0.Splits(0).DisplayColumns(1).Width = VB6.TwipsToPixelsX(3750.0)

        C1TDBGrid0.Columns(2).Caption = UpgradeSupport.LoadResString(35)
        C1TDBGrid0.Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
        C1TDBGrid0.Splits(0).DisplayColumns(2).Width = VB6.TwipsToPixelsX(700.0)

        ' Columns 3 and 6 share the same "<- " caption from resource 4653, and their visibility is
        ' set as a pair from VisFormelChk below.
        C1TDBGrid0.Columns(3).Caption = "<- " & UpgradeSupport.LoadResString(4653)
        C1TDBGrid0.Splits(0).DisplayColumns(3).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
        C1TDBGrid0.Splits(0).DisplayColumns(3).Width = VB6.TwipsToPixelsX(3500.0)

        C1TDBGrid0.Columns(4).Caption = UpgradeSupport.LoadResString(4654)
        C1TDBGrid0.Splits(0).DisplayColumns(4).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
        C1TDBGrid0.Splits(0).DisplayColumns(4).Width = VB6.TwipsToPixelsX(3200.0)

        ' A two-space caption and a narrow 500-twip width give this column an effectively blank
        ' header.
        C1TDBGrid0.Columns(5).Caption = "  "
        C1TDBGrid0.Splits(0).DisplayColumns(5).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
        C1TDBGrid0.Splits(0).DisplayColumns(5).Width = VB6.TwipsToPixelsX(500.0)

        C1TDBGrid0.Columns(6).Caption = "<- " & UpgradeSupport.LoadResString(4653)
        C1TDBGrid0.Splits(0).DisplayColumns(6).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
        C1TDBGrid0.Splits(0).DisplayColumns(6).Width = VB6.TwipsToPixelsX(5000.0)

        ' The checkbox is read only when this routine runs, so the grid follows a later change of
        ' the box only if this routine runs again. An Indeterminate state counts as unchecked and
        ' hides both columns.
        If VisFormelChk.CheckState = CheckState.Checked Then
            C1TDBGrid0.Splits(0).DisplayColumns(3).Visible = True
            C1TDBGrid0.Splits(0).DisplayColumns(6).Visible = True
        Else
            C1TDBGrid0.Splits(0).DisplayColumns(3).Visible = False
            C1TDBGrid0.Splits(0).DisplayColumns(6).Visible = False
        End If

        ' Locks the layout: no new rows, no row or column selection, no row resizing and no column
        ' moving. Unlike the other two grids, AllowSort is left as it is here.
        C1TDBGrid0.AllowAddNew = False
        C1TDBGrid0.AllowRowSelect = False
        C1TDBGrid0.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        C1TDBGrid0.AllowColSelect = False
        C1TDBGrid0.AllowColMove = False

Exit Sub
' Reports the failure with the form and routine name, then clears Err so the caller carries on as
' if initialisation succeeded.
ErrIniC1TDBGrid0:
	ErrMod.VisErr("frmRptTHD, IniC1TDBGrid0")
	Err.Clear()
End Sub


    ''' <summary>
    ''' Captions are assigned through the running index I, not fixed numbers, because OpusLang 0
    ''' inserts extra columns. Other languages use indexes 0 to 14, fifteen columns. Language 0 adds
    ''' one column after index 3, turns the single combined column into two, and adds one more after
    ''' the patients-with-t0 column, so it uses indexes 0 to 17.
    ''' </summary>
    Private Sub IniC1TDBGrid()

        On Error GoTo ErrIniC1TrueDbGrid

        Dim I As Int16

        Dim Newwidth As Boolean

        Newwidth = False

        ' Newwidth is always False at this point, so this routine always calls ResizeC1TDBGrid
        ' with False, and does so before any caption is set.
        ResizeC1TDBGrid(Newwidth)

        ' Text på grid
        C1TDBGrid.Caption = UpgradeSupport.LoadResString(4535)
        ' The same resource string is set on both the grid caption and the first split's caption.
        C1TDBGrid.Splits(0).Caption = UpgradeSupport.LoadResString(4535)
        C1TDBGrid.Splits(0).FetchRowStyles = True
        C1TDBGrid.Splits(0).AlternatingRowStyle = True

        I = 0

        C1TDBGrid.Columns(I).Caption = UpgradeSupport.LoadResString(4676)
        I = I + 1

        C1TDBGrid.Columns(I).Caption = ""
        I = I + 1

        ' Chr(13) & Chr(10) is a carriage return and line feed, so each resource string appears on
        ' its own line of a multi-line header.
        C1TDBGrid.Columns(I).Caption = UpgradeSupport.LoadResString(4679) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4680) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4681)
        I = I + 1

        C1TDBGrid.Columns(I).Caption = UpgradeSupport.LoadResString(4683) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4684) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4685) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4686)
        I = I + 1

        ' When OpusLang is 0 this adds a column and moves every following caption one index to the
        ' right.
        If UpgradeSupport.OpusLang = 0 Then
            C1TDBGrid.Columns(I).Caption = ProjectResources.frmTannlanradex_FluorineCoatedTreatment
            I = I + 1
        End If

        C1TDBGrid.Columns(I).Caption = UpgradeSupport.LoadResString(4687) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4688) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4689) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4690)
        I = I + 1

        ' Language 0 uses two separate columns here where other languages use one combined
        ' four-line caption, so the column count differs by one again.
        If UpgradeSupport.OpusLang = 0 Then
            C1TDBGrid.Columns(I).Caption = ProjectResources.frmRptTHD_colNumberOfToothWithInitialCaries
            I = I + 1
            C1TDBGrid.Columns(I).Caption = ProjectResources.frmRptTHD_colNumberOfToothWithCariesRequiringFilling
            I = I + 1
        Else
            C1TDBGrid.Columns(I).Caption = UpgradeSupport.LoadResString(4687) & Chr(13) & Chr(10) & _
                                            UpgradeSupport.LoadResString(4691) & Chr(13) & Chr(10) & _
                                            UpgradeSupport.LoadResString(4689) & Chr(13) & Chr(10) & _
                                            UpgradeSupport.LoadResString(4692)
            I = I + 1
        End If

        ' dt1
        C1TDBGrid.Columns(I).Caption = UpgradeSupport.LoadResString(4687) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4693) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4689) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4694)
        I = I + 1
        ' dt2
        C1TDBGrid.Columns(I).Caption = UpgradeSupport.LoadResString(4687) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4695) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4689) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4696)
        I = I + 1

        ' % dt1+2
        C1TDBGrid.Columns(I).Caption = UpgradeSupport.LoadResString(4697) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4698) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4699) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4700)
        I = I + 1

        ' patients with t0
        C1TDBGrid.Columns(I).Caption = UpgradeSupport.LoadResString(4683) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4701) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4702) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4703)
        I = I + 1

        ' This is the third column that exists only for language 0, which brings its index range
        ' to 0 through 17.
        If UpgradeSupport.OpusLang = 0 Then
            C1TDBGrid.Columns(I).Caption = ProjectResources.frmRptTHD_NoOfPatientsWithInitialCariesDT12AndDMFT0
            I = I + 1
        End If

        ' These four captions share their first four lines (4704 to 4707) and differ only in the
        ' fifth.
        C1TDBGrid.Columns(I).Caption = UpgradeSupport.LoadResString(4704) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4705) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4706) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4707) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4708)
        I = I + 1

        C1TDBGrid.Columns(I).Caption = UpgradeSupport.LoadResString(4704) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4705) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4706) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4707) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4709)
        I = I + 1

        C1TDBGrid.Columns(I).Caption = UpgradeSupport.LoadResString(4704) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4705) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4706) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4707) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4710)
        I = I + 1

        C1TDBGrid.Columns(I).Caption = UpgradeSupport.LoadResString(4704) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4705) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4706) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4707) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4711)
        I = I + 1

        C1TDBGrid.Columns(I).Caption = UpgradeSupport.LoadResString(4683) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4712) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4713) & Chr(13) & Chr(10) & _
                                        UpgradeSupport.LoadResString(4714)

        ' The same layout lock as the first grid, with sorting turned off as well.
        C1TDBGrid.AllowAddNew = False
        C1TDBGrid.AllowSort = False
        C1TDBGrid.AllowRowSelect = False
        C1TDBGrid.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        C1TDBGrid.AllowColSelect = False
        C1TDBGrid.AllowColMove = False

        Exit Sub

ErrIniC1TrueDbGrid:
        ' As in the other routines, the error is shown and cleared rather than raised to the
        ' caller.
        ErrMod.VisErr("frmRptTHD, IniC1TrueDbGrid")
        Err.Clear()

    End Sub

    ' Originalrapport for alle pasient registrerte data
    Private Sub IniC1TDBGrid1()

        ' Builds the per-patient grid column by column. The last argument to TDBAddCol is the
        ' position, so positions must stay in step with the DisplayColumns indexes hidden or shown
        ' further down.
        On Error GoTo ErrIniC1TDBGrid1

        Dim Kolonne As String
        Dim colheaders As List(Of String)
        ' arrGrid is reset from maxCol each time this routine runs, before any column is added.
        arrGrid.ReDim(0, 0, 0, maxCol)

        C1TDBGrid1.Caption = UpgradeSupport.LoadResString(4521)

        ' RID and PID get width 0 and are also hidden below, so they carry identifiers without
        ' taking visible space.
        modTDBGrid.TDBAddCol(C1TDBGrid1, "RID", modTDBGrid.tdbColType.tdbString, 0, 0)
        modTDBGrid.TDBAddCol(C1TDBGrid1, "PID", modTDBGrid.tdbColType.tdbString, 0, 1)
        ' Widths are multiples of MINCOLWIDTH. If MINCOLWIDTH were 100, for example, this column
        ' would be 130 wide, and positions 4 and 5 would each be 280.
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4864), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH * 1.3, 2)
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4875), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH * 2.6, 3)
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4865), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH * 2.8, 4) 'personnummer
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4866), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH * 2.8, 5) 'name
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4876), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 6)
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4877), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 7) 'patient type
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4896), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH * 1.8, 8)
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4878), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH * 1.8, 9)
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4869), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH * 1.8, 10) '// endret 03.10.2000
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4881), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 11)
        ' Only language 1 takes the dt0 header from resource 4894. Column 12 is hidden in every
        ' language below, so the choice only shows if that column is made visible.
        If UpgradeSupport.OpusLang = 1 Then
            Kolonne = UpgradeSupport.LoadResString(4894)
        Else
            Kolonne = UpgradeSupport.LoadResString(4746)
        End If

        modTDBGrid.TDBAddCol(C1TDBGrid1, Kolonne, modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 12) ' dt0
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4747), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 13) ' dt1
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4732), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 14) ' dt2
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4897), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 15) ' %dt1+2
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(1522), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 16) ' dn
        modTDBGrid.TDBAddCol(C1TDBGrid1, "BSI", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 17) ' BSI
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4749), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 18) 'pt0
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4883), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 19) '// endret 15.1.2003
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4884), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 20) '// endret 15.1.2003
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4885), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 21) '// endret 15.1.2003
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4886), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 22) '// endret 15.1.2003
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4887), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 23) 'pdt2
        ' GetDColumnHeader always returns six entries, and indexes 0 to 5 map to positions 24 to
        ' 29.
        colheaders = GetDColumnHeader()
        modTDBGrid.TDBAddCol(C1TDBGrid1, colheaders(0), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 24) 'rds0
        modTDBGrid.TDBAddCol(C1TDBGrid1, colheaders(1), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 25) 'rds1
        modTDBGrid.TDBAddCol(C1TDBGrid1, colheaders(2), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 26) 'rds2
        modTDBGrid.TDBAddCol(C1TDBGrid1, colheaders(3), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 27) 'rds3
        modTDBGrid.TDBAddCol(C1TDBGrid1, colheaders(4), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 28) 'rds4
        modTDBGrid.TDBAddCol(C1TDBGrid1, colheaders(5), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 29) 'rds5
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4760), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 30) ' MCrep
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4608), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 31) ' Dato
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4761), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 32) ' HDU
        modTDBGrid.TDBAddCol(C1TDBGrid1, "DS", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 33)
        modTDBGrid.TDBAddCol(C1TDBGrid1, "MS", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 34)
        modTDBGrid.TDBAddCol(C1TDBGrid1, "FS", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 35)
        modTDBGrid.TDBAddCol(C1TDBGrid1, "DMFS", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 36)
        modTDBGrid.TDBAddCol(C1TDBGrid1, "FS-a", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 37)
        modTDBGrid.TDBAddCol(C1TDBGrid1, "DS-a", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 38)
        ' Position 39 reuses resource 4864, the same header as position 2.
        modTDBGrid.TDBAddCol(C1TDBGrid1, UpgradeSupport.LoadResString(4864), modTDBGrid.tdbColType.tdbString, MINCOLWIDTH * 1.3, 39)
        modTDBGrid.TDBAddCol(C1TDBGrid1, "DFS", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 40)
        modTDBGrid.TDBAddCol(C1TDBGrid1, "DFT", modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 41)

        modTDBGrid.TDBAddCol(C1TDBGrid1, ProjectResources.frmTannlanradex_TMDS, modTDBGrid.tdbColType.tdbString, MINCOLWIDTH, 44)
        ' This column is four times the minimum width, the widest in the grid.
        modTDBGrid.TDBAddCol(C1TDBGrid1, ProjectResources.frmTannlanradex_SelfPerceivedOralHealth, modTDBGrid.tdbColType.tdbString, MINCOLWIDTH * 4, 45)

        ' Headers do not wrap; text that is too long is cut off with an ellipsis, which keeps
        ' every header to one line.
        With C1TDBGrid1.Splits(0)
            .HeadingStyle.WrapText = False
            .HeadingStyle.Trimming = System.Drawing.StringTrimming.EllipsisCharacter
            ' Hidden in all languages: the RID and PID identifiers, positions 4 and 5
            ' (personnummer and name), dt0 at 12, and the DFS and DFT columns at 40 and 41.
            .DisplayColumns(0).Visible = False
            .DisplayColumns(1).Visible = False
            .DisplayColumns(4).Visible = False
            .DisplayColumns(5).Visible = False
            .DisplayColumns(12).Visible = False

            .DisplayColumns(40).Visible = False
            .DisplayColumns(41).Visible = False
            ' Language 1 shows dt2 at position 14 and hides the sixth D header at 29. Every other
            ' language does the reverse, so only one of the two appears at a time.
            If UpgradeSupport.OpusLang = 1 Then
                .DisplayColumns(14).Visible = True
                .DisplayColumns(29).Visible = False
            Else
                .DisplayColumns(14).Visible = False
                .DisplayColumns(29).Visible = True
            End If
            .ExtendRightColumn = True
            .AlternatingRowStyle = True
        End With
        C1TDBGrid1.AllowAddNew = False
        C1TDBGrid1.AllowSort = False
        C1TDBGrid1.AllowRowSelect = False
        C1TDBGrid1.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        C1TDBGrid1.AllowColSelect = False
        C1TDBGrid1.AllowColMove = False
        ' Column footers are turned on with a yellow background. The footer text itself is not set
        ' in this routine.
        C1TDBGrid1.ColumnFooters = True
        C1TDBGrid1.FooterStyle.BackColor = Color.Yellow

        Exit Sub

ErrIniC1TDBGrid1:
        ErrMod.VisErr("frmRptTHD, IniC1TDBGrid1")
        Err.Clear()

    End Sub

    ''' <summary>
    ''' Always returns exactly six headers in order. Language 0 uses the literal DS0 to DS5.
    ''' Language 1 and all other values read resources 4750 to 4755, except that language 1 takes
    ''' 4759 as the fifth entry instead of 4754.
    ''' </summary>
    Private Function GetDColumnHeader() As List(Of String)
        Dim headers As List(Of String)
        Select Case UpgradeSupport.OpusLang
            Case 0
                headers = New List(Of String) From {"DS0", "DS1", "DS2", "DS3", "DS4", "DS5"}
            Case 1
                headers = New List(Of String) From {UpgradeSupport.LoadResString(4750), UpgradeSupport.LoadResString(4751), UpgradeSupport.LoadResString(4752), UpgradeSupport.LoadResString(4753), UpgradeSupport.LoadResString(4759), UpgradeSupport.LoadResString(4755)}
            Case Else
                headers = New List(Of String) From {UpgradeSupport.LoadResString(4750), UpgradeSupport.LoadResString(4751), UpgradeSupport.LoadResString(4752), UpgradeSupport.LoadResString(4753), UpgradeSupport.LoadResString(4754), UpgradeSupport.LoadResString(4755)}
        End Select
        Return headers
    End Function

    ''' <summary>
    ''' Removes every split except the first. Indexes are gathered first and removed afterwards, so
    ''' the Splits collection is not changed while it is being enumerated.
    ''' </summary>
    Private Sub RemoveSplitsFromLagByClinicGrid()

        'For each grid, need to remove all but the first split before populating
        Dim sp As C1.Win.C1TrueDBGrid.Split
        Dim idx As Integer = 0

        Dim sortedGridSplits As New List(Of Integer)

        For Each sp In gridLagByClinic.Splits
            ' For Each gives no position, so each split's index is looked up with IndexOf; index
            ' 0, the first split, is never added.
            idx = gridLagByClinic.Splits.IndexOf(sp)

            If idx > 0 Then
                sortedGridSplits.Add(idx)
            End If
        Next

        ' Removal runs from the highest index down, so removing one split does not shift the
        ' indexes still waiting to be removed. For splits 0 to 3, the list becomes 3, 2, 1.
        sortedGridSplits = sortedGridSplits.OrderByDescending(Function(i) i).ToList()

        sortedGridSplits.ForEach(Sub(i)
                                     gridLagByClinic.RemoveHorizontalSplit(i)
                                 End Sub)

    End Sub

    Private Sub PreIniC1TDBGrid()

        ' Stopped is set to True before HentTHRapport runs, so any code that reads this flag
        ' during the report fetch sees it already set.
        Stopped = True
        HentTHRapport()

    End Sub

End Class
