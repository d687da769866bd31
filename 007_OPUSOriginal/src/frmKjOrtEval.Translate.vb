' Fills the form's caption, its two buttons, the three tab titles, the frames and the many labels
' and text elements with localized strings from the resource table through
' UpgradeSupport.LoadResString. Several captions are assembled from a shared prefix (resource
' 6116), a number from 1 to 3 and a colon.
Partial Friend Class frmKjOrtEval
    Inherits OPUS.UI.General.frmBase

    Private Sub Translate()
        ' Any failed resource lookup or missing control index is skipped, so the assignments after
        ' it still run and that control keeps its existing text.
        On Error Resume Next
        Me.Text = UpgradeSupport.LoadResString(6071)

        cmdOK.Text = UpgradeSupport.LoadResString(3)
        cmdClose.Text = UpgradeSupport.LoadResString(2)

        SSTab1.TabPages(0).Text = UpgradeSupport.LoadResString(6072)
        SSTab1.TabPages(1).Text = UpgradeSupport.LoadResString(6073)
        SSTab1.TabPages(2).Text = UpgradeSupport.LoadResString(6074)
        Label7.Text = UpgradeSupport.LoadResString(6075)
        Label8.Text = UpgradeSupport.LoadResString(6076)

        Label10.Text = UpgradeSupport.LoadResString(6077)
        Label11.Text = UpgradeSupport.LoadResString(6078)
        Label12.Text = UpgradeSupport.LoadResString(6079)
        Label13.Text = UpgradeSupport.LoadResString(6080)
        Label14.Text = UpgradeSupport.LoadResString(6081)
        Label15.Text = UpgradeSupport.LoadResString(6082)
        Label16.Text = UpgradeSupport.LoadResString(6083)
        Label17.Text = UpgradeSupport.LoadResString(6084)

        Frame3.Text = UpgradeSupport.LoadResString(6085)

        ' Each caption reads prefix, space, number, colon, then its own text; if 6116 yielded "A"
        ' and 6086 yielded "B", element 22 would show "A 3:B". Elements 22, 21 and 20 take numbers
        ' 3, 2 and 1.
        TekstInnhold(22).Text = UpgradeSupport.LoadResString(6116) & " 3:" & UpgradeSupport.LoadResString(6086)
        TekstInnhold(21).Text = UpgradeSupport.LoadResString(6116) & " 2:" & UpgradeSupport.LoadResString(6087)
        TekstInnhold(20).Text = UpgradeSupport.LoadResString(6116) & " 1:" & UpgradeSupport.LoadResString(6088)

        Frame2.Text = UpgradeSupport.LoadResString(6089)

        ' In this run the resource id equals 6104 minus the element index, so element 14 gets 6090
        ' and element 8 gets 6096.
        TekstInnhold(14).Text = UpgradeSupport.LoadResString(6090)
        TekstInnhold(13).Text = UpgradeSupport.LoadResString(6091)
        TekstInnhold(12).Text = UpgradeSupport.LoadResString(6092)
        TekstInnhold(11).Text = UpgradeSupport.LoadResString(6093)
        TekstInnhold(10).Text = UpgradeSupport.LoadResString(6094)
        TekstInnhold(9).Text = UpgradeSupport.LoadResString(6095)
        TekstInnhold(8).Text = UpgradeSupport.LoadResString(6096)

        ' Here the id equals 6116 minus the index, so element 19 gets 6097 and element 15 gets
        ' 6101.
        TekstInnhold(19).Text = UpgradeSupport.LoadResString(6097)
        TekstInnhold(18).Text = UpgradeSupport.LoadResString(6098)
        TekstInnhold(17).Text = UpgradeSupport.LoadResString(6099)
        TekstInnhold(16).Text = UpgradeSupport.LoadResString(6100)
        TekstInnhold(15).Text = UpgradeSupport.LoadResString(6101)

        Label20.Text = UpgradeSupport.LoadResString(6116) & " 3:" & UpgradeSupport.LoadResString(6102)
        Label19.Text = UpgradeSupport.LoadResString(6116) & " 2:" & UpgradeSupport.LoadResString(6103)
        Label18.Text = UpgradeSupport.LoadResString(6116) & " 1:" & UpgradeSupport.LoadResString(6104)

        TekstInnhold(7).Text = UpgradeSupport.LoadResString(6105)
        TekstInnhold(6).Text = UpgradeSupport.LoadResString(6106)
        TekstInnhold(5).Text = UpgradeSupport.LoadResString(6107)
        TekstInnhold(4).Text = UpgradeSupport.LoadResString(6108)
        TekstInnhold(3).Text = UpgradeSupport.LoadResString(6109)

        ' Labels 24 and 22 take the same two ids, 6110 and 6111, as labels 23 and 21 below. Each
        ' pair gets a colon appended.
        Label24.Text = UpgradeSupport.LoadResString(6110) & ":"
        Label22.Text = UpgradeSupport.LoadResString(6111) & ":"
        TekstInnhold(2).Text = UpgradeSupport.LoadResString(6112)

        Label23.Text = UpgradeSupport.LoadResString(6110) & ":"
        Label21.Text = UpgradeSupport.LoadResString(6111) & ":"
        TekstInnhold(1).Text = UpgradeSupport.LoadResString(6113)

        TekstInnhold(0).Text = UpgradeSupport.LoadResString(6114)
        Label26.Text = UpgradeSupport.LoadResString(6115)

        ' Labels 6, 5 and 4 show only the numbered prefix with no text after the colon, unlike
        ' labels 20, 19 and 18.
        Label6.Text = UpgradeSupport.LoadResString(6116) & " 3:"
        Label5.Text = UpgradeSupport.LoadResString(6116) & " 2:"
        Label4.Text = UpgradeSupport.LoadResString(6116) & " 1:"
        Label3.Text = UpgradeSupport.LoadResString(6117)
        Label2.Text = UpgradeSupport.LoadResString(6118)
        Label1.Text = UpgradeSupport.LoadResString(6119)
    End Sub
End Class
