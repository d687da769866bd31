' Left out: members moved unchanged out of frmHenvList.vb; each waits for what its note names.
' Re-checked s7-T: TDBGrid_DoubleClick, mListRemissGetFHP_Click and mListRemissReprint_Click (frmHenvList.vb) came back. 1 wait; first errors: TDBGrid_HeadClick: BC30456 'AT_XDATE_CURRENT_CULTURE' is not a member of 'OPUSXarrayDB.XTYPE'.
Partial Friend Class frmHenvList
    ' From frmHenvList.vb: BC30456 'AT_XDATE_CURRENT_CULTURE' is not a member of 'OPUSXarrayDB.XTYPE' (049; nor AT_XSTRING_CURRENT_CULTURE)
    ''' <summary>
    ''' TDBGrid.Tag records the last sorted column and its direction. The first click on a column
    ''' sorts ascending. A second click on the same column sorts descending. For example, clicking
    ''' column 7 gives "A7" (ascending), again gives "D7" (descending), and a third time gives "A7"
    ''' again.
    ''' </summary>
    Private Sub TDBGrid_HeadClick(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles TDBGrid.HeadClick

        Try
            Dim nDirection As Short
            If TDBGrid.Tag = "A" & e.ColIndex Then
                nDirection = 1
                TDBGrid.Tag = "D" & e.ColIndex
            Else
                nDirection = 0
                TDBGrid.Tag = "A" & e.ColIndex
            End If

            Select Case e.ColIndex
                ' Columns 2 and 3 hold short-date strings. They are compared as dates in the
                ' current culture, so the order is by date and not by text.
                Case GridCons.cDato, GridCons.cepikrise
                    _arrGrid.QuickSort(0, _arrGrid.UpperBound, e.ColIndex, nDirection, OPUS.Rome.Service.OPUSXarrayDB.XTYPE.AT_XDATE_CURRENT_CULTURE)
                Case Else
                    _arrGrid.QuickSort(0, _arrGrid.UpperBound, e.ColIndex, nDirection, OPUS.Rome.Service.OPUSXarrayDB.XTYPE.AT_XSTRING_CURRENT_CULTURE)
            End Select
        Catch ex As Exception
            VisErr(Me, ex, "frmHenvList.TDBGrid_HeadClick")
        End Try
    End Sub

End Class
