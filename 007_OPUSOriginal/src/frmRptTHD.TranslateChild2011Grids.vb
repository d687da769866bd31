' Fills the footers, captions, widths and visibility of two C1 True DBGrid grids,
' C1TDBGridChild2011US and C1TDBGridChild2011EPI, which share one layout of at least 42 columns
' addressed only by index 0 to 41. Footers take the five counts passed in and the totals held in
' THStatBas. The grids must therefore already have their columns, and THStatBas must already hold
' its figures, before TranslateChild2011Grids is called. Captions come from LoadResString except
' for a few fixed labels, and widths are multiples of MINCOLWIDTH. Each grid then hides every
' display column of split 0 and turns on its own short list, adding the name columns only when
' chkNavn is checked.
Option Strict Off
Option Explicit On


Imports OPUS.Types
Imports OPUS.BusinessLogic
Imports C1.Win.C1TrueDBGrid

Partial Friend Class frmRptTHD
    Inherits OPUS.UI.General.frmBase

#Region "Utility functions"
	
	' I England settings for Child 2011 grids
    Private Sub TranslateChild2011Grids(ByRef Patients As Long, ByRef Treated As Long, ByRef TreatedReady As Long, ByRef NoThanks As Long, ByRef NotShowedUp As Integer)
        ' pasientliste
        With Me.C1TDBGridChild2011US
            ' The column 2 footer labels the totals row, with a colon appended to the resource
            ' text, and column 3 beside it holds the patient count. The five count parameters are
            ' only read here and never assigned, so passing them ByRef does not change the
            ' caller's values.
            .Columns(2).FooterText = LoadResString(35) & ":"
            .Columns(3).FooterText = CStr(Patients)
            .Columns(8).FooterText = CStr(Treated)
            .Columns(9).FooterText = CStr(TreatedReady)
            ' Columns 6, 7 and 9 get footer totals even though the visibility step below hides
            ' them in both grids. These totals only appear if those columns are switched on later.
            .Columns(6).FooterText = CStr(NoThanks)
            .Columns(7).FooterText = CStr(NotShowedUp)

            ' Column 18 sums all four of DT, MT, FT and ST, while column 23 below leaves ST out.
            ' For example, DT 3, MT 1, FT 2 and ST 4 give 10 here and 6 in column 23. Column 19
            ' shows ST on its own.
            .Columns(18).FooterText = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT + THStatBas.ST)
            .Columns(19).FooterText = CStr(THStatBas.ST) '"DS"
            .Columns(20).FooterText = CStr(THStatBas.DT) '"DT"
            .Columns(21).FooterText = CStr(THStatBas.MT) '"MT"
            .Columns(22).FooterText = CStr(THStatBas.FT) '"FT"
            .Columns(23).FooterText = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT)
            .Columns(24).FooterText = CStr(THStatBas.D0) '"d0"
            .Columns(25).FooterText = CStr(THStatBas.D1) '"d1"
            .Columns(26).FooterText = CStr(THStatBas.D2) '"d2"
            .Columns(27).FooterText = CStr(THStatBas.D3) '"d3"
            .Columns(28).FooterText = CStr(THStatBas.D4) '"d4",
            .Columns(29).FooterText = CStr(THStatBas.D5) '"d5"
            .Columns(30).FooterText = CStr(THStatBas.D6) '"d6"
            .Columns(31).FooterText = CStr(THStatBas.D_F_APROX) '"approxDF"
            .Columns(32).FooterText = CStr(THStatBas.D1_D2_APROX) '"approxD12"
            .Columns(33).FooterText = CStr(THStatBas.DS) '"DS",
            .Columns(34).FooterText = CStr(THStatBas.MS)  '"MS",
            .Columns(35).FooterText = CStr(THStatBas.FS)  '"FS",
            .Columns(36).FooterText = CStr(THStatBas.DMFS)  '"DMFS"
            .Columns(37).FooterText = CStr(THStatBas.FSa) '"FS-a"
            .Columns(38).FooterText = CStr(THStatBas.DSa) '"DS-a"
            '39 = Pasientnavn column
            .Columns(40).FooterText = CStr(THStatBas.DS + THStatBas.FS) '"DFS"
            ' Column 41 adds DT and FT, just as column 40 above adds DS and FS, so DT 3 and FT 2
            ' show 5. Column 39 has no footer. Column 17 gets no footer, caption or width in
            ' either grid, only the hide step below.
            .Columns(41).FooterText = CStr(THStatBas.DT + THStatBas.FT) '"DFT"

            ' Columns 0 and 1 get fixed captions and zero width, and the hide loop below also
            ' keeps them hidden. They stay in the grid's data but never take screen space.
            .Columns(0).Caption = "RID"
            .Splits(0).DisplayColumns(0).Width = 0
            .Columns(1).Caption = "PID"
            .Splits(0).DisplayColumns(1).Width = 0
            .Columns(2).Caption = LoadResString(4864) 'Journal nummer
            ' Widths scale MINCOLWIDTH. With a MINCOLWIDTH of 50, column 2 is 65, column 3 is 130,
            ' and the name columns 4 and 5 are 140 each. Columns 8, 9 and 10 below use 1.8 times
            ' MINCOLWIDTH, and every other sized column uses MINCOLWIDTH itself.
            .Splits(0).DisplayColumns(2).Width = MINCOLWIDTH * 1.3
            .Columns(3).Caption = LoadResString(4875) 'PersonNummer
            .Splits(0).DisplayColumns(3).Width = MINCOLWIDTH * 2.6
            .Columns(4).Caption = LoadResString(4865) 'Etternavn
            .Splits(0).DisplayColumns(4).Width = MINCOLWIDTH * 2.8
            .Columns(5).Caption = LoadResString(4866) 'Fornavn
            .Splits(0).DisplayColumns(5).Width = MINCOLWIDTH * 2.8
            .Columns(6).Caption = LoadResString(4876) 'Ingen vil finnes
            .Splits(0).DisplayColumns(6).Width = MINCOLWIDTH
            .Columns(7).Caption = LoadResString(4877) 'Malauten
            .Splits(0).DisplayColumns(7).Width = MINCOLWIDTH
            ' Column 8 is the Treated column, judging by its footer above, and it is one of the
            ' columns the US grid shows.
            .Columns(8).Caption = LoadResString(4896)
            .Splits(0).DisplayColumns(8).Width = MINCOLWIDTH * 1.8
            .Columns(9).Caption = LoadResString(4878) 'Behandlingsklar
            .Splits(0).DisplayColumns(9).Width = MINCOLWIDTH * 1.8
            .Columns(10).Caption = LoadResString(4869) 'Alder
            .Splits(0).DisplayColumns(10).Width = MINCOLWIDTH * 1.8
            .Columns(11).Caption = LoadResString(4881) ' postnr
            .Splits(0).DisplayColumns(11).Width = MINCOLWIDTH
            .Columns(12).Caption = LoadResString(4894) ' kommune
            .Splits(0).DisplayColumns(12).Width = MINCOLWIDTH
            .Columns(13).Caption = LoadResString(4747) ' kjoenn
            .Splits(0).DisplayColumns(13).Width = MINCOLWIDTH
            .Columns(14).Caption = LoadResString(4732) ' Behdyr
            .Splits(0).DisplayColumns(14).Width = MINCOLWIDTH
            .Columns(15).Caption = LoadResString(4897) ' Sign
            .Splits(0).DisplayColumns(15).Width = MINCOLWIDTH
            .Columns(16).Caption = LoadResString(7203) 'ANTBER
            .Splits(0).DisplayColumns(16).Width = MINCOLWIDTH

            .Columns(18).Caption = LoadResString(4749) 'DT
            .Splits(0).DisplayColumns(18).Width = MINCOLWIDTH
            .Columns(19).Caption = LoadResString(4883) 'DS
            .Splits(0).DisplayColumns(19).Width = MINCOLWIDTH
            .Columns(20).Caption = LoadResString(4884) 'DT
            .Splits(0).DisplayColumns(20).Width = MINCOLWIDTH
            .Columns(21).Caption = LoadResString(4885) 'MT
            .Splits(0).DisplayColumns(21).Width = MINCOLWIDTH
            .Columns(22).Caption = LoadResString(4886) 'FT
            .Splits(0).DisplayColumns(22).Width = MINCOLWIDTH
            .Columns(23).Caption = LoadResString(4887) 'DMFT
            .Splits(0).DisplayColumns(23).Width = MINCOLWIDTH
            .Columns(24).Caption = LoadResString(4750) 'd0
            .Splits(0).DisplayColumns(24).Width = MINCOLWIDTH
            .Columns(25).Caption = LoadResString(4751) 'd1
            .Splits(0).DisplayColumns(25).Width = MINCOLWIDTH
            .Columns(26).Caption = LoadResString(4752) 'd2
            .Splits(0).DisplayColumns(26).Width = MINCOLWIDTH
            .Columns(27).Caption = LoadResString(4753) 'd3
            .Splits(0).DisplayColumns(27).Width = MINCOLWIDTH
            .Columns(28).Caption = LoadResString(4759) 'd4
            .Splits(0).DisplayColumns(28).Width = MINCOLWIDTH
            .Columns(29).Caption = LoadResString(4755) 'd5
            .Splits(0).DisplayColumns(29).Width = MINCOLWIDTH
            .Columns(30).Caption = LoadResString(4760) 'd6
            .Splits(0).DisplayColumns(30).Width = MINCOLWIDTH
            .Columns(31).Caption = LoadResString(4608) 'DF
            .Splits(0).DisplayColumns(31).Width = MINCOLWIDTH
            .Columns(32).Caption = LoadResString(4761) 'D1-2
            .Splits(0).DisplayColumns(32).Width = MINCOLWIDTH
            ' Columns 33 to 38, 40 and 41 use fixed text instead of resource strings, so editing
            ' the resources does not change these captions.
            .Columns(33).Caption = "DS"
            .Splits(0).DisplayColumns(33).Width = MINCOLWIDTH
            .Columns(34).Caption = "MS"
            .Splits(0).DisplayColumns(34).Width = MINCOLWIDTH
            .Columns(35).Caption = "FS"
            .Splits(0).DisplayColumns(35).Width = MINCOLWIDTH
            .Columns(36).Caption = "DMFS"
            .Splits(0).DisplayColumns(36).Width = MINCOLWIDTH
            ' Column 39 reuses resource 4864, the same caption as column 2, but only gets
            ' MINCOLWIDTH and is hidden in both grids. It is set between 36 and 37, but the order
            ' of these assignments has no effect.
            .Columns(39).Caption = LoadResString(4864) 'Journal nummer
            .Splits(0).DisplayColumns(39).Width = MINCOLWIDTH
            .Columns(37).Caption = "FS-a"
            .Splits(0).DisplayColumns(37).Width = MINCOLWIDTH
            .Columns(38).Caption = "DS-a"
            .Splits(0).DisplayColumns(38).Width = MINCOLWIDTH
            .Columns(40).Caption = "DFS"
            .Splits(0).DisplayColumns(40).Width = MINCOLWIDTH
            .Columns(41).Caption = "DFT"
            .Splits(0).DisplayColumns(41).Width = MINCOLWIDTH

            ' Every display column of split 0 is hidden first, so the grid shows only the columns
            ' switched back on below. The widths set above are kept and take effect when a column
            ' is shown. To add a column to the view, add a line after this loop, not before it, or
            ' the loop will hide it again.
            For Each dcol As C1.Win.C1TrueDBGrid.C1DisplayColumn In .Splits(0).DisplayColumns
                dcol.Visible = False
            Next
            ' only these columns should be visible
            .Splits(0).DisplayColumns(2).Visible = True
            ' Together with column 2 on the line above, the US grid shows columns 2, 3, 8, 10 and
            ' 15, keeping the grid's own column order.
            .Splits(0).DisplayColumns(3).Visible = True
            .Splits(0).DisplayColumns(8).Visible = True
            .Splits(0).DisplayColumns(10).Visible = True
            .Splits(0).DisplayColumns(15).Visible = True
            ' Name columns 4 and 5 show only when chkNavn is Checked, while Unchecked and
            ' Indeterminate both leave them hidden. The cast requires chkNavn to be a CheckBox at
            ' run time.
            If CType(chkNavn, System.Windows.Forms.CheckBox).CheckState = System.Windows.Forms.CheckState.Checked Then
                .Splits(0).DisplayColumns(4).Visible = True
                .Splits(0).DisplayColumns(5).Visible = True
            End If

            ' Frossen kolonne
            .Splits(0).AllowColMove = False
            ' Locking column moves and column selection in split 0 stops the user from dragging
            ' the columns out of the configured order.
            .Splits(0).AllowColSelect = False

            ' ExtendRightColumn stretches the last visible column to fill spare width, and
            ' AlternatingRowStyle styles every other row differently.
            .Splits(0).ExtendRightColumn = True
            .Splits(0).AlternatingRowStyle = True

        End With

        ' The EPI grid repeats the same footer sums from the same THStatBas values and counts, so
        ' both grids show identical totals. A change to one block has to be copied to the other to
        ' keep them in step.
        With Me.C1TDBGridChild2011EPI
            .Columns(2).FooterText = LoadResString(35) & ":"
            .Columns(3).FooterText = CStr(Patients)
            .Columns(8).FooterText = CStr(Treated)
            .Columns(9).FooterText = CStr(TreatedReady)
            .Columns(6).FooterText = CStr(NoThanks)
            .Columns(7).FooterText = CStr(NotShowedUp)

            .Columns(18).FooterText = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT + THStatBas.ST)
            .Columns(19).FooterText = CStr(THStatBas.ST) '"DS"
            .Columns(20).FooterText = CStr(THStatBas.DT) '"DT"
            .Columns(21).FooterText = CStr(THStatBas.MT) '"MT"
            .Columns(22).FooterText = CStr(THStatBas.FT) '"FT"
            .Columns(23).FooterText = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT)
            .Columns(24).FooterText = CStr(THStatBas.D0) '"t0"
            .Columns(25).FooterText = CStr(THStatBas.D1) '"t1"
            .Columns(26).FooterText = CStr(THStatBas.D2) '"t2"
            .Columns(27).FooterText = CStr(THStatBas.D3) '"t3"
            .Columns(28).FooterText = CStr(THStatBas.D4) '"t4",
            .Columns(29).FooterText = CStr(THStatBas.D5) '"t5"
            .Columns(30).FooterText = CStr(THStatBas.D6) '"t6"
            .Columns(31).FooterText = CStr(THStatBas.D_F_APROX) '"approxDF"
            .Columns(32).FooterText = CStr(THStatBas.D1_D2_APROX) '"approxD12"
            .Columns(33).FooterText = CStr(THStatBas.DS) '"DS",
            .Columns(34).FooterText = CStr(THStatBas.MS)  '"MS",
            .Columns(35).FooterText = CStr(THStatBas.FS)  '"FS",
            .Columns(36).FooterText = CStr(THStatBas.DMFS)  '"DMFS"
            .Columns(37).FooterText = CStr(THStatBas.FSa) '"FS-a"
            .Columns(38).FooterText = CStr(THStatBas.DSa) '"DS-a"
            '39 = Pasientnavn column
            .Columns(40).FooterText = CStr(THStatBas.DS + THStatBas.FS) '"DFS"
            .Columns(41).FooterText = CStr(THStatBas.DT + THStatBas.FT) '"DFT"

            ' Captions and widths match the US grid column for column and use the same resource
            ' numbers, so the two grids differ only in their inline labels and their visible set.
            .Columns(0).Caption = "RID"
            .Splits(0).DisplayColumns(0).Width = 0
            .Columns(1).Caption = "PID"
            .Splits(0).DisplayColumns(1).Width = 0
            .Columns(2).Caption = LoadResString(4864) 'Journal nummer
            .Splits(0).DisplayColumns(2).Width = MINCOLWIDTH * 1.3
            .Columns(3).Caption = LoadResString(4875) 'PersonNummer
            .Splits(0).DisplayColumns(3).Width = MINCOLWIDTH * 2.6
            .Columns(4).Caption = LoadResString(4865) 'Etternavn
            .Splits(0).DisplayColumns(4).Width = MINCOLWIDTH * 2.8
            .Columns(5).Caption = LoadResString(4866) 'Fornavn
            .Splits(0).DisplayColumns(5).Width = MINCOLWIDTH * 2.8
            .Columns(6).Caption = LoadResString(4876) 'Ingen vil finnes
            .Splits(0).DisplayColumns(6).Width = MINCOLWIDTH
            .Columns(7).Caption = LoadResString(4877) 'Malauten
            .Splits(0).DisplayColumns(7).Width = MINCOLWIDTH
            .Columns(8).Caption = LoadResString(4896)
            .Splits(0).DisplayColumns(8).Width = MINCOLWIDTH * 1.8
            .Columns(9).Caption = LoadResString(4878) 'Behandlingsklar
            .Splits(0).DisplayColumns(9).Width = MINCOLWIDTH * 1.8
            .Columns(10).Caption = LoadResString(4869) 'Alder
            .Splits(0).DisplayColumns(10).Width = MINCOLWIDTH * 1.8
            .Columns(11).Caption = LoadResString(4881) ' postnr
            .Splits(0).DisplayColumns(11).Width = MINCOLWIDTH
            .Columns(12).Caption = LoadResString(4894) ' kommune
            .Splits(0).DisplayColumns(12).Width = MINCOLWIDTH
            .Columns(13).Caption = LoadResString(4747) ' kjoenn
            .Splits(0).DisplayColumns(13).Width = MINCOLWIDTH
            .Columns(14).Caption = LoadResString(4732) ' Behdyr
            .Splits(0).DisplayColumns(14).Width = MINCOLWIDTH
            .Columns(15).Caption = LoadResString(4897) ' Sign
            .Splits(0).DisplayColumns(15).Width = MINCOLWIDTH
            .Columns(16).Caption = LoadResString(7203) 'ANTBER
            .Splits(0).DisplayColumns(16).Width = MINCOLWIDTH

            .Columns(18).Caption = LoadResString(4749) ' T
            .Splits(0).DisplayColumns(18).Width = MINCOLWIDTH
            .Columns(19).Caption = LoadResString(4883) ' T.C
            .Splits(0).DisplayColumns(19).Width = MINCOLWIDTH
            .Columns(20).Caption = LoadResString(4884) ' T.E
            .Splits(0).DisplayColumns(20).Width = MINCOLWIDTH
            .Columns(21).Caption = LoadResString(4885) ' T.F
            .Splits(0).DisplayColumns(21).Width = MINCOLWIDTH
            .Columns(22).Caption = LoadResString(4886) ' T.C fail
            .Splits(0).DisplayColumns(22).Width = MINCOLWIDTH
            .Columns(23).Caption = LoadResString(4887) ' T.E fail
            .Splits(0).DisplayColumns(23).Width = MINCOLWIDTH
            .Columns(24).Caption = LoadResString(4750) ' t0
            .Splits(0).DisplayColumns(24).Width = MINCOLWIDTH
            .Columns(25).Caption = LoadResString(4751) ' t1
            .Splits(0).DisplayColumns(25).Width = MINCOLWIDTH
            .Columns(26).Caption = LoadResString(4752) ' t2
            .Splits(0).DisplayColumns(26).Width = MINCOLWIDTH
            .Columns(27).Caption = LoadResString(4753) 'y3
            .Splits(0).DisplayColumns(27).Width = MINCOLWIDTH
            .Columns(28).Caption = LoadResString(4759) 'y4
            .Splits(0).DisplayColumns(28).Width = MINCOLWIDTH
            .Columns(29).Caption = LoadResString(4755) 'y5
            .Splits(0).DisplayColumns(29).Width = MINCOLWIDTH
            .Columns(30).Caption = LoadResString(4760) 'y6
            .Splits(0).DisplayColumns(30).Width = MINCOLWIDTH
            .Columns(31).Caption = LoadResString(4608) 'yF
            .Splits(0).DisplayColumns(31).Width = MINCOLWIDTH
            .Columns(32).Caption = LoadResString(4761) 'yS
            .Splits(0).DisplayColumns(32).Width = MINCOLWIDTH
            .Columns(33).Caption = "DS"
            .Splits(0).DisplayColumns(33).Width = MINCOLWIDTH
            .Columns(34).Caption = "MS"
            .Splits(0).DisplayColumns(34).Width = MINCOLWIDTH
            .Columns(35).Caption = "FS"
            .Splits(0).DisplayColumns(35).Width = MINCOLWIDTH
            .Columns(36).Caption = "DMFS"
            .Splits(0).DisplayColumns(36).Width = MINCOLWIDTH
            .Columns(39).Caption = LoadResString(4864) 'Journal nummer
            .Splits(0).DisplayColumns(39).Width = MINCOLWIDTH
            .Columns(37).Caption = "FS-a"
            .Splits(0).DisplayColumns(37).Width = MINCOLWIDTH
            .Columns(38).Caption = "DS-a"
            .Splits(0).DisplayColumns(38).Width = MINCOLWIDTH

            .Columns(40).Caption = "DFS"
            .Splits(0).DisplayColumns(40).Width = MINCOLWIDTH
            .Columns(41).Caption = "DFT"
            .Splits(0).DisplayColumns(41).Width = MINCOLWIDTH


            ' As in the US grid, all columns of split 0 are hidden before the EPI set is switched
            ' on, so any column not listed after this loop stays hidden.
            For Each dcol As C1.Win.C1TrueDBGrid.C1DisplayColumn In .Splits(0).DisplayColumns
                dcol.Visible = False
            Next
            ' only these columns should be visible
            .Splits(0).DisplayColumns(2).Visible = True
            .Splits(0).DisplayColumns(3).Visible = True
            ' The EPI grid shows a different set, columns 2, 3, 14, 36, 37, 38, 40 and 41. Here
            ' the sums in footers 40 and 41 and the DMFS total in 36 are visible, while the
            ' Treated count in column 8 is not.
            .Splits(0).DisplayColumns(40).Visible = True
            .Splits(0).DisplayColumns(41).Visible = True
            .Splits(0).DisplayColumns(36).Visible = True
            .Splits(0).DisplayColumns(38).Visible = True

            .Splits(0).DisplayColumns(37).Visible = True
            .Splits(0).DisplayColumns(14).Visible = True


            ' The same rule as in the US grid applies: names appear only when chkNavn is Checked,
            ' not when it is Unchecked or Indeterminate.
            If CType(chkNavn, System.Windows.Forms.CheckBox).CheckState = System.Windows.Forms.CheckState.Checked Then
                .Splits(0).DisplayColumns(4).Visible = True
                .Splits(0).DisplayColumns(5).Visible = True
            End If

            ' Frossen kolonne
            .Splits(0).AllowColMove = False
            .Splits(0).AllowColSelect = False

            ' Split 0 of the EPI grid gets the same column locking, right-column stretching and
            ' alternating row style as the US grid.
            .Splits(0).ExtendRightColumn = True
            .Splits(0).AlternatingRowStyle = True

        End With

    End Sub

#End Region

End Class
