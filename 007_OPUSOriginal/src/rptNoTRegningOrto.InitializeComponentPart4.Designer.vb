Partial Public Class rptNoTRegningOrto
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region "Designer generated code"
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTRegningOrto))
        Me.Label29.Border.BottomColor = System.Drawing.Color.Black
        Me.Label29.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label29.Border.LeftColor = System.Drawing.Color.Black
        Me.Label29.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label29.Border.RightColor = System.Drawing.Color.Black
        Me.Label29.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label29.Border.TopColor = System.Drawing.Color.Black
        Me.Label29.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label29.Height = 0.1479167!
        Me.Label29.HyperLink = Nothing
        Me.Label29.Left = 0.2951389!
        Me.Label29.Name = "Label29"
        Me.Label29.Style = "font-size: 8pt; "
        Me.Label29.Text = "Etternavn, fornavn"
        Me.Label29.Top = 1.427083!
        Me.Label29.Width = 1.771528!
        '
        'Label48
        '
        Me.Label48.Border.BottomColor = System.Drawing.Color.Black
        Me.Label48.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label48.Border.LeftColor = System.Drawing.Color.Black
        Me.Label48.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label48.Border.RightColor = System.Drawing.Color.Black
        Me.Label48.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label48.Border.TopColor = System.Drawing.Color.Black
        Me.Label48.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label48.Height = 0.1479167!
        Me.Label48.HyperLink = Nothing
        Me.Label48.Left = 0.2951389!
        Me.Label48.Name = "Label48"
        Me.Label48.Style = "font-size: 8pt; vertical-align: middle; "
        Me.Label48.Text = "Foreligger det tilsagn fra pasientens trygdekontor?"
        Me.Label48.Top = 3.198611!
        Me.Label48.Width = 2.608333!
        '
        'lblDentistTel
        '
        Me.lblDentistTel.Border.BottomColor = System.Drawing.Color.Black
        Me.lblDentistTel.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistTel.Border.LeftColor = System.Drawing.Color.Black
        Me.lblDentistTel.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistTel.Border.RightColor = System.Drawing.Color.Black
        Me.lblDentistTel.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistTel.Border.TopColor = System.Drawing.Color.Black
        Me.lblDentistTel.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistTel.Height = 0.1479167!
        Me.lblDentistTel.HyperLink = Nothing
        Me.lblDentistTel.Left = 6.34!
        Me.lblDentistTel.Name = "lblDentistTel"
        Me.lblDentistTel.Style = "ddo-char-set: 0; font-size: 8.5pt; "
        Me.lblDentistTel.Text = Nothing
        Me.lblDentistTel.Top = 10.679!
        Me.lblDentistTel.Width = 0.85!
        '
        'lblCounty
        '
        Me.lblCounty.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCounty.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCounty.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCounty.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCounty.Border.RightColor = System.Drawing.Color.Black
        Me.lblCounty.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCounty.Border.TopColor = System.Drawing.Color.Black
        Me.lblCounty.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCounty.Height = 0.1965278!
        Me.lblCounty.HyperLink = Nothing
        Me.lblCounty.Left = 5.4625!
        Me.lblCounty.Name = "lblCounty"
        Me.lblCounty.Style = "ddo-char-set: 0; font-size: 11.5pt; "
        Me.lblCounty.Text = Nothing
        Me.lblCounty.Top = 1.919444!
        Me.lblCounty.Width = 1.722222!
        '
        'lblSSN
        '
        Me.lblSSN.Border.BottomColor = System.Drawing.Color.Black
        Me.lblSSN.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Border.LeftColor = System.Drawing.Color.Black
        Me.lblSSN.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Border.RightColor = System.Drawing.Color.Black
        Me.lblSSN.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Border.TopColor = System.Drawing.Color.Black
        Me.lblSSN.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Height = 0.1965278!
        Me.lblSSN.HyperLink = Nothing
        Me.lblSSN.Left = 5.4625!
        Me.lblSSN.Name = "lblSSN"
        Me.lblSSN.Style = "ddo-char-set: 0; font-size: 11.5pt; "
        Me.lblSSN.Text = Nothing
        Me.lblSSN.Top = 1.575!
        Me.lblSSN.Width = 1.722222!
        '
        'lblPrevDentistName
        '
        Me.lblPrevDentistName.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPrevDentistName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevDentistName.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPrevDentistName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevDentistName.Border.RightColor = System.Drawing.Color.Black
        Me.lblPrevDentistName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevDentistName.Border.TopColor = System.Drawing.Color.Black
        Me.lblPrevDentistName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevDentistName.Height = 0.1972222!
        Me.lblPrevDentistName.HyperLink = Nothing
        Me.lblPrevDentistName.Left = 3.592361!
        Me.lblPrevDentistName.Name = "lblPrevDentistName"
        Me.lblPrevDentistName.Style = "ddo-char-set: 0; font-size: 11.5pt; "
        Me.lblPrevDentistName.Text = Nothing
        Me.lblPrevDentistName.Top = 2.559028!
        Me.lblPrevDentistName.Width = 3.592361!
        '
        'EntryDateTextLabel
        '
        Me.EntryDateTextLabel.Border.BottomColor = System.Drawing.Color.Black
        Me.EntryDateTextLabel.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.EntryDateTextLabel.Border.LeftColor = System.Drawing.Color.Black
        Me.EntryDateTextLabel.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.EntryDateTextLabel.Border.RightColor = System.Drawing.Color.Black
        Me.EntryDateTextLabel.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.EntryDateTextLabel.Border.TopColor = System.Drawing.Color.Black
        Me.EntryDateTextLabel.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.EntryDateTextLabel.Height = 0.2458333!
        Me.EntryDateTextLabel.HyperLink = Nothing
        Me.EntryDateTextLabel.Left = 0.2458333!
        Me.EntryDateTextLabel.Name = "EntryDateTextLabel"
        Me.EntryDateTextLabel.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; background-color: #E0E0E0" &
            "; font-size: 6pt; font-family: Microsoft Sans Serif; vertical-align: middle; "
        Me.EntryDateTextLabel.Text = "Dato"
        Me.EntryDateTextLabel.Top = 5.610417!
        Me.EntryDateTextLabel.Width = 0.5909723!
        '
        'MaterialTextLabel
        '
        Me.MaterialTextLabel.Border.BottomColor = System.Drawing.Color.Black
        Me.MaterialTextLabel.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.MaterialTextLabel.Border.LeftColor = System.Drawing.Color.Black
        Me.MaterialTextLabel.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.MaterialTextLabel.Border.RightColor = System.Drawing.Color.Black
        Me.MaterialTextLabel.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.MaterialTextLabel.Border.TopColor = System.Drawing.Color.Black
        Me.MaterialTextLabel.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.MaterialTextLabel.Height = 0.2458333!
        Me.MaterialTextLabel.HyperLink = Nothing
        Me.MaterialTextLabel.Left = 5.413195!
        Me.MaterialTextLabel.Name = "MaterialTextLabel"
        Me.MaterialTextLabel.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; background-color: #E0E0E0" &
            "; font-size: 6pt; font-family: Microsoft Sans Serif; vertical-align: middle; "
        Me.MaterialTextLabel.Text = "Materiale /prefabrikat"
        Me.MaterialTextLabel.Top = 5.610417!
        Me.MaterialTextLabel.Width = 0.5909723!
        '
        'TextLabel
        '
        Me.TextLabel.Border.BottomColor = System.Drawing.Color.Black
        Me.TextLabel.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextLabel.Border.LeftColor = System.Drawing.Color.Black
        Me.TextLabel.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextLabel.Border.RightColor = System.Drawing.Color.Black
        Me.TextLabel.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextLabel.Border.TopColor = System.Drawing.Color.Black
        Me.TextLabel.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextLabel.Height = 0.2458333!
        Me.TextLabel.HyperLink = Nothing
        Me.TextLabel.Left = 2.706944!
        Me.TextLabel.Name = "TextLabel"
        Me.TextLabel.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; background-color: #E0E0E0" &
            "; font-size: 6pt; font-family: Microsoft Sans Serif; vertical-align: middle; "
        Me.TextLabel.Text = "Takst nr."
        Me.TextLabel.Top = 5.610417!
        Me.TextLabel.Width = 0.5902778!
        '
        'KelaCodeTextLabel
        '
        Me.KelaCodeTextLabel.Border.BottomColor = System.Drawing.Color.Black
        Me.KelaCodeTextLabel.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.KelaCodeTextLabel.Border.LeftColor = System.Drawing.Color.Black
        Me.KelaCodeTextLabel.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.KelaCodeTextLabel.Border.RightColor = System.Drawing.Color.Black
        Me.KelaCodeTextLabel.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.KelaCodeTextLabel.Border.TopColor = System.Drawing.Color.Black
        Me.KelaCodeTextLabel.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.KelaCodeTextLabel.Height = 0.2458333!
        Me.KelaCodeTextLabel.HyperLink = Nothing
        Me.KelaCodeTextLabel.Left = 3.297222!
        Me.KelaCodeTextLabel.Name = "KelaCodeTextLabel"
        Me.KelaCodeTextLabel.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; background-color: #E0E0E0" &
            "; font-size: 6pt; font-family: Microsoft Sans Serif; vertical-align: middle; "
        Me.KelaCodeTextLabel.Text = "Timesats"
        Me.KelaCodeTextLabel.Top = 5.610417!
        Me.KelaCodeTextLabel.Width = 0.5902778!
        '
        'LabTextLabel
        '
        Me.LabTextLabel.Border.BottomColor = System.Drawing.Color.Black
        Me.LabTextLabel.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.LabTextLabel.Border.LeftColor = System.Drawing.Color.Black
        Me.LabTextLabel.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.LabTextLabel.Border.RightColor = System.Drawing.Color.Black
        Me.LabTextLabel.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.LabTextLabel.Border.TopColor = System.Drawing.Color.Black
        Me.LabTextLabel.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.LabTextLabel.Height = 0.2395833!
        Me.LabTextLabel.HyperLink = Nothing
        Me.LabTextLabel.Left = 6.0!
        Me.LabTextLabel.Name = "LabTextLabel"
        Me.LabTextLabel.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; background-color: #E0E0E0" &
            "; font-size: 6pt; font-family: Microsoft Sans Serif; vertical-align: middle; "
        Me.LabTextLabel.Text = "Lab.arb. /tekniker"
        Me.LabTextLabel.Top = 5.614583!
        Me.LabTextLabel.Width = 0.59375!
        '
        'FeeTextLabel
        '
        Me.FeeTextLabel.Border.BottomColor = System.Drawing.Color.Black
        Me.FeeTextLabel.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.FeeTextLabel.Border.LeftColor = System.Drawing.Color.Black
        Me.FeeTextLabel.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.FeeTextLabel.Border.RightColor = System.Drawing.Color.Black
        Me.FeeTextLabel.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.FeeTextLabel.Border.TopColor = System.Drawing.Color.Black
        Me.FeeTextLabel.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.FeeTextLabel.Height = 0.2458333!
        Me.FeeTextLabel.HyperLink = Nothing
        Me.FeeTextLabel.Left = 6.594444!
        Me.FeeTextLabel.Name = "FeeTextLabel"
        Me.FeeTextLabel.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; background-color: #E0E0E0" &
            "; font-size: 6pt; font-family: Microsoft Sans Serif; vertical-align: middle; "
        Me.FeeTextLabel.Text = "Honorar"
        Me.FeeTextLabel.Top = 5.610417!
        Me.FeeTextLabel.Width = 0.6395833!
        '
        'Shape3
        '
        Me.Shape3.BackColor = System.Drawing.Color.White
        Me.Shape3.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape3.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape3.Border.RightColor = System.Drawing.Color.Black
        Me.Shape3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape3.Border.TopColor = System.Drawing.Color.Black
        Me.Shape3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape3.Height = 0.1479167!
        Me.Shape3.Left = 3.297222!
        Me.Shape3.Name = "Shape3"
        Me.Shape3.RoundingRadius = 10.0!
        Me.Shape3.Top = 3.198611!
        Me.Shape3.Width = 0.1965278!
        '
        'Label54
        '
        Me.Label54.Border.BottomColor = System.Drawing.Color.Black
        Me.Label54.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label54.Border.LeftColor = System.Drawing.Color.Black
        Me.Label54.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label54.Border.RightColor = System.Drawing.Color.Black
        Me.Label54.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label54.Border.TopColor = System.Drawing.Color.Black
        Me.Label54.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label54.Height = 0.1972222!
        Me.Label54.HyperLink = Nothing
        Me.Label54.Left = 0.2458333!
        Me.Label54.Name = "Label54"
        Me.Label54.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.Label54.Text = "5 Regning etter timehonorar/stykkpris for honorarberegning og oppgjør m.v."
        Me.Label54.Top = 5.019444!
        Me.Label54.Width = 6.890278!
        '
        'imgApprovalYes
        '
        Me.imgApprovalYes.Border.BottomColor = System.Drawing.Color.Black
        Me.imgApprovalYes.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgApprovalYes.Border.LeftColor = System.Drawing.Color.Black
        Me.imgApprovalYes.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgApprovalYes.Border.RightColor = System.Drawing.Color.Black
        Me.imgApprovalYes.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgApprovalYes.Border.TopColor = System.Drawing.Color.Black
        Me.imgApprovalYes.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgApprovalYes.Height = 0.1479167!
        Me.imgApprovalYes.HyperLink = Nothing
        Me.imgApprovalYes.Image = CType(resources.GetObject("imgApprovalYes.Image"), System.Drawing.Image)
        Me.imgApprovalYes.ImageData = CType(resources.GetObject("imgApprovalYes.ImageData"), System.IO.Stream)
        Me.imgApprovalYes.Left = 3.297222!
        Me.imgApprovalYes.LineColor = System.Drawing.Color.Black
        Me.imgApprovalYes.LineWeight = 1.0!
        Me.imgApprovalYes.Name = "imgApprovalYes"
        Me.imgApprovalYes.Top = 3.198611!
        Me.imgApprovalYes.Visible = False
        Me.imgApprovalYes.Width = 0.1965278!
        '
        'txtTime4
        '
        Me.txtTime4.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTime4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime4.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTime4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime4.Border.RightColor = System.Drawing.Color.Black
        Me.txtTime4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime4.Border.TopColor = System.Drawing.Color.Black
        Me.txtTime4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime4.CanGrow = False
        Me.txtTime4.Height = 0.1979167!
        Me.txtTime4.Left = 3.302083!
        Me.txtTime4.Name = "txtTime4"
        Me.txtTime4.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTime4.Text = Nothing
        Me.txtTime4.Top = 6.447917!
        Me.txtTime4.Width = 0.5416667!
        '
        'txtText1
        '
        Me.txtText1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtText1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtText1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText1.Border.RightColor = System.Drawing.Color.Black
        Me.txtText1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText1.Border.TopColor = System.Drawing.Color.Black
        Me.txtText1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText1.CanGrow = False
        Me.txtText1.Height = 0.1972222!
        Me.txtText1.Left = 0.8861111!
        Me.txtText1.MultiLine = False
        Me.txtText1.Name = "txtText1"
        Me.txtText1.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtText1.Text = Nothing
        Me.txtText1.Top = 5.85625!
        Me.txtText1.Width = 1.820833!
        '
        'lblName
        '
        Me.lblName.Border.BottomColor = System.Drawing.Color.Black
        Me.lblName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblName.Border.LeftColor = System.Drawing.Color.Black
        Me.lblName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblName.Border.RightColor = System.Drawing.Color.Black
        Me.lblName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblName.Border.TopColor = System.Drawing.Color.Black
        Me.lblName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblName.Height = 0.1965278!
        Me.lblName.HyperLink = Nothing
        Me.lblName.Left = 0.2951389!
        Me.lblName.MultiLine = False
        Me.lblName.Name = "lblName"
        Me.lblName.Style = "ddo-char-set: 0; font-size: 11.5pt; "
        Me.lblName.Text = Nothing
        Me.lblName.Top = 1.575!
        Me.lblName.Width = 5.06875!
        '
        'Line50
        '
        Me.Line50.Border.BottomColor = System.Drawing.Color.Black
        Me.Line50.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line50.Border.LeftColor = System.Drawing.Color.Black
        Me.Line50.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line50.Border.RightColor = System.Drawing.Color.Black
        Me.Line50.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line50.Border.TopColor = System.Drawing.Color.Black
        Me.Line50.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line50.Height = 0.0!
        Me.Line50.Left = 0.2458333!
        Me.Line50.LineWeight = 1.0!
        Me.Line50.Name = "Line50"
        Me.Line50.Top = 9.497916!
        Me.Line50.Width = 0.0!
        Me.Line50.X1 = 0.2458333!
        Me.Line50.X2 = 0.2458333!
        Me.Line50.Y1 = 9.497916!
        Me.Line50.Y2 = 9.497916!
        '
        'txtPercentCoverage
        '
        Me.txtPercentCoverage.Border.BottomColor = System.Drawing.Color.Black
        Me.txtPercentCoverage.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPercentCoverage.Border.LeftColor = System.Drawing.Color.Black
        Me.txtPercentCoverage.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPercentCoverage.Border.RightColor = System.Drawing.Color.Black
        Me.txtPercentCoverage.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPercentCoverage.Border.TopColor = System.Drawing.Color.Black
        Me.txtPercentCoverage.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPercentCoverage.CanGrow = False
        Me.txtPercentCoverage.Height = 0.25!
        Me.txtPercentCoverage.Left = 6.59375!
        Me.txtPercentCoverage.Name = "txtPercentCoverage"
        Me.txtPercentCoverage.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; vertical-align: middle; "
        Me.txtPercentCoverage.Text = Nothing
        Me.txtPercentCoverage.Top = 8.854167!
        Me.txtPercentCoverage.Width = 0.59375!
        '
        'txtSumFee
        '
        Me.txtSumFee.Border.BottomColor = System.Drawing.Color.Black
        Me.txtSumFee.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumFee.Border.LeftColor = System.Drawing.Color.Black
        Me.txtSumFee.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumFee.Border.RightColor = System.Drawing.Color.Black
        Me.txtSumFee.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumFee.Border.TopColor = System.Drawing.Color.Black
        Me.txtSumFee.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumFee.CanGrow = False
        Me.txtSumFee.Height = 0.2395833!
        Me.txtSumFee.Left = 6.59375!
        Me.txtSumFee.Name = "txtSumFee"
        Me.txtSumFee.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; vertical-align: middle; "
        Me.txtSumFee.Text = Nothing
        Me.txtSumFee.Top = 8.614583!
        Me.txtSumFee.Width = 0.59375!
        '
        'txtDate1
        '
        Me.txtDate1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate1.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate1.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate1.CanGrow = False
        Me.txtDate1.Height = 0.1972222!
        Me.txtDate1.Left = 0.2458333!
        Me.txtDate1.Name = "txtDate1"
        Me.txtDate1.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate1.Text = Nothing
        Me.txtDate1.Top = 5.85625!
        Me.txtDate1.Width = 0.5909723!
        '
        'txtDate2
        '
        Me.txtDate2.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate2.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate2.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate2.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate2.CanGrow = False
        Me.txtDate2.Height = 0.1979167!
        Me.txtDate2.Left = 0.25!
        Me.txtDate2.Name = "txtDate2"
        Me.txtDate2.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate2.Text = Nothing
        Me.txtDate2.Top = 6.052083!
        Me.txtDate2.Width = 0.5833333!
        '
        'txtDate3
        '
        Me.txtDate3.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate3.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate3.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate3.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate3.CanGrow = False
        Me.txtDate3.Height = 0.1979167!
        Me.txtDate3.Left = 0.25!
        Me.txtDate3.Name = "txtDate3"
        Me.txtDate3.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate3.Text = Nothing
        Me.txtDate3.Top = 6.25!
        Me.txtDate3.Width = 0.5833333!
        '
        'txtDate4
        '
        Me.txtDate4.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate4.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate4.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate4.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate4.CanGrow = False
        Me.txtDate4.Height = 0.1979167!
        Me.txtDate4.Left = 0.25!
        Me.txtDate4.Name = "txtDate4"
        Me.txtDate4.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate4.Text = Nothing
        Me.txtDate4.Top = 6.447917!
        Me.txtDate4.Width = 0.5833333!
        '
        'txtDate5
        '
        Me.txtDate5.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate5.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate5.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate5.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate5.CanGrow = False
        Me.txtDate5.Height = 0.1979167!
        Me.txtDate5.Left = 0.25!
        Me.txtDate5.Name = "txtDate5"
        Me.txtDate5.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate5.Text = Nothing
        Me.txtDate5.Top = 6.645833!
        Me.txtDate5.Width = 0.5833333!
        '
        'txtDate6
        '
        Me.txtDate6.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate6.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate6.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate6.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate6.CanGrow = False
        Me.txtDate6.Height = 0.1979167!
        Me.txtDate6.Left = 0.25!
        Me.txtDate6.Name = "txtDate6"
        Me.txtDate6.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate6.Text = Nothing
        Me.txtDate6.Top = 6.84375!
        Me.txtDate6.Width = 0.5833333!
        '
        'txtDate7
        '
        Me.txtDate7.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate7.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate7.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate7.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate7.CanGrow = False
        Me.txtDate7.Height = 0.1875!
        Me.txtDate7.Left = 0.25!
        Me.txtDate7.Name = "txtDate7"
        Me.txtDate7.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate7.Text = Nothing
        Me.txtDate7.Top = 7.041667!
        Me.txtDate7.Width = 0.5833333!
        '
        'txtDate14
        '
        Me.txtDate14.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate14.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate14.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate14.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate14.CanGrow = False
        Me.txtDate14.Height = 0.1979167!
        Me.txtDate14.Left = 0.25!
        Me.txtDate14.Name = "txtDate14"
        Me.txtDate14.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate14.Text = Nothing
        Me.txtDate14.Top = 8.416667!
        Me.txtDate14.Width = 0.5833333!
        '
        'txtDate8
        '
        Me.txtDate8.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate8.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate8.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate8.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate8.CanGrow = False
        Me.txtDate8.Height = 0.1979167!
        Me.txtDate8.Left = 0.25!
        Me.txtDate8.Name = "txtDate8"
        Me.txtDate8.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate8.Text = Nothing
        Me.txtDate8.Top = 7.229167!
        Me.txtDate8.Width = 0.5833333!
        '
        'txtDate9
        '
        Me.txtDate9.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate9.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate9.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate9.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate9.CanGrow = False
        Me.txtDate9.Height = 0.1979167!
        Me.txtDate9.Left = 0.25!
        Me.txtDate9.Name = "txtDate9"
        Me.txtDate9.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate9.Text = Nothing
        Me.txtDate9.Top = 7.427083!
        Me.txtDate9.Width = 0.5833333!
        '
        'txtDate10
        '
        Me.txtDate10.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate10.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate10.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate10.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate10.CanGrow = False
        Me.txtDate10.Height = 0.1979167!
        Me.txtDate10.Left = 0.25!
        Me.txtDate10.Name = "txtDate10"
        Me.txtDate10.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate10.Text = Nothing
        Me.txtDate10.Top = 7.625!
        Me.txtDate10.Width = 0.5833333!
        '
        'txtDate11
        '
        Me.txtDate11.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate11.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate11.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate11.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate11.CanGrow = False
        Me.txtDate11.Height = 0.1979167!
        Me.txtDate11.Left = 0.25!
        Me.txtDate11.Name = "txtDate11"
        Me.txtDate11.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate11.Text = Nothing
        Me.txtDate11.Top = 7.822917!
        Me.txtDate11.Width = 0.5833333!
        '
        'txtDate12
        '
        Me.txtDate12.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate12.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate12.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate12.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate12.CanGrow = False
        Me.txtDate12.Height = 0.1979167!
        Me.txtDate12.Left = 0.25!
        Me.txtDate12.Name = "txtDate12"
        Me.txtDate12.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate12.Text = Nothing
        Me.txtDate12.Top = 8.020833!
        Me.txtDate12.Width = 0.5833333!
        '
        'txtDate13
        '
        Me.txtDate13.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate13.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate13.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate13.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate13.CanGrow = False
        Me.txtDate13.Height = 0.1979167!
        Me.txtDate13.Left = 0.25!
        Me.txtDate13.Name = "txtDate13"
        Me.txtDate13.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate13.Text = Nothing
        Me.txtDate13.Top = 8.21875!
        Me.txtDate13.Width = 0.5833333!
        '
        'txtRate1
        '
        Me.txtRate1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRate1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRate1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate1.Border.RightColor = System.Drawing.Color.Black
        Me.txtRate1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate1.Border.TopColor = System.Drawing.Color.Black
        Me.txtRate1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate1.CanGrow = False
        Me.txtRate1.Height = 0.1972222!
        Me.txtRate1.Left = 2.706944!
        Me.txtRate1.Name = "txtRate1"
        Me.txtRate1.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtRate1.Text = Nothing
        Me.txtRate1.Top = 5.85625!
        Me.txtRate1.Width = 0.5409722!
        '
        'txtTime1
        '
        Me.txtTime1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTime1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTime1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime1.Border.RightColor = System.Drawing.Color.Black
        Me.txtTime1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime1.Border.TopColor = System.Drawing.Color.Black
        Me.txtTime1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime1.CanGrow = False
        Me.txtTime1.Height = 0.1972222!
        Me.txtTime1.Left = 3.297222!
        Me.txtTime1.Name = "txtTime1"
        Me.txtTime1.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTime1.Text = Nothing
        Me.txtTime1.Top = 5.85625!
        Me.txtTime1.Width = 0.5416667!
        '
        'txtLab1
        '
        Me.txtLab1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtLab1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLab1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtLab1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLab1.Border.RightColor = System.Drawing.Color.Black
        Me.txtLab1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLab1.Border.TopColor = System.Drawing.Color.Black
    End Sub

#End Region

End Class
