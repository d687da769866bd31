' Left out: members moved unchanged out of frmHenvList.vb; each waits for what its note names.
Partial Friend Class frmHenvList
    ' From frmHenvList.vb: BC30002 Type 'HenvNy' is not defined (the referral window is left out, Henvny.*)
    Private Sub TDBGrid_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TDBGrid.DoubleClick
        On Error Resume Next

        ' A row with no patient ID opens no patient. If PasVelg returns False, the document form
        ' is not opened either.
        If TDBGrid.Columns(GridCons.cPID).CellValue(TDBGrid.Row) <> "" Then
            If Not PasVelg(CInt(TDBGrid.Columns(GridCons.cPID).CellValue(TDBGrid.Row)), False) Then
                Exit Sub
            End If
        End If

        Select Case True
            Case optOption.Item(0).Checked 'sendte henvisninger 
                ' Val returns 0 for an empty or non-numeric cell, so rows without a stored
                ' document ID are skipped.
                If Val(TDBGrid.Columns(GridCons.cJRID).CellValue(TDBGrid.Row)) > 0 Then
                    Dim frm As HenvNy = New HenvNy
                    frm.ID = CInt(TDBGrid.Columns(GridCons.cJRID).CellValue(TDBGrid.Row))
                    ' The journal code comes from the hidden JRKode column filled in the fetch
                    ' loop.
                    frm.oKode = CInt(TDBGrid.Columns(GridCons.cJRKode).CellValue(TDBGrid.Row))
                    frm.ShowDialog()
                    frm.Dispose()
                End If
            Case optOption.Item(4).Checked 'sendte tekniker bestillinger
                If Val(TDBGrid.Columns(GridCons.cJRID).CellValue(TDBGrid.Row)) > 0 Then
                    Dim frm As frm_Tekniker = New frm_Tekniker
                    frm.ID = CInt(TDBGrid.Columns(GridCons.cJRID).CellValue(TDBGrid.Row))
                    frm.ShowDialog()
                    frm.Dispose()
                End If
        End Select
    End Sub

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

    ' From frmHenvList.vb: BC30456 'StartPreRequest' is not a member of 'Svensk' (left out)
    Private Sub mListRemissGetFHP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mListRemissGetFHP.Click
        Try
            Dim bRecallFHP As Boolean = False
            ' The request is treated as a recall when it was registered on an earlier day or by
            ' another clinic than pubCID. The date cell is parsed back from a short-date string in
            ' the current culture.
            If CDate(TDBGrid(CType(cmnuRightclick.Tag, Integer), GridCons.cDato)) <> Date.Today Then bRecallFHP = True
            If CType(TDBGrid(CType(cmnuRightclick.Tag, Integer), GridCons.cJRID), Integer) <> pubCID Then bRecallFHP = True
            ' 200807 rows open the claim in the TVR2008 view with the row's patient. All other
            ' rows go through the Swedish pre-assessment request.
            If IkkeNullTall(TDBGrid(CType(cmnuRightclick.Tag, Integer), GridCons.cInsuranceSystem)) = 200807 Then
                Dim thePatInfo As OPUS.Global.PatientHandler = New OPUS.Global.PatientHandler(CInt(DataKonv.IkkeNullTall(CInt(TDBGrid(CType(cmnuRightclick.Tag, Integer), GridCons.cPID)))))
                OpusGlobal.Instance.OpenTVR2008(Nothing, New OpusTVR2008EventArgs(CInt(IkkeNullTall(CInt(TDBGrid(CType(cmnuRightclick.Tag, Integer), GridCons.cTil)))), thePatInfo, 3))
            Else
                Call Svensk.StartPreRequest(bRecallFHP, CInt(IkkeNullTall(CInt(TDBGrid(CType(cmnuRightclick.Tag, Integer), GridCons.cTil)))), "")
            End If

        Catch ex As Exception
            VisErr(Me, ex, "frmHenvList.mListRemissGetFHP_Click")
        End Try
    End Sub

    ' From frmHenvList.vb: BC30456 'PrintSEPreRequest' is not a member of 'Svensk'
    Private Sub mListRemissReprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mListRemissReprint.Click
        Try
            Svensk.PrintSEPreRequest(CInt(IkkeNullTall(CInt(TDBGrid(CType(cmnuRightclick.Tag, Integer), GridCons.cTil)))))
        Catch ex As Exception
            VisErr(Me, ex, "frmHenvList.mListRemissReprint_Click")
        End Try
    End Sub

End Class
