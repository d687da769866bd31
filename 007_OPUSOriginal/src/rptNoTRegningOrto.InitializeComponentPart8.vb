' rptNoTRegningOrto's InitializeComponentPart8 (no file gives its designer layout), made from the control fields the
' report's own code declares and uses: each control is created under its own name; sizes and places are the stand-in's
' defaults.
Partial Public Class rptNoTRegningOrto

    Private Sub InitializeComponentPart8()
        Me.Line2.Name = "Line2"
        Me.Line158.Name = "Line158"
        Me.Line66.Name = "Line66"
        Me.Line185.Name = "Line185"
        Me.lblDate.Name = "lblDate"
        Me.Label72.Name = "Label72"
        Me.lblPrevCounty.Name = "lblPrevCounty"
        Me.Label76.Name = "Label76"
        Me.Label77.Name = "Label77"
        Me.Shape9.Name = "Shape9"
        Me.imgApprovalNo.Name = "imgApprovalNo"
        Me.Label78.Name = "Label78"
        Me.Label79.Name = "Label79"
        Me.Line195.Name = "Line195"
        Me.Line196.Name = "Line196"
        Me.Line197.Name = "Line197"
        Me.Line198.Name = "Line198"
        Me.Line199.Name = "Line199"
        Me.lblAdditionalApprovalYear2.Name = "lblAdditionalApprovalYear2"
        Me.lblAdditionalApprovalYear1.Name = "lblAdditionalApprovalYear1"
        Me.lblAdditionalApprovalMonth2.Name = "lblAdditionalApprovalMonth2"
        Me.lblAdditionalApprovalMonth1.Name = "lblAdditionalApprovalMonth1"
        Me.lblAdditionalApprovalDay2.Name = "lblAdditionalApprovalDay2"
        Me.lblAdditionalApprovalDay1.Name = "lblAdditionalApprovalDay1"
        Me.Line204.Name = "Line204"
        Me.Line205.Name = "Line205"
        Me.Line206.Name = "Line206"
        Me.Line207.Name = "Line207"
        Me.Line208.Name = "Line208"
        Me.Line37.Name = "Line37"
        Me.Label86.Name = "Label86"
        Me.Line186.Name = "Line186"
        Me.Label87.Name = "Label87"
        Me.Line35.Name = "Line35"
        Me.Label88.Name = "Label88"
        Me.Line209.Name = "Line209"
        Me.Line210.Name = "Line210"
        Me.Label89.Name = "Label89"
    End Sub

End Class
