' rptNoTRegningOrto04's InitializeComponentPart2 (no file gives its designer layout), made from the control fields the
' report's own code declares and uses: each control is created under its own name; sizes and places are the stand-in's
' defaults.
Partial Public Class rptNoTRegningOrto04

    Private Sub InitializeComponentPart2()
        Me.Label32.Name = "Label32"
        Me.lblAddress.Name = "lblAddress"
        Me.Label34.Name = "Label34"
        Me.lblDentistName.Name = "lblDentistName"
        Me.Line163.Name = "Line163"
        Me.lblDentistAddress.Name = "lblDentistAddress"
        Me.Line168.Name = "Line168"
        Me.Line169.Name = "Line169"
        Me.Label47.Name = "Label47"
        Me.Label49.Name = "Label49"
        Me.Line170.Name = "Line170"
        Me.Line177.Name = "Line177"
        Me.Label57.Name = "Label57"
        Me.Line179.Name = "Line179"
        Me.Line180.Name = "Line180"
        Me.Line181.Name = "Line181"
        Me.Label70.Name = "Label70"
        Me.Line166.Name = "Line166"
        Me.Line2.Name = "Line2"
        Me.Line158.Name = "Line158"
        Me.Line66.Name = "Line66"
        Me.Line185.Name = "Line185"
        Me.lblDate.Name = "lblDate"
        Me.Label72.Name = "Label72"
        Me.Line210.Name = "Line210"
        Me.Label89.Name = "Label89"
        Me.Line178.Name = "Line178"
        Me.Label90.Name = "Label90"
        Me.Line211.Name = "Line211"
        Me.Line212.Name = "Line212"
        Me.Line213.Name = "Line213"
        Me.Shape10.Name = "Shape10"
        Me.Shape11.Name = "Shape11"
        Me.Label100.Name = "Label100"
        Me.imgPartialClaimYes.Name = "imgPartialClaimYes"
        Me.Label101.Name = "Label101"
        Me.Label102.Name = "Label102"
        Me.imgPartialClaimNo.Name = "imgPartialClaimNo"
        Me.Line214.Name = "Line214"
    End Sub

End Class
