' Fills in the footer totals, column captions, widths and visibility of two report grids,
' C1TDBGridChild2011US and C1TDBGridChild2011EPI, from one set of counts. The five counts come in
' as parameters, and the remaining figures are read from the shared THStatBas object, which must
' already hold the current results before the call. Both grids get identical footers, captions and
' widths; the only difference between the two blocks is which columns end up visible. Indexing
' goes up to 48, so each grid must already have at least 49 columns when this runs.
#Region "Imports"
Imports System.Math
Imports System.Convert
Imports Microsoft.VisualBasic.Compatibility
Imports C1.Win.C1TrueDBGrid
Imports OPUS.UI.General
Imports Rallavik.BusinessLogic


#End Region

Partial Friend Class frmRptTHD
    Inherits OPUS.UI.General.frmBase

#Region "Fields"


#End Region

#Region "Procedures"

    ''' <summary>
    ''' The five counts are only read and turned into footer text with CStr; nothing is written back
    ''' to the caller, so passing them ByRef has no effect on the result. NotShowedUp is an Integer
    ''' while the others are Long, and CStr handles both the same way.
    ''' </summary>
    Private Sub TranslateChild2011Grids(ByRef Patients As Long, ByRef Treated As Long, ByRef TreatedReady As Long, ByRef NoThanks As Long, ByRef NotShowedUp As Integer)

        With C1TDBGridChild2011US
            ' The footer row puts a label from resource 35 plus a colon under column 2, and the
            ' counts go under their matching columns. Footers are set on hidden columns too, so a
            ' value appears as soon as its column is made visible.
            .Columns.Item(2).FooterText = LoadResString(35) & ":"
            .Columns.Item(3).FooterText = CStr(Patients)
            .Columns.Item(10).FooterText = CStr(Treated)
            .Columns.Item(11).FooterText = CStr(TreatedReady)
            .Columns.Item(6).FooterText = CStr(NoThanks)
            .Columns.Item(7).FooterText = CStr(NotShowedUp)

            ' Column 23 shows the sum of four THStatBas fields and column 28 the same sum without
            ' ST. For example, DT=3, MT=1, FT=2 and ST=4 gives "10" in column 23 and "6" in column
            ' 28.
            .Columns.Item(23).FooterText = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT + THStatBas.ST)
            .Columns.Item(24).FooterText = CStr(THStatBas.ST)
            .Columns.Item(25).FooterText = CStr(THStatBas.DT)
            .Columns.Item(26).FooterText = CStr(THStatBas.MT)
            ' The two approximation fields are shown exactly as stored on THStatBas. The formulas
            ' in the caption comments further down are not computed anywhere in this method.
            .Columns.Item(27).FooterText = CStr(THStatBas.FT)
            .Columns.Item(28).FooterText = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT)

            .Columns.Item(30).FooterText = CStr(THStatBas.D0)
            .Columns.Item(31).FooterText = CStr(THStatBas.D1)
            .Columns.Item(32).FooterText = CStr(THStatBas.D2)
            .Columns.Item(33).FooterText = CStr(THStatBas.D3)
            .Columns.Item(34).FooterText = CStr(THStatBas.D4)
            .Columns.Item(35).FooterText = CStr(THStatBas.D5)
            .Columns.Item(36).FooterText = CStr(THStatBas.D6)
            .Columns.Item(37).FooterText = CStr(THStatBas.D_F_APROX)
            .Columns.Item(38).FooterText = CStr(THStatBas.D1_D2_APROX)
            .Columns.Item(39).FooterText = CStr(THStatBas.DS)
            .Columns.Item(40).FooterText = CStr(THStatBas.MS)
            .Columns.Item(41).FooterText = CStr(THStatBas.FS)
            .Columns.Item(42).FooterText = CStr(THStatBas.DMFS)
            .Columns.Item(43).FooterText = CStr(THStatBas.FSa)
            .Columns.Item(44).FooterText = CStr(THStatBas.DSa)
            ' Columns 47 and 48 get pairwise sums. With DS=2 and FS=5 column 47 reads "7", and
            ' with DT=3 and FT=2 column 48 reads "5".
            .Columns.Item(47).FooterText = CStr(THStatBas.DS + THStatBas.FS)
            .Columns.Item(48).FooterText = CStr(THStatBas.DT + THStatBas.FT)

            ' RID and PID get zero width, so their values stay in the grid data without taking
            ' screen space. The hide-all loop below also makes them invisible.
            .Columns.Item(0).Caption = "RID"
            .Splits(0).DisplayColumns.Item(0).Width = 0
            .Columns.Item(1).Caption = "PID"
            .Splits(0).DisplayColumns.Item(1).Width = 0
            .Columns.Item(2).Caption = LoadResString(4864) 'hist
            ' Widths are multiples of MINCOLWIDTH rounded by CInt. With MINCOLWIDTH = 50, column 2
            ' gets 65, column 3 gets 130, the name columns get 140 and columns 10 to 12 get 90.
            ' Every other column gets exactly MINCOLWIDTH.
            .Splits(0).DisplayColumns.Item(2).Width = CInt(MINCOLWIDTH * 1.3)
            .Columns.Item(3).Caption = LoadResString(4875) 'resultat
            .Splits(0).DisplayColumns.Item(3).Width = CInt(MINCOLWIDTH * 2.6)

            .Columns.Item(4).Caption = LoadResString(4865) 'fornavn
            .Splits(0).DisplayColumns.Item(4).Width = CInt(MINCOLWIDTH * 2.8)
            .Columns.Item(5).Caption = LoadResString(4866) 'etternavn
            .Splits(0).DisplayColumns.Item(5).Width = CInt(MINCOLWIDTH * 2.8)

            .Columns.Item(6).Caption = LoadResString(4876) 'ikke aktuell
            .Splits(0).DisplayColumns.Item(6).Width = MINCOLWIDTH
            .Columns.Item(7).Caption = LoadResString(4877) 'ikke møtt
            .Splits(0).DisplayColumns.Item(7).Width = MINCOLWIDTH

            .Columns.Item(10).Caption = LoadResString(4896) 'fremmøtt
            .Splits(0).DisplayColumns.Item(10).Width = CInt(MINCOLWIDTH * 1.8)
            .Columns.Item(11).Caption = LoadResString(4878) 'behandlet
            .Splits(0).DisplayColumns.Item(11).Width = CInt(MINCOLWIDTH * 1.8)

            .Columns.Item(12).Caption = LoadResString(4869) 'tid
            .Splits(0).DisplayColumns.Item(12).Width = CInt(MINCOLWIDTH * 1.8)

            .Columns.Item(13).Caption = LoadResString(4881) 'varsel
            .Splits(0).DisplayColumns.Item(13).Width = MINCOLWIDTH
            .Columns.Item(14).Caption = LoadResString(4894) 'oppringt
            .Splits(0).DisplayColumns.Item(14).Width = MINCOLWIDTH
            .Columns.Item(15).Caption = LoadResString(4747) 'Brev
            .Splits(0).DisplayColumns.Item(15).Width = MINCOLWIDTH
            .Columns.Item(16).Caption = LoadResString(4732) 'telefon
            .Splits(0).DisplayColumns.Item(16).Width = MINCOLWIDTH
            .Columns.Item(17).Caption = LoadResString(4897) 'rappell
            .Splits(0).DisplayColumns.Item(17).Width = MINCOLWIDTH
            .Columns.Item(19).Caption = LoadResString(7203)     'SMS

            .Splits(0).DisplayColumns.Item(19).Width = MINCOLWIDTH

            ' The count columns 23 to 28 line up with the footer sums set above, so changing a
            ' caption here without changing its footer would mislabel a total.
            .Columns.Item(23).Caption = LoadResString(4749) '∑ 
            .Splits(0).DisplayColumns.Item(23).Width = MINCOLWIDTH
            .Columns.Item(24).Caption = LoadResString(4883) 'S
            .Splits(0).DisplayColumns.Item(24).Width = MINCOLWIDTH
            .Columns.Item(25).Caption = LoadResString(4884) 'D
            .Splits(0).DisplayColumns.Item(25).Width = MINCOLWIDTH
            .Columns.Item(26).Caption = LoadResString(4885) 'M
            .Splits(0).DisplayColumns.Item(26).Width = MINCOLWIDTH
            .Columns.Item(27).Caption = LoadResString(4886) 'F
            .Splits(0).DisplayColumns.Item(27).Width = MINCOLWIDTH
            .Columns.Item(28).Caption = LoadResString(4887) 'T
            .Splits(0).DisplayColumns.Item(28).Width = MINCOLWIDTH

            .Columns.Item(30).Caption = LoadResString(4750) 'D0
            .Splits(0).DisplayColumns.Item(30).Width = MINCOLWIDTH
            .Columns.Item(31).Caption = LoadResString(4751) 'D1
            .Splits(0).DisplayColumns.Item(31).Width = MINCOLWIDTH
            .Columns.Item(32).Caption = LoadResString(4752) 'D2
            .Splits(0).DisplayColumns.Item(32).Width = MINCOLWIDTH
            .Columns.Item(33).Caption = LoadResString(4753) 'D3
            .Splits(0).DisplayColumns.Item(33).Width = MINCOLWIDTH
            .Columns.Item(34).Caption = LoadResString(4759) 'D4
            .Splits(0).DisplayColumns.Item(34).Width = MINCOLWIDTH
            .Columns.Item(35).Caption = LoadResString(4755) 'D5
            .Splits(0).DisplayColumns.Item(35).Width = MINCOLWIDTH
            .Columns.Item(36).Caption = LoadResString(4760) 'D6
            .Splits(0).DisplayColumns.Item(36).Width = MINCOLWIDTH
            .Columns.Item(37).Caption = LoadResString(4608) '((D5 - D4) + (D4 - D0)) / 2
            .Splits(0).DisplayColumns.Item(37).Width = MINCOLWIDTH
            .Columns.Item(38).Caption = LoadResString(4761)   '(D1 - D2) * 2
            .Splits(0).DisplayColumns.Item(38).Width = MINCOLWIDTH
            .Columns.Item(39).Caption = "DS"
            .Splits(0).DisplayColumns.Item(39).Width = MINCOLWIDTH
            .Columns.Item(40).Caption = "MS"
            .Splits(0).DisplayColumns.Item(40).Width = MINCOLWIDTH
            .Columns.Item(41).Caption = "FS"
            .Splits(0).DisplayColumns.Item(41).Width = MINCOLWIDTH
            .Columns.Item(42).Caption = "DMFS"
            .Splits(0).DisplayColumns.Item(42).Width = MINCOLWIDTH
            ' Column 46 uses the same resource as column 2. Neither block below ever makes it
            ' visible.
            .Columns.Item(46).Caption = LoadResString(4864) 'hist
            .Splits(0).DisplayColumns.Item(46).Width = MINCOLWIDTH

            ' These captions are literal strings rather than LoadResString lookups, so they stay
            ' the same whatever resource strings are loaded.
            .Columns.Item(43).Caption = "FS-a"
            .Splits(0).DisplayColumns.Item(43).Width = MINCOLWIDTH
            .Columns.Item(44).Caption = "DS-a"
            .Splits(0).DisplayColumns.Item(44).Width = MINCOLWIDTH
            .Columns.Item(47).Caption = "DFS"
            .Splits(0).DisplayColumns.Item(47).Width = MINCOLWIDTH
            .Columns.Item(48).Caption = "DFT"
            .Splits(0).DisplayColumns.Item(48).Width = MINCOLWIDTH

            ' Every column is hidden first and then a chosen few are re-shown. This loop must come
            ' before the Visible = True lines, or it would undo them. Widths set above stay on
            ' hidden columns and take effect once a column is shown.
            For Each column As C1.Win.C1TrueDBGrid.C1DisplayColumn In .Splits(0).DisplayColumns
                column.Visible = False 'skjuler alle kolonnene først 
            Next column

            ' In this grid only columns 2, 3, 10, 12 and 17 are shown. The footers written for
            ' columns 6, 7, 11 and 23 to 48 stay hidden.
            .Splits(0).DisplayColumns.Item(2).Visible = True
            .Splits(0).DisplayColumns.Item(3).Visible = True
            .Splits(0).DisplayColumns.Item(10).Visible = True
            .Splits(0).DisplayColumns.Item(12).Visible = True
            .Splits(0).DisplayColumns.Item(17).Visible = True
            'Show Lname and Fname
            If chkNavn.CheckState = CheckState.Checked Then
                ' The name columns are shown only while chkNavn is checked. If the box is cleared
                ' and the method runs again, the hide-all loop keeps them hidden.
                .Splits(0).DisplayColumns.Item(4).Visible = True
                .Splits(0).DisplayColumns.Item(5).Visible = True
            End If

            ' Column moving and column selection are switched off, so users cannot change the
            ' column layout set above.
            .Splits(0).AllowColMove = False
            .Splits(0).AllowColSelect = False
            ' The rightmost visible column is stretched into any leftover width, so its final
            ' width can differ from the MINCOLWIDTH-based value set above.
            .Splits(0).ExtendRightColumn = True 'auto expand column to fill area of widgets

            'Discount selected alternate row style
            .Splits(0).AlternatingRowStyle = True

        End With

        ' The second grid repeats the same footers, captions and widths. If either block is
        ' changed, the other has to be changed the same way for the two grids to keep matching
        ' labels and totals.
        With C1TDBGridChild2011EPI

            ' The same parameter values and THStatBas figures are used as for the first grid, so
            ' both footers show identical numbers.
            .Columns.Item(2).FooterText = LoadResString(35) & ":"
            .Columns.Item(3).FooterText = CStr(Patients)
            .Columns.Item(10).FooterText = CStr(Treated)
            .Columns.Item(11).FooterText = CStr(TreatedReady)
            .Columns.Item(6).FooterText = CStr(NoThanks)
            .Columns.Item(7).FooterText = CStr(NotShowedUp)

            .Columns.Item(23).FooterText = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT + THStatBas.ST)
            .Columns.Item(24).FooterText = CStr(THStatBas.ST)
            .Columns.Item(25).FooterText = CStr(THStatBas.DT)
            .Columns.Item(26).FooterText = CStr(THStatBas.MT)
            .Columns.Item(27).FooterText = CStr(THStatBas.FT)
            .Columns.Item(28).FooterText = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT)

            .Columns.Item(30).FooterText = CStr(THStatBas.D0)
            .Columns.Item(31).FooterText = CStr(THStatBas.D1)
            .Columns.Item(32).FooterText = CStr(THStatBas.D2)
            .Columns.Item(33).FooterText = CStr(THStatBas.D3)
            .Columns.Item(34).FooterText = CStr(THStatBas.D4)
            .Columns.Item(35).FooterText = CStr(THStatBas.D5)
            .Columns.Item(36).FooterText = CStr(THStatBas.D6)
            .Columns.Item(37).FooterText = CStr(THStatBas.D_F_APROX)
            .Columns.Item(38).FooterText = CStr(THStatBas.D1_D2_APROX)
            .Columns.Item(39).FooterText = CStr(THStatBas.DS)
            .Columns.Item(40).FooterText = CStr(THStatBas.MS)
            .Columns.Item(41).FooterText = CStr(THStatBas.FS)
            .Columns.Item(42).FooterText = CStr(THStatBas.DMFS)
            .Columns.Item(43).FooterText = CStr(THStatBas.FSa)
            .Columns.Item(44).FooterText = CStr(THStatBas.DSa)
            .Columns.Item(47).FooterText = CStr(THStatBas.DS + THStatBas.FS)
            .Columns.Item(48).FooterText = CStr(THStatBas.DT + THStatBas.FT)

            ' Identifier columns get zero width here too.
            .Columns.Item(0).Caption = "RID"
            .Splits(0).DisplayColumns.Item(0).Width = 0
            .Columns.Item(1).Caption = "PID"
            .Splits(0).DisplayColumns.Item(1).Width = 0
            .Columns.Item(2).Caption = LoadResString(4864) 'hist
            .Splits(0).DisplayColumns.Item(2).Width = CInt(MINCOLWIDTH * 1.3)
            .Columns.Item(3).Caption = LoadResString(4875) 'resultat
            .Splits(0).DisplayColumns.Item(3).Width = CInt(MINCOLWIDTH * 2.6)

            .Columns.Item(4).Caption = LoadResString(4865) 'fornavn
            .Splits(0).DisplayColumns.Item(4).Width = CInt(MINCOLWIDTH * 2.8)
            .Columns.Item(5).Caption = LoadResString(4866) 'etternavn
            .Splits(0).DisplayColumns.Item(5).Width = CInt(MINCOLWIDTH * 2.8)

            .Columns.Item(6).Caption = LoadResString(4876) 'ikke aktuell
            .Splits(0).DisplayColumns.Item(6).Width = MINCOLWIDTH
            .Columns.Item(7).Caption = LoadResString(4877) 'ikke møtt
            .Splits(0).DisplayColumns.Item(7).Width = MINCOLWIDTH

            .Columns.Item(10).Caption = LoadResString(4896) 'fremmøtt
            .Splits(0).DisplayColumns.Item(10).Width = CInt(MINCOLWIDTH * 1.8)
            .Columns.Item(11).Caption = LoadResString(4878) 'behandlet
            .Splits(0).DisplayColumns.Item(11).Width = CInt(MINCOLWIDTH * 1.8)

            .Columns.Item(12).Caption = LoadResString(4869) 'tid
            .Splits(0).DisplayColumns.Item(12).Width = CInt(MINCOLWIDTH * 1.8)

            .Columns.Item(13).Caption = LoadResString(4881) 'varsel
            .Splits(0).DisplayColumns.Item(13).Width = MINCOLWIDTH
            .Columns.Item(14).Caption = LoadResString(4894) 'oppringt
            .Splits(0).DisplayColumns.Item(14).Width = MINCOLWIDTH
            .Columns.Item(15).Caption = LoadResString(4747) 'Brev
            .Splits(0).DisplayColumns.Item(15).Width = MINCOLWIDTH
            .Columns.Item(16).Caption = LoadResString(4732) 'telefon
            .Splits(0).DisplayColumns.Item(16).Width = MINCOLWIDTH
            .Columns.Item(17).Caption = LoadResString(4897) 'rappell
            .Splits(0).DisplayColumns.Item(17).Width = MINCOLWIDTH
            ' In this block the SMS column's width line follows its caption directly. The result
            ' is the same as in the first grid.
            .Columns.Item(19).Caption = LoadResString(7203)     'SMS
            .Splits(0).DisplayColumns.Item(19).Width = MINCOLWIDTH

            .Columns.Item(23).Caption = LoadResString(4749) '∑ 
            .Splits(0).DisplayColumns.Item(23).Width = MINCOLWIDTH
            .Columns.Item(24).Caption = LoadResString(4883) 'S
            .Splits(0).DisplayColumns.Item(24).Width = MINCOLWIDTH
            .Columns.Item(25).Caption = LoadResString(4884) 'D
            .Splits(0).DisplayColumns.Item(25).Width = MINCOLWIDTH
            .Columns.Item(26).Caption = LoadResString(4885) 'M
            .Splits(0).DisplayColumns.Item(26).Width = MINCOLWIDTH
            .Columns.Item(27).Caption = LoadResString(4886) 'F
            .Splits(0).DisplayColumns.Item(27).Width = MINCOLWIDTH
            .Columns.Item(28).Caption = LoadResString(4887) 'T
            .Splits(0).DisplayColumns.Item(28).Width = MINCOLWIDTH

            .Columns.Item(30).Caption = LoadResString(4750) 'D0
            .Splits(0).DisplayColumns.Item(30).Width = MINCOLWIDTH
            .Columns.Item(31).Caption = LoadResString(4751) 'D1
            .Splits(0).DisplayColumns.Item(31).Width = MINCOLWIDTH
            .Columns.Item(32).Caption = LoadResString(4752) 'D2
            .Splits(0).DisplayColumns.Item(32).Width = MINCOLWIDTH
            .Columns.Item(33).Caption = LoadResString(4753) 'D3
            .Splits(0).DisplayColumns.Item(33).Width = MINCOLWIDTH
            .Columns.Item(34).Caption = LoadResString(4759) 'D4
            .Splits(0).DisplayColumns.Item(34).Width = MINCOLWIDTH
            .Columns.Item(35).Caption = LoadResString(4755) 'D5
            .Splits(0).DisplayColumns.Item(35).Width = MINCOLWIDTH
            .Columns.Item(36).Caption = LoadResString(4760) 'D6
            .Splits(0).DisplayColumns.Item(36).Width = MINCOLWIDTH
            .Columns.Item(37).Caption = LoadResString(4608) '((D5 - D4) + (D4 - D0)) / 2
            .Splits(0).DisplayColumns.Item(37).Width = MINCOLWIDTH
            .Columns.Item(38).Caption = LoadResString(4761)   '(D1 - D2) * 2
            .Splits(0).DisplayColumns.Item(38).Width = MINCOLWIDTH
            .Columns.Item(39).Caption = "DS"
            .Splits(0).DisplayColumns.Item(39).Width = MINCOLWIDTH
            .Columns.Item(40).Caption = "MS"
            .Splits(0).DisplayColumns.Item(40).Width = MINCOLWIDTH
            .Columns.Item(41).Caption = "FS"
            .Splits(0).DisplayColumns.Item(41).Width = MINCOLWIDTH
            .Columns.Item(42).Caption = "DMFS"
            .Splits(0).DisplayColumns.Item(42).Width = MINCOLWIDTH
            ' As in the first grid, column 46 is given a caption and width but is never made
            ' visible.
            .Columns.Item(46).Caption = LoadResString(4864) 'hist
            .Splits(0).DisplayColumns.Item(46).Width = MINCOLWIDTH

            .Columns.Item(43).Caption = "FS-a"
            .Splits(0).DisplayColumns.Item(43).Width = MINCOLWIDTH
            .Columns.Item(44).Caption = "DS-a"
            .Splits(0).DisplayColumns.Item(44).Width = MINCOLWIDTH
            .Columns.Item(47).Caption = "DFS"
            .Splits(0).DisplayColumns.Item(47).Width = MINCOLWIDTH
            .Columns.Item(48).Caption = "DFT"
            .Splits(0).DisplayColumns.Item(48).Width = MINCOLWIDTH

            ' Visible Columns
            For Each column As C1.Win.C1TrueDBGrid.C1DisplayColumn In .Splits(0).DisplayColumns
                ' The same reset runs for this grid. It must stay ahead of the Visible = True
                ' lines below, which pick this grid's own set of columns.
                column.Visible = False 'skjuler alle kolonnene først 
            Next column

            ' This grid shows columns 2, 3, 16, 42, 43, 44, 47 and 48, so the DFS and DFT sums and
            ' the DMFS, FS-a and DS-a footers are visible here. The attendance columns 10, 12 and
            ' 17 stay hidden. The order of these lines does not matter, since each only sets a
            ' flag.
            .Splits(0).DisplayColumns.Item(2).Visible = True
            .Splits(0).DisplayColumns.Item(3).Visible = True
            .Splits(0).DisplayColumns.Item(47).Visible = True
            .Splits(0).DisplayColumns.Item(48).Visible = True
            .Splits(0).DisplayColumns.Item(42).Visible = True
            .Splits(0).DisplayColumns.Item(44).Visible = True
            .Splits(0).DisplayColumns.Item(43).Visible = True
            .Splits(0).DisplayColumns.Item(16).Visible = True

            'Show Lname and Fname
            If chkNavn.CheckState = CheckState.Checked Then
                ' The name columns follow the same chkNavn rule as in the first grid.
                .Splits(0).DisplayColumns.Item(4).Visible = True
                .Splits(0).DisplayColumns.Item(5).Visible = True
            End If

            ' The same split settings as the first grid keep the two grids behaving alike once
            ' displayed.
            .Splits(0).AllowColMove = False
            .Splits(0).AllowColSelect = False
            .Splits(0).ExtendRightColumn = True
            'Discount selected alternate row style
            .Splits(0).AlternatingRowStyle = True

        End With 'C1TDBGridChild2011EPI

    End Sub

#End Region


End Class
