Partial Public Class rptNoTRegningOrto04
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub InitializeComponentPart3()
        Me.Label103.Border.LeftColor = System.Drawing.Color.Black
        Me.Label103.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label103.Border.RightColor = System.Drawing.Color.Black
        Me.Label103.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label103.Border.TopColor = System.Drawing.Color.Black
        Me.Label103.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label103.Height = 0.1875!
        Me.Label103.HyperLink = Nothing
        Me.Label103.Left = 0.3125!
        Me.Label103.Name = "Label103"
        Me.Label103.Style = "font-size: 8pt; vertical-align: middle; "
        Me.Label103.Text = "Tidligere fakturert til NAV Helsetjenesteforvaltning/NAV lokalt"
        Me.Label103.Top = 4.625!
        Me.Label103.Width = 3.0625!
        '
        'Label104
        '
        Me.Label104.Border.BottomColor = System.Drawing.Color.Black
        Me.Label104.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label104.Border.LeftColor = System.Drawing.Color.Black
        Me.Label104.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label104.Border.RightColor = System.Drawing.Color.Black
        Me.Label104.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label104.Border.TopColor = System.Drawing.Color.Black
        Me.Label104.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label104.Height = 0.1972222!
        Me.Label104.HyperLink = Nothing
        Me.Label104.Left = 3.5!
        Me.Label104.Name = "Label104"
        Me.Label104.Style = "font-size: 8pt; vertical-align: middle; "
        Me.Label104.Text = "Kr"
        Me.Label104.Top = 4.625!
        Me.Label104.Width = 0.1965278!
        '
        'Label106
        '
        Me.Label106.Border.BottomColor = System.Drawing.Color.Black
        Me.Label106.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label106.Border.LeftColor = System.Drawing.Color.Black
        Me.Label106.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label106.Border.RightColor = System.Drawing.Color.Black
        Me.Label106.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label106.Border.TopColor = System.Drawing.Color.Black
        Me.Label106.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label106.Height = 0.1972222!
        Me.Label106.HyperLink = Nothing
        Me.Label106.Left = 4.724306!
        Me.Label106.Name = "Label106"
        Me.Label106.Style = "font-size: 8pt; vertical-align: middle; "
        Me.Label106.Text = "Oppgjøret er deloppgjør nr."
        Me.Label106.Top = 4.379861!
        Me.Label106.Width = 1.427083!
        '
        'lblPartialClaimNumber
        '
        Me.lblPartialClaimNumber.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPartialClaimNumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPartialClaimNumber.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPartialClaimNumber.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPartialClaimNumber.Border.RightColor = System.Drawing.Color.Black
        Me.lblPartialClaimNumber.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPartialClaimNumber.Border.TopColor = System.Drawing.Color.Black
        Me.lblPartialClaimNumber.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPartialClaimNumber.Height = 0.1972222!
        Me.lblPartialClaimNumber.HyperLink = Nothing
        Me.lblPartialClaimNumber.Left = 6.200695!
        Me.lblPartialClaimNumber.Name = "lblPartialClaimNumber"
        Me.lblPartialClaimNumber.Style = "ddo-char-set: 0; text-align: right; vertical-align: middle; "
        Me.lblPartialClaimNumber.Text = Nothing
        Me.lblPartialClaimNumber.Top = 4.379861!
        Me.lblPartialClaimNumber.Width = 0.7875!
        '
        'Label108
        '
        Me.Label108.Border.BottomColor = System.Drawing.Color.Black
        Me.Label108.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label108.Border.LeftColor = System.Drawing.Color.Black
        Me.Label108.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label108.Border.RightColor = System.Drawing.Color.Black
        Me.Label108.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label108.Border.TopColor = System.Drawing.Color.Black
        Me.Label108.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label108.Height = 0.2958333!
        Me.Label108.HyperLink = Nothing
        Me.Label108.Left = 4.724306!
        Me.Label108.Name = "Label108"
        Me.Label108.Style = "font-size: 8pt; vertical-align: middle; "
        Me.Label108.Text = "Måned og år for fakturering av forrige deloppgjør"
        Me.Label108.Top = 4.622!
        Me.Label108.Width = 1.427083!
        '
        'lblPrevInvoiceYear2
        '
        Me.lblPrevInvoiceYear2.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceYear2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceYear2.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceYear2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceYear2.Border.RightColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceYear2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceYear2.Border.TopColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceYear2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceYear2.Height = 0.1972222!
        Me.lblPrevInvoiceYear2.HyperLink = Nothing
        Me.lblPrevInvoiceYear2.Left = 6.791667!
        Me.lblPrevInvoiceYear2.Name = "lblPrevInvoiceYear2"
        Me.lblPrevInvoiceYear2.Style = "ddo-char-set: 0; text-align: center; vertical-align: middle; "
        Me.lblPrevInvoiceYear2.Text = Nothing
        Me.lblPrevInvoiceYear2.Top = 4.625694!
        Me.lblPrevInvoiceYear2.Width = 0.1965278!
        '
        'lblPrevInvoiceYear1
        '
        Me.lblPrevInvoiceYear1.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceYear1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceYear1.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceYear1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceYear1.Border.RightColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceYear1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceYear1.Border.TopColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceYear1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceYear1.Height = 0.1972222!
        Me.lblPrevInvoiceYear1.HyperLink = Nothing
        Me.lblPrevInvoiceYear1.Left = 6.594444!
        Me.lblPrevInvoiceYear1.Name = "lblPrevInvoiceYear1"
        Me.lblPrevInvoiceYear1.Style = "ddo-char-set: 0; text-align: center; vertical-align: middle; "
        Me.lblPrevInvoiceYear1.Text = Nothing
        Me.lblPrevInvoiceYear1.Top = 4.625694!
        Me.lblPrevInvoiceYear1.Width = 0.1972222!
        '
        'lblPrevInvoiceMonth2
        '
        Me.lblPrevInvoiceMonth2.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceMonth2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceMonth2.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceMonth2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceMonth2.Border.RightColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceMonth2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceMonth2.Border.TopColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceMonth2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceMonth2.Height = 0.1972222!
        Me.lblPrevInvoiceMonth2.HyperLink = Nothing
        Me.lblPrevInvoiceMonth2.Left = 6.397917!
        Me.lblPrevInvoiceMonth2.Name = "lblPrevInvoiceMonth2"
        Me.lblPrevInvoiceMonth2.Style = "ddo-char-set: 0; text-align: center; vertical-align: middle; "
        Me.lblPrevInvoiceMonth2.Text = Nothing
        Me.lblPrevInvoiceMonth2.Top = 4.625694!
        Me.lblPrevInvoiceMonth2.Width = 0.1965278!
        '
        'lblPrevInvoiceMonth1
        '
        Me.lblPrevInvoiceMonth1.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceMonth1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceMonth1.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceMonth1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceMonth1.Border.RightColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceMonth1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceMonth1.Border.TopColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceMonth1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceMonth1.Height = 0.1972222!
        Me.lblPrevInvoiceMonth1.HyperLink = Nothing
        Me.lblPrevInvoiceMonth1.Left = 6.200695!
        Me.lblPrevInvoiceMonth1.Name = "lblPrevInvoiceMonth1"
        Me.lblPrevInvoiceMonth1.Style = "ddo-char-set: 0; text-align: center; vertical-align: middle; "
        Me.lblPrevInvoiceMonth1.Text = Nothing
        Me.lblPrevInvoiceMonth1.Top = 4.625694!
        Me.lblPrevInvoiceMonth1.Width = 0.1972222!
        '
        'Line238
        '
        Me.Line238.Border.BottomColor = System.Drawing.Color.Black
        Me.Line238.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line238.Border.LeftColor = System.Drawing.Color.Black
        Me.Line238.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line238.Border.RightColor = System.Drawing.Color.Black
        Me.Line238.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line238.Border.TopColor = System.Drawing.Color.Black
        Me.Line238.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line238.Height = 0.1972232!
        Me.Line238.Left = 6.397917!
        Me.Line238.LineWeight = 1.0!
        Me.Line238.Name = "Line238"
        Me.Line238.Top = 4.625694!
        Me.Line238.Width = 0!
        Me.Line238.X1 = 6.397917!
        Me.Line238.X2 = 6.397917!
        Me.Line238.Y1 = 4.625694!
        Me.Line238.Y2 = 4.822917!
        '
        'Line239
        '
        Me.Line239.Border.BottomColor = System.Drawing.Color.Black
        Me.Line239.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line239.Border.LeftColor = System.Drawing.Color.Black
        Me.Line239.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line239.Border.RightColor = System.Drawing.Color.Black
        Me.Line239.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line239.Border.TopColor = System.Drawing.Color.Black
        Me.Line239.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line239.Height = 0.1972232!
        Me.Line239.Left = 6.594444!
        Me.Line239.LineWeight = 1.0!
        Me.Line239.Name = "Line239"
        Me.Line239.Top = 4.625694!
        Me.Line239.Width = 0!
        Me.Line239.X1 = 6.594444!
        Me.Line239.X2 = 6.594444!
        Me.Line239.Y1 = 4.625694!
        Me.Line239.Y2 = 4.822917!
        '
        'Line240
        '
        Me.Line240.Border.BottomColor = System.Drawing.Color.Black
        Me.Line240.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line240.Border.LeftColor = System.Drawing.Color.Black
        Me.Line240.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line240.Border.RightColor = System.Drawing.Color.Black
        Me.Line240.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line240.Border.TopColor = System.Drawing.Color.Black
        Me.Line240.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line240.Height = 0.1972232!
        Me.Line240.Left = 6.791667!
        Me.Line240.LineWeight = 1.0!
        Me.Line240.Name = "Line240"
        Me.Line240.Top = 4.625694!
        Me.Line240.Width = 0!
        Me.Line240.X1 = 6.791667!
        Me.Line240.X2 = 6.791667!
        Me.Line240.Y1 = 4.625694!
        Me.Line240.Y2 = 4.822917!
        '
        'Shape16
        '
        Me.Shape16.BackColor = System.Drawing.Color.White
        Me.Shape16.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape16.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape16.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape16.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape16.Border.RightColor = System.Drawing.Color.Black
        Me.Shape16.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape16.Border.TopColor = System.Drawing.Color.Black
        Me.Shape16.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape16.Height = 0.1972222!
        Me.Shape16.Left = 3.6875!
        Me.Shape16.Name = "Shape16"
        Me.Shape16.RoundingRadius = 10.0!
        Me.Shape16.Top = 4.625!
        Me.Shape16.Width = 0.7875!
        '
        'lblPrevInvoiceAmount
        '
        Me.lblPrevInvoiceAmount.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceAmount.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceAmount.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceAmount.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceAmount.Border.RightColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceAmount.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceAmount.Border.TopColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceAmount.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceAmount.Height = 0.1972222!
        Me.lblPrevInvoiceAmount.HyperLink = Nothing
        Me.lblPrevInvoiceAmount.Left = 3.6875!
        Me.lblPrevInvoiceAmount.Name = "lblPrevInvoiceAmount"
        Me.lblPrevInvoiceAmount.Style = "ddo-char-set: 0; text-align: right; vertical-align: middle; "
        Me.lblPrevInvoiceAmount.Text = Nothing
        Me.lblPrevInvoiceAmount.Top = 4.625!
        Me.lblPrevInvoiceAmount.Width = 0.7875!
        '
        'lblID
        '
        Me.lblID.Border.BottomColor = System.Drawing.Color.Black
        Me.lblID.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblID.Border.LeftColor = System.Drawing.Color.Black
        Me.lblID.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblID.Border.RightColor = System.Drawing.Color.Black
        Me.lblID.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblID.Border.TopColor = System.Drawing.Color.Black
        Me.lblID.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblID.Height = 0.1770833!
        Me.lblID.HyperLink = Nothing
        Me.lblID.Left = 6.053472!
        Me.lblID.Name = "lblID"
        Me.lblID.Style = "text-align: right; font-size: 8pt; "
        Me.lblID.Text = Nothing
        Me.lblID.Top = 11.04167!
        Me.lblID.Width = 1.13125!
        '
        'txtTime3
        '
        Me.txtTime3.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTime3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime3.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTime3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime3.Border.RightColor = System.Drawing.Color.Black
        Me.txtTime3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime3.Border.TopColor = System.Drawing.Color.Black
        Me.txtTime3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime3.CanGrow = False
        Me.txtTime3.Height = 0.1965278!
        Me.txtTime3.Left = 0.8861111!
        Me.txtTime3.Name = "txtTime3"
        Me.txtTime3.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtTime3.Text = Nothing
        Me.txtTime3.Top = 5.954861!
        Me.txtTime3.Width = 2.115972!
        '
        'Label117
        '
        Me.Label117.Border.BottomColor = System.Drawing.Color.Black
        Me.Label117.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label117.Border.LeftColor = System.Drawing.Color.Black
        Me.Label117.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label117.Border.RightColor = System.Drawing.Color.Black
        Me.Label117.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label117.Border.TopColor = System.Drawing.Color.Black
        Me.Label117.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label117.Height = 0.2458333!
        Me.Label117.HyperLink = Nothing
        Me.Label117.Left = 0.8368056!
        Me.Label117.Name = "Label117"
        Me.Label117.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; background-color: #E0E0E" & _
            "0; font-size: 6pt; font-family: Microsoft Sans Serif; vertical-align: middle; "
        Me.Label117.Text = "Tidspunkt"
        Me.Label117.Top = 5.315278!
        Me.Label117.Width = 2.165278!
        '
        'Shape8
        '
        Me.Shape8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Shape8.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape8.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape8.Border.RightColor = System.Drawing.Color.Black
        Me.Shape8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape8.Border.TopColor = System.Drawing.Color.Black
        Me.Shape8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape8.Height = 0.2458333!
        Me.Shape8.Left = 0.2458333!
        Me.Shape8.LineStyle = DataDynamics.ActiveReports.LineStyle.Transparent
        Me.Shape8.Name = "Shape8"
        Me.Shape8.RoundingRadius = 10.0!
        Me.Shape8.Top = 8.809028!
        Me.Shape8.Width = 5.905556!
        '
        'Shape7
        '
        Me.Shape7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Shape7.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape7.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape7.Border.RightColor = System.Drawing.Color.Black
        Me.Shape7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape7.Border.TopColor = System.Drawing.Color.Black
        Me.Shape7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape7.Height = 0.2458333!
        Me.Shape7.Left = 0.2458333!
        Me.Shape7.LineStyle = DataDynamics.ActiveReports.LineStyle.Transparent
        Me.Shape7.Name = "Shape7"
        Me.Shape7.RoundingRadius = 10.0!
        Me.Shape7.Top = 8.563194!
        Me.Shape7.Width = 5.905556!
        '
        'Shape6
        '
        Me.Shape6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Shape6.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape6.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape6.Border.RightColor = System.Drawing.Color.Black
        Me.Shape6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape6.Border.TopColor = System.Drawing.Color.Black
        Me.Shape6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape6.Height = 0.2465278!
        Me.Shape6.Left = 0.2458333!
        Me.Shape6.LineStyle = DataDynamics.ActiveReports.LineStyle.Transparent
        Me.Shape6.Name = "Shape6"
        Me.Shape6.RoundingRadius = 10.0!
        Me.Shape6.Top = 8.316667!
        Me.Shape6.Width = 5.905556!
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
        Me.EntryDateTextLabel.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; background-color: #E0E0E" & _
            "0; font-size: 6pt; font-family: Microsoft Sans Serif; vertical-align: middle; "
        Me.EntryDateTextLabel.Text = "Dato"
        Me.EntryDateTextLabel.Top = 5.315278!
        Me.EntryDateTextLabel.Width = 0.5909723!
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
        Me.TextLabel.Left = 3.002083!
        Me.TextLabel.Name = "TextLabel"
        Me.TextLabel.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; background-color: #E0E0E" & _
            "0; font-size: 6pt; font-family: Microsoft Sans Serif; vertical-align: middle; "
        Me.TextLabel.Text = "Takst nr."
        Me.TextLabel.Top = 5.315278!
        Me.TextLabel.Width = 3.149306!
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
        Me.FeeTextLabel.Left = 6.151389!
        Me.FeeTextLabel.Name = "FeeTextLabel"
        Me.FeeTextLabel.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; background-color: #E0E0E" & _
            "0; font-size: 6pt; font-family: Microsoft Sans Serif; vertical-align: middle; "
        Me.FeeTextLabel.Text = "Honorar/Stykkpris"
        Me.FeeTextLabel.Top = 5.315278!
        Me.FeeTextLabel.Width = 1.082639!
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
        Me.Label54.Text = "5 Regning (stykkpris) etter «Regler for honorarberegning og oppgjør m.v.»."
        Me.Label54.Top = 5.111111!
        Me.Label54.Width = 6.890278!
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
        Me.txtTime4.Height = 0.1972222!
        Me.txtTime4.Left = 0.8861111!
        Me.txtTime4.Name = "txtTime4"
        Me.txtTime4.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtTime4.Text = Nothing
        Me.txtTime4.Top = 6.151389!
        Me.txtTime4.Width = 2.115972!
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
        Me.Line50.Height = 0!
        Me.Line50.Left = 0.2458333!
        Me.Line50.LineWeight = 1.0!
        Me.Line50.Name = "Line50"
        Me.Line50.Top = 9.497916!
        Me.Line50.Width = 0!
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
        Me.txtPercentCoverage.Height = 0.2458333!
        Me.txtPercentCoverage.Left = 6.151389!
        Me.txtPercentCoverage.Name = "txtPercentCoverage"
        Me.txtPercentCoverage.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; vertical-align: middle; "
        Me.txtPercentCoverage.Text = Nothing
        Me.txtPercentCoverage.Top = 8.563194!
        Me.txtPercentCoverage.Width = 1.033333!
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
        Me.txtSumFee.Height = 0.2465278!
        Me.txtSumFee.Left = 6.151389!
        Me.txtSumFee.Name = "txtSumFee"
        Me.txtSumFee.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; vertical-align: middle; "
        Me.txtSumFee.Text = Nothing
        Me.txtSumFee.Top = 8.316667!
        Me.txtSumFee.Width = 1.033333!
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
        Me.txtDate1.Height = 0.1965278!
        Me.txtDate1.Left = 0.2458333!
        Me.txtDate1.Name = "txtDate1"
        Me.txtDate1.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate1.Text = Nothing
        Me.txtDate1.Top = 5.561111!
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
        Me.txtDate2.Height = 0.1972222!
        Me.txtDate2.Left = 0.2458333!
        Me.txtDate2.Name = "txtDate2"
        Me.txtDate2.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate2.Text = Nothing
        Me.txtDate2.Top = 5.757639!
        Me.txtDate2.Width = 0.5909723!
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
        Me.txtDate3.Height = 0.1965278!
        Me.txtDate3.Left = 0.2458333!
        Me.txtDate3.Name = "txtDate3"
        Me.txtDate3.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate3.Text = Nothing
        Me.txtDate3.Top = 5.954861!
        Me.txtDate3.Width = 0.5909723!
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
        Me.txtDate4.Height = 0.1972222!
        Me.txtDate4.Left = 0.2458333!
        Me.txtDate4.Name = "txtDate4"
        Me.txtDate4.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate4.Text = Nothing
        Me.txtDate4.Top = 6.151389!
        Me.txtDate4.Width = 0.5909723!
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
        Me.txtDate5.Height = 0.1965278!
        Me.txtDate5.Left = 0.2458333!
        Me.txtDate5.Name = "txtDate5"
        Me.txtDate5.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate5.Text = Nothing
        Me.txtDate5.Top = 6.348611!
        Me.txtDate5.Width = 0.5909723!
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
        Me.txtDate6.Height = 0.1972222!
        Me.txtDate6.Left = 0.2458333!
        Me.txtDate6.Name = "txtDate6"
        Me.txtDate6.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate6.Text = Nothing
        Me.txtDate6.Top = 6.545139!
        Me.txtDate6.Width = 0.5909723!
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
        Me.txtDate7.Height = 0.1965278!
        Me.txtDate7.Left = 0.2458333!
        Me.txtDate7.Name = "txtDate7"
        Me.txtDate7.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate7.Text = Nothing
        Me.txtDate7.Top = 6.742361!
        Me.txtDate7.Width = 0.5909723!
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
        Me.txtDate14.Height = 0.1965278!
        Me.txtDate14.Left = 0.2458333!
        Me.txtDate14.Name = "txtDate14"
        Me.txtDate14.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate14.Text = Nothing
        Me.txtDate14.Top = 8.120139!
        Me.txtDate14.Width = 0.5909723!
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
        Me.txtDate8.Height = 0.1972222!
        Me.txtDate8.Left = 0.2458333!
        Me.txtDate8.Name = "txtDate8"
        Me.txtDate8.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; vertical-align: middle; "
        Me.txtDate8.Text = Nothing
        Me.txtDate8.Top = 6.938889!
        Me.txtDate8.Width = 0.5909723!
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
        Me.txtDate9.Height = 0.1965278!
        Me.txtDate9.Left = 0.2458333!
        Me.txtDate9.Name = "txtDate9"
    End Sub

End Class
