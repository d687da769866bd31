Partial Public Class rptFiKelaSV3SHS
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be MODIFIED using the ActiveReports Designer.
    Private Sub InitializeComponentPart2()
        Me.txtDate2.Left = 0.9586113!
        Me.txtDate2.Name = "txtDate2"
        Me.txtDate2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate2.Text = Nothing
        Me.txtDate2.Top = 4.20728!
        Me.txtDate2.Width = 0.6875!
        '
        'txtDate3
        '
        Me.txtDate3.CanGrow = False
        Me.txtDate3.Height = 0.1805556!
        Me.txtDate3.Left = 0.9586113!
        Me.txtDate3.Name = "txtDate3"
        Me.txtDate3.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate3.Text = Nothing
        Me.txtDate3.Top = 4.450335!
        Me.txtDate3.Width = 0.6875!
        '
        'txtDate4
        '
        Me.txtDate4.CanGrow = False
        Me.txtDate4.Height = 0.1805556!
        Me.txtDate4.Left = 0.9586113!
        Me.txtDate4.Name = "txtDate4"
        Me.txtDate4.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate4.Text = Nothing
        Me.txtDate4.Top = 4.69339!
        Me.txtDate4.Width = 0.6875!
        '
        'txtDate5
        '
        Me.txtDate5.CanGrow = False
        Me.txtDate5.Height = 0.1805556!
        Me.txtDate5.Left = 0.9586113!
        Me.txtDate5.Name = "txtDate5"
        Me.txtDate5.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate5.Text = Nothing
        Me.txtDate5.Top = 4.936446!
        Me.txtDate5.Width = 0.6875!
        '
        'txtDate6
        '
        Me.txtDate6.CanGrow = False
        Me.txtDate6.Height = 0.1805556!
        Me.txtDate6.Left = 0.9586113!
        Me.txtDate6.Name = "txtDate6"
        Me.txtDate6.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate6.Text = Nothing
        Me.txtDate6.Top = 5.179502!
        Me.txtDate6.Width = 0.6875!
        '
        'txtDate7
        '
        Me.txtDate7.CanGrow = False
        Me.txtDate7.Height = 0.1805556!
        Me.txtDate7.Left = 0.9586113!
        Me.txtDate7.Name = "txtDate7"
        Me.txtDate7.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate7.Text = Nothing
        Me.txtDate7.Top = 5.422556!
        Me.txtDate7.Width = 0.6875!
        '
        'txtDate14
        '
        Me.txtDate14.CanGrow = False
        Me.txtDate14.Height = 0.1805556!
        Me.txtDate14.Left = 0.9586113!
        Me.txtDate14.Name = "txtDate14"
        Me.txtDate14.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate14.Text = Nothing
        Me.txtDate14.Top = 7.123946!
        Me.txtDate14.Width = 0.6875!
        '
        'txtDate8
        '
        Me.txtDate8.CanGrow = False
        Me.txtDate8.Height = 0.1805556!
        Me.txtDate8.Left = 0.9586113!
        Me.txtDate8.Name = "txtDate8"
        Me.txtDate8.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate8.Text = Nothing
        Me.txtDate8.Top = 5.665613!
        Me.txtDate8.Width = 0.6875!
        '
        'txtDate9
        '
        Me.txtDate9.CanGrow = False
        Me.txtDate9.Height = 0.1805556!
        Me.txtDate9.Left = 0.9586113!
        Me.txtDate9.Name = "txtDate9"
        Me.txtDate9.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate9.Text = Nothing
        Me.txtDate9.Top = 5.908668!
        Me.txtDate9.Width = 0.6875!
        '
        'txtDate10
        '
        Me.txtDate10.CanGrow = False
        Me.txtDate10.Height = 0.1805556!
        Me.txtDate10.Left = 0.9586113!
        Me.txtDate10.Name = "txtDate10"
        Me.txtDate10.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate10.Text = Nothing
        Me.txtDate10.Top = 6.151723!
        Me.txtDate10.Width = 0.6875!
        '
        'txtDate11
        '
        Me.txtDate11.CanGrow = False
        Me.txtDate11.Height = 0.1805556!
        Me.txtDate11.Left = 0.9586113!
        Me.txtDate11.Name = "txtDate11"
        Me.txtDate11.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate11.Text = Nothing
        Me.txtDate11.Top = 6.39478!
        Me.txtDate11.Width = 0.6875!
        '
        'txtDate12
        '
        Me.txtDate12.CanGrow = False
        Me.txtDate12.Height = 0.1805556!
        Me.txtDate12.Left = 0.9586113!
        Me.txtDate12.Name = "txtDate12"
        Me.txtDate12.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate12.Text = Nothing
        Me.txtDate12.Top = 6.637835!
        Me.txtDate12.Width = 0.6875!
        '
        'txtDate13
        '
        Me.txtDate13.CanGrow = False
        Me.txtDate13.Height = 0.1805556!
        Me.txtDate13.Left = 0.9586113!
        Me.txtDate13.Name = "txtDate13"
        Me.txtDate13.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate13.Text = Nothing
        Me.txtDate13.Top = 6.88089!
        Me.txtDate13.Width = 0.6875!
        '
        'txtDate15
        '
        Me.txtDate15.CanGrow = False
        Me.txtDate15.Height = 0.1805556!
        Me.txtDate15.Left = 0.9586113!
        Me.txtDate15.Name = "txtDate15"
        Me.txtDate15.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate15.Text = Nothing
        Me.txtDate15.Top = 7.367002!
        Me.txtDate15.Width = 0.6875!
        '
        'txtTeeth1
        '
        Me.txtTeeth1.CanGrow = False
        Me.txtTeeth1.Height = 0.1875!
        Me.txtTeeth1.Left = 5.076!
        Me.txtTeeth1.Name = "txtTeeth1"
        Me.txtTeeth1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth1.Text = Nothing
        Me.txtTeeth1.Top = 3.978!
        Me.txtTeeth1.Width = 0.4689999!
        '
        'txtMeasure1
        '
        Me.txtMeasure1.CanGrow = False
        Me.txtMeasure1.Height = 0.1805556!
        Me.txtMeasure1.Left = 1.701667!
        Me.txtMeasure1.Name = "txtMeasure1"
        Me.txtMeasure1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure1.Text = Nothing
        Me.txtMeasure1.Top = 3.964222!
        Me.txtMeasure1.Width = 0.7916667!
        '
        'txtPrice1
        '
        Me.txtPrice1.CanGrow = False
        Me.txtPrice1.Height = 0.1805556!
        Me.txtPrice1.Left = 5.668!
        Me.txtPrice1.Name = "txtPrice1"
        Me.txtPrice1.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice1.Text = Nothing
        Me.txtPrice1.Top = 3.964333!
        Me.txtPrice1.Width = 0.7465278!
        '
        'txtTeeth2
        '
        Me.txtTeeth2.CanGrow = False
        Me.txtTeeth2.Height = 0.1875!
        Me.txtTeeth2.Left = 5.076!
        Me.txtTeeth2.Name = "txtTeeth2"
        Me.txtTeeth2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth2.Text = Nothing
        Me.txtTeeth2.Top = 4.206999!
        Me.txtTeeth2.Width = 0.4689999!
        '
        'txtText2
        '
        Me.txtText2.CanGrow = False
        Me.txtText2.Height = 0.1805556!
        Me.txtText2.Left = 2.535!
        Me.txtText2.Name = "txtText2"
        Me.txtText2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText2.Text = Nothing
        Me.txtText2.Top = 4.20728!
        Me.txtText2.Width = 2.434!
        '
        'txtMeasure2
        '
        Me.txtMeasure2.CanGrow = False
        Me.txtMeasure2.Height = 0.1805556!
        Me.txtMeasure2.Left = 1.701667!
        Me.txtMeasure2.Name = "txtMeasure2"
        Me.txtMeasure2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure2.Text = Nothing
        Me.txtMeasure2.Top = 4.20728!
        Me.txtMeasure2.Width = 0.7916667!
        '
        'txtPrice2
        '
        Me.txtPrice2.CanGrow = False
        Me.txtPrice2.Height = 0.1805556!
        Me.txtPrice2.Left = 5.668!
        Me.txtPrice2.Name = "txtPrice2"
        Me.txtPrice2.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice2.Text = Nothing
        Me.txtPrice2.Top = 4.207388!
        Me.txtPrice2.Width = 0.7465278!
        '
        'txtTeeth3
        '
        Me.txtTeeth3.CanGrow = False
        Me.txtTeeth3.Height = 0.181!
        Me.txtTeeth3.Left = 5.076!
        Me.txtTeeth3.Name = "txtTeeth3"
        Me.txtTeeth3.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth3.Text = Nothing
        Me.txtTeeth3.Top = 4.449998!
        Me.txtTeeth3.Width = 0.4689999!
        '
        'txtText3
        '
        Me.txtText3.CanGrow = False
        Me.txtText3.Height = 0.1805556!
        Me.txtText3.Left = 2.535!
        Me.txtText3.Name = "txtText3"
        Me.txtText3.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText3.Text = Nothing
        Me.txtText3.Top = 4.450335!
        Me.txtText3.Width = 2.434!
        '
        'txtMeasure3
        '
        Me.txtMeasure3.CanGrow = False
        Me.txtMeasure3.Height = 0.1805556!
        Me.txtMeasure3.Left = 1.701667!
        Me.txtMeasure3.Name = "txtMeasure3"
        Me.txtMeasure3.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure3.Text = Nothing
        Me.txtMeasure3.Top = 4.450335!
        Me.txtMeasure3.Width = 0.7916667!
        '
        'txtPrice3
        '
        Me.txtPrice3.CanGrow = False
        Me.txtPrice3.Height = 0.1805556!
        Me.txtPrice3.Left = 5.668!
        Me.txtPrice3.Name = "txtPrice3"
        Me.txtPrice3.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice3.Text = Nothing
        Me.txtPrice3.Top = 4.450444!
        Me.txtPrice3.Width = 0.7465278!
        '
        'txtTeeth4
        '
        Me.txtTeeth4.CanGrow = False
        Me.txtTeeth4.Height = 0.181!
        Me.txtTeeth4.Left = 5.076!
        Me.txtTeeth4.Name = "txtTeeth4"
        Me.txtTeeth4.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth4.Text = Nothing
        Me.txtTeeth4.Top = 4.692998!
        Me.txtTeeth4.Width = 0.4689999!
        '
        'txtText4
        '
        Me.txtText4.CanGrow = False
        Me.txtText4.Height = 0.1805556!
        Me.txtText4.Left = 2.535!
        Me.txtText4.Name = "txtText4"
        Me.txtText4.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText4.Text = Nothing
        Me.txtText4.Top = 4.69339!
        Me.txtText4.Width = 2.434!
        '
        'txtPrice4
        '
        Me.txtPrice4.CanGrow = False
        Me.txtPrice4.Height = 0.1805556!
        Me.txtPrice4.Left = 5.668!
        Me.txtPrice4.Name = "txtPrice4"
        Me.txtPrice4.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice4.Text = Nothing
        Me.txtPrice4.Top = 4.693501!
        Me.txtPrice4.Width = 0.7465278!
        '
        'txtTeeth5
        '
        Me.txtTeeth5.CanGrow = False
        Me.txtTeeth5.Height = 0.1800001!
        Me.txtTeeth5.Left = 5.076!
        Me.txtTeeth5.Name = "txtTeeth5"
        Me.txtTeeth5.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth5.Text = Nothing
        Me.txtTeeth5.Top = 4.936999!
        Me.txtTeeth5.Width = 0.4689999!
        '
        'txtText5
        '
        Me.txtText5.CanGrow = False
        Me.txtText5.Height = 0.1805556!
        Me.txtText5.Left = 2.535!
        Me.txtText5.Name = "txtText5"
        Me.txtText5.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText5.Text = Nothing
        Me.txtText5.Top = 4.936446!
        Me.txtText5.Width = 2.434!
        '
        'txtMeasure5
        '
        Me.txtMeasure5.CanGrow = False
        Me.txtMeasure5.Height = 0.1805556!
        Me.txtMeasure5.Left = 1.701667!
        Me.txtMeasure5.Name = "txtMeasure5"
        Me.txtMeasure5.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure5.Text = Nothing
        Me.txtMeasure5.Top = 4.936446!
        Me.txtMeasure5.Width = 0.7916667!
        '
        'txtPrice5
        '
        Me.txtPrice5.CanGrow = False
        Me.txtPrice5.Height = 0.1805556!
        Me.txtPrice5.Left = 5.668!
        Me.txtPrice5.Name = "txtPrice5"
        Me.txtPrice5.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice5.Text = Nothing
        Me.txtPrice5.Top = 4.936553!
        Me.txtPrice5.Width = 0.7465278!
        '
        'txtTeeth6
        '
        Me.txtTeeth6.CanGrow = False
        Me.txtTeeth6.Height = 0.181!
        Me.txtTeeth6.Left = 5.076!
        Me.txtTeeth6.Name = "txtTeeth6"
        Me.txtTeeth6.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth6.Text = Nothing
        Me.txtTeeth6.Top = 5.178998!
        Me.txtTeeth6.Width = 0.4689999!
        '
        'txtText6
        '
        Me.txtText6.CanGrow = False
        Me.txtText6.Height = 0.1805556!
        Me.txtText6.Left = 2.535!
        Me.txtText6.Name = "txtText6"
        Me.txtText6.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText6.Text = Nothing
        Me.txtText6.Top = 5.179502!
        Me.txtText6.Width = 2.434!
        '
        'txtMeasure6
        '
        Me.txtMeasure6.CanGrow = False
        Me.txtMeasure6.Height = 0.1805556!
        Me.txtMeasure6.Left = 1.701667!
        Me.txtMeasure6.Name = "txtMeasure6"
        Me.txtMeasure6.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure6.Text = Nothing
        Me.txtMeasure6.Top = 5.179502!
        Me.txtMeasure6.Width = 0.7916667!
        '
        'txtPrice6
        '
        Me.txtPrice6.CanGrow = False
        Me.txtPrice6.Height = 0.1805556!
        Me.txtPrice6.Left = 5.668!
        Me.txtPrice6.Name = "txtPrice6"
        Me.txtPrice6.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice6.Text = Nothing
        Me.txtPrice6.Top = 5.179611!
        Me.txtPrice6.Width = 0.7465278!
        '
        'txtTeeth7
        '
        Me.txtTeeth7.CanGrow = False
        Me.txtTeeth7.Height = 0.1875!
        Me.txtTeeth7.Left = 5.076!
        Me.txtTeeth7.Name = "txtTeeth7"
        Me.txtTeeth7.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth7.Text = Nothing
        Me.txtTeeth7.Top = 5.415501!
        Me.txtTeeth7.Width = 0.4689999!
        '
        'txtText7
        '
        Me.txtText7.CanGrow = False
        Me.txtText7.Height = 0.1805556!
        Me.txtText7.Left = 2.535!
        Me.txtText7.Name = "txtText7"
        Me.txtText7.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText7.Text = Nothing
        Me.txtText7.Top = 5.422556!
        Me.txtText7.Width = 2.434!
        '
        'txtMeasure7
        '
        Me.txtMeasure7.CanGrow = False
        Me.txtMeasure7.Height = 0.1805556!
        Me.txtMeasure7.Left = 1.701667!
        Me.txtMeasure7.Name = "txtMeasure7"
        Me.txtMeasure7.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure7.Text = Nothing
        Me.txtMeasure7.Top = 5.422556!
        Me.txtMeasure7.Width = 0.7916667!
        '
        'txtPrice7
        '
        Me.txtPrice7.CanGrow = False
        Me.txtPrice7.Height = 0.1805556!
        Me.txtPrice7.Left = 5.668!
        Me.txtPrice7.Name = "txtPrice7"
        Me.txtPrice7.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice7.Text = Nothing
        Me.txtPrice7.Top = 5.422667!
        Me.txtPrice7.Width = 0.7465278!
        '
        'txtTeeth8
        '
        Me.txtTeeth8.CanGrow = False
        Me.txtTeeth8.Height = 0.1809998!
        Me.txtTeeth8.Left = 5.076!
        Me.txtTeeth8.Name = "txtTeeth8"
        Me.txtTeeth8.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth8.Text = Nothing
        Me.txtTeeth8.Top = 5.664999!
        Me.txtTeeth8.Width = 0.4689999!
        '
        'txtText8
        '
        Me.txtText8.CanGrow = False
        Me.txtText8.Height = 0.1805556!
        Me.txtText8.Left = 2.535!
        Me.txtText8.Name = "txtText8"
        Me.txtText8.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText8.Text = Nothing
        Me.txtText8.Top = 5.665613!
        Me.txtText8.Width = 2.434!
        '
        'txtMeasure8
        '
        Me.txtMeasure8.CanGrow = False
        Me.txtMeasure8.Height = 0.1805556!
        Me.txtMeasure8.Left = 1.701667!
        Me.txtMeasure8.Name = "txtMeasure8"
        Me.txtMeasure8.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure8.Text = Nothing
        Me.txtMeasure8.Top = 5.665613!
        Me.txtMeasure8.Width = 0.7916667!
        '
        'txtPrice8
        '
        Me.txtPrice8.CanGrow = False
        Me.txtPrice8.Height = 0.1805556!
        Me.txtPrice8.Left = 5.668!
        Me.txtPrice8.Name = "txtPrice8"
        Me.txtPrice8.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice8.Text = Nothing
        Me.txtPrice8.Top = 5.665721!
        Me.txtPrice8.Width = 0.7465278!
        '
        'txtTeeth9
        '
        Me.txtTeeth9.CanGrow = False
        Me.txtTeeth9.Height = 0.1799998!
        Me.txtTeeth9.Left = 5.076!
        Me.txtTeeth9.Name = "txtTeeth9"
        Me.txtTeeth9.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth9.Text = Nothing
        Me.txtTeeth9.Top = 5.908999!
        Me.txtTeeth9.Width = 0.4689999!
        '
        'txtText9
        '
        Me.txtText9.CanGrow = False
        Me.txtText9.Height = 0.1805556!
        Me.txtText9.Left = 2.535!
        Me.txtText9.Name = "txtText9"
        Me.txtText9.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText9.Text = Nothing
        Me.txtText9.Top = 5.908668!
        Me.txtText9.Width = 2.434!
        '
        'txtMeasure9
        '
        Me.txtMeasure9.CanGrow = False
        Me.txtMeasure9.Height = 0.1805556!
        Me.txtMeasure9.Left = 1.701667!
        Me.txtMeasure9.Name = "txtMeasure9"
        Me.txtMeasure9.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure9.Text = Nothing
        Me.txtMeasure9.Top = 5.908668!
        Me.txtMeasure9.Width = 0.7916667!
        '
        'txtPrice9
        '
        Me.txtPrice9.CanGrow = False
        Me.txtPrice9.Height = 0.1805556!
        Me.txtPrice9.Left = 5.668!
        Me.txtPrice9.Name = "txtPrice9"
        Me.txtPrice9.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice9.Text = Nothing
        Me.txtPrice9.Top = 5.908777!
        Me.txtPrice9.Width = 0.7465278!
        '
        'txtTeeth10
        '
        Me.txtTeeth10.CanGrow = False
        Me.txtTeeth10.Height = 0.1799998!
        Me.txtTeeth10.Left = 5.076!
        Me.txtTeeth10.Name = "txtTeeth10"
        Me.txtTeeth10.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth10.Text = Nothing
        Me.txtTeeth10.Top = 6.151999!
        Me.txtTeeth10.Width = 0.4689999!
        '
        'txtText10
        '
        Me.txtText10.CanGrow = False
        Me.txtText10.Height = 0.1805556!
        Me.txtText10.Left = 2.535!
        Me.txtText10.Name = "txtText10"
        Me.txtText10.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText10.Text = Nothing
        Me.txtText10.Top = 6.151723!
        Me.txtText10.Width = 2.434!
        '
        'txtMeasure10
        '
        Me.txtMeasure10.CanGrow = False
        Me.txtMeasure10.Height = 0.1805556!
        Me.txtMeasure10.Left = 1.701667!
        Me.txtMeasure10.Name = "txtMeasure10"
        Me.txtMeasure10.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure10.Text = Nothing
        Me.txtMeasure10.Top = 6.151723!
        Me.txtMeasure10.Width = 0.7916667!
        '
        'txtPrice10
        '
        Me.txtPrice10.CanGrow = False
        Me.txtPrice10.Height = 0.1805556!
        Me.txtPrice10.Left = 5.668!
        Me.txtPrice10.Name = "txtPrice10"
        Me.txtPrice10.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice10.Text = Nothing
        Me.txtPrice10.Top = 6.151834!
        Me.txtPrice10.Width = 0.7465278!
        '
        'txtTeeth11
        '
        Me.txtTeeth11.CanGrow = False
        Me.txtTeeth11.Height = 0.1799998!
        Me.txtTeeth11.Left = 5.076!
        Me.txtTeeth11.Name = "txtTeeth11"
        Me.txtTeeth11.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth11.Text = Nothing
        Me.txtTeeth11.Top = 6.395!
        Me.txtTeeth11.Width = 0.4689999!
        '
        'txtText11
        '
        Me.txtText11.CanGrow = False
        Me.txtText11.Height = 0.1805556!
        Me.txtText11.Left = 2.535!
        Me.txtText11.Name = "txtText11"
        Me.txtText11.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText11.Text = Nothing
        Me.txtText11.Top = 6.39478!
        Me.txtText11.Width = 2.434!
        '
        'txtMeasure11
        '
        Me.txtMeasure11.CanGrow = False
        Me.txtMeasure11.Height = 0.1805556!
        Me.txtMeasure11.Left = 1.701667!
        Me.txtMeasure11.Name = "txtMeasure11"
        Me.txtMeasure11.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure11.Text = Nothing
        Me.txtMeasure11.Top = 6.39478!
        Me.txtMeasure11.Width = 0.7916667!
        '
        'txtPrice11
        '
        Me.txtPrice11.CanGrow = False
        Me.txtPrice11.Height = 0.1805556!
        Me.txtPrice11.Left = 5.668!
        Me.txtPrice11.Name = "txtPrice11"
        Me.txtPrice11.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice11.Text = Nothing
        Me.txtPrice11.Top = 6.394888!
        Me.txtPrice11.Width = 0.7465278!
        '
        'txtTeeth12
        '
        Me.txtTeeth12.CanGrow = False
        Me.txtTeeth12.Height = 0.1799998!
        Me.txtTeeth12.Left = 5.076!
        Me.txtTeeth12.Name = "txtTeeth12"
        Me.txtTeeth12.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth12.Text = Nothing
        Me.txtTeeth12.Top = 6.638!
        Me.txtTeeth12.Width = 0.4689999!
        '
        'txtText12
        '
        Me.txtText12.CanGrow = False
        Me.txtText12.Height = 0.1805556!
        Me.txtText12.Left = 2.535!
        Me.txtText12.Name = "txtText12"
        Me.txtText12.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText12.Text = Nothing
        Me.txtText12.Top = 6.637835!
        Me.txtText12.Width = 2.434!
        '
        'txtMeasure12
        '
        Me.txtMeasure12.CanGrow = False
        Me.txtMeasure12.Height = 0.1805556!
        Me.txtMeasure12.Left = 1.701667!
        Me.txtMeasure12.Name = "txtMeasure12"
        Me.txtMeasure12.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure12.Text = Nothing
        Me.txtMeasure12.Top = 6.637835!
        Me.txtMeasure12.Width = 0.7916667!
        '
        'txtPrice12
        '
        Me.txtPrice12.CanGrow = False
        Me.txtPrice12.Height = 0.1805556!
        Me.txtPrice12.Left = 5.668!
        Me.txtPrice12.Name = "txtPrice12"
        Me.txtPrice12.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice12.Text = Nothing
        Me.txtPrice12.Top = 6.637944!
        Me.txtPrice12.Width = 0.7465278!
        '
        'txtTeeth13
        '
        Me.txtTeeth13.CanGrow = False
        Me.txtTeeth13.Height = 0.1809998!
        Me.txtTeeth13.Left = 5.08!
        Me.txtTeeth13.Name = "txtTeeth13"
        Me.txtTeeth13.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth13.Text = Nothing
        Me.txtTeeth13.Top = 6.881001!
        Me.txtTeeth13.Width = 0.4649997!
        '
        'txtText13
        '
        Me.txtText13.CanGrow = False
        Me.txtText13.Height = 0.1805556!
        Me.txtText13.Left = 2.535!
        Me.txtText13.Name = "txtText13"
        Me.txtText13.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText13.Text = Nothing
        Me.txtText13.Top = 6.88089!
        Me.txtText13.Width = 2.434!
        '
        'txtMeasure13
        '
        Me.txtMeasure13.CanGrow = False
        Me.txtMeasure13.Height = 0.1805556!
        Me.txtMeasure13.Left = 1.701667!
        Me.txtMeasure13.Name = "txtMeasure13"
        Me.txtMeasure13.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure13.Text = Nothing
        Me.txtMeasure13.Top = 6.88089!
        Me.txtMeasure13.Width = 0.7916667!
        '
        'txtPrice13
        '
        Me.txtPrice13.CanGrow = False
        Me.txtPrice13.Height = 0.1805556!
        Me.txtPrice13.Left = 5.668!
        Me.txtPrice13.Name = "txtPrice13"
        Me.txtPrice13.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice13.Text = Nothing
        Me.txtPrice13.Top = 6.881001!
        Me.txtPrice13.Width = 0.7465278!
        '
        'txtTeeth14
        '
        Me.txtTeeth14.CanGrow = False
        Me.txtTeeth14.Height = 0.1809998!
        Me.txtTeeth14.Left = 5.08!
        Me.txtTeeth14.Name = "txtTeeth14"
        Me.txtTeeth14.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth14.Text = Nothing
        Me.txtTeeth14.Top = 7.124001!
        Me.txtTeeth14.Width = 0.4649997!
        '
        'txtText14
        '
        Me.txtText14.CanGrow = False
        Me.txtText14.Height = 0.1805556!
        Me.txtText14.Left = 2.535!
        Me.txtText14.Name = "txtText14"
        Me.txtText14.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText14.Text = Nothing
        Me.txtText14.Top = 7.123946!
        Me.txtText14.Width = 2.434!
        '
        'txtMeasure14
        '
        Me.txtMeasure14.CanGrow = False
        Me.txtMeasure14.Height = 0.1805556!
        Me.txtMeasure14.Left = 1.701667!
        Me.txtMeasure14.Name = "txtMeasure14"
        Me.txtMeasure14.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure14.Text = Nothing
        Me.txtMeasure14.Top = 7.123946!
        Me.txtMeasure14.Width = 0.7916667!
        '
        'txtPrice14
        '
        Me.txtPrice14.CanGrow = False
        Me.txtPrice14.Height = 0.1805556!
        Me.txtPrice14.Left = 5.668!
        Me.txtPrice14.Name = "txtPrice14"
        Me.txtPrice14.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice14.Text = Nothing
        Me.txtPrice14.Top = 7.124054!
        Me.txtPrice14.Width = 0.7465278!
        '
        'txtTeeth15
        '
        Me.txtTeeth15.CanGrow = False
        Me.txtTeeth15.Height = 0.1809998!
        Me.txtTeeth15.Left = 5.076!
        Me.txtTeeth15.Name = "txtTeeth15"
        Me.txtTeeth15.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth15.Text = Nothing
        Me.txtTeeth15.Top = 7.367001!
        Me.txtTeeth15.Width = 0.4689999!
        '
        'txtText15
        '
        Me.txtText15.CanGrow = False
        Me.txtText15.Height = 0.1805556!
        Me.txtText15.Left = 2.535!
        Me.txtText15.Name = "txtText15"
        Me.txtText15.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText15.Text = Nothing
        Me.txtText15.Top = 7.367002!
        Me.txtText15.Width = 2.434!
        '
        'txtMeasure15
        '
        Me.txtMeasure15.CanGrow = False
        Me.txtMeasure15.Height = 0.1805556!
        Me.txtMeasure15.Left = 1.701667!
        Me.txtMeasure15.Name = "txtMeasure15"
        Me.txtMeasure15.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure15.Text = Nothing
        Me.txtMeasure15.Top = 7.367002!
        Me.txtMeasure15.Width = 0.7916667!
        '
        'txtPrice15
        '
        Me.txtPrice15.CanGrow = False
        Me.txtPrice15.Height = 0.1805556!
        Me.txtPrice15.Left = 5.668!
        Me.txtPrice15.Name = "txtPrice15"
        Me.txtPrice15.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice15.Text = Nothing
        Me.txtPrice15.Top = 7.367111!
        Me.txtPrice15.Width = 0.7465278!
        '
        'Line80
        '
        Me.Line80.Height = 0!
        Me.Line80.Left = 0.9030558!
        Me.Line80.LineWeight = 1!
        Me.Line80.Name = "Line80"
        Me.Line80.Top = 4.172555!
        Me.Line80.Width = 6.527777!
        Me.Line80.X1 = 0.9030558!
        Me.Line80.X2 = 7.430833!
        Me.Line80.Y1 = 4.172555!
        Me.Line80.Y2 = 4.172555!
        '
        'Line81
        '
        Me.Line81.Height = 0!
        Me.Line81.Left = 0.9030558!
        Me.Line81.LineWeight = 1!
        Me.Line81.Name = "Line81"
        Me.Line81.Top = 4.415613!
        Me.Line81.Width = 6.527777!
        Me.Line81.X1 = 0.9030558!
        Me.Line81.X2 = 7.430833!
        Me.Line81.Y1 = 4.415613!
        Me.Line81.Y2 = 4.415613!
        '
        'Line83
        '
        Me.Line83.Height = 0!
        Me.Line83.Left = 0.9030558!
        Me.Line83.LineWeight = 1!
        Me.Line83.Name = "Line83"
        Me.Line83.Top = 4.658669!
        Me.Line83.Width = 6.527777!
        Me.Line83.X1 = 0.9030558!
        Me.Line83.X2 = 7.430833!
        Me.Line83.Y1 = 4.658669!
        Me.Line83.Y2 = 4.658669!
        '
        'Line84
        '
        Me.Line84.Height = 0!
        Me.Line84.Left = 0.9030558!
        Me.Line84.LineWeight = 1!
        Me.Line84.Name = "Line84"
        Me.Line84.Top = 5.14478!
        Me.Line84.Width = 6.527777!
        Me.Line84.X1 = 0.9030558!
        Me.Line84.X2 = 7.430833!
        Me.Line84.Y1 = 5.14478!
        Me.Line84.Y2 = 5.14478!
        '
        'Line85
        '
        Me.Line85.Height = 0!
        Me.Line85.Left = 0.9030558!
        Me.Line85.LineWeight = 1!
        Me.Line85.Name = "Line85"
        Me.Line85.Top = 5.387835!
        Me.Line85.Width = 6.527777!
        Me.Line85.X1 = 0.9030558!
        Me.Line85.X2 = 7.430833!
        Me.Line85.Y1 = 5.387835!
        Me.Line85.Y2 = 5.387835!
        '
        'Line86
        '
        Me.Line86.Height = 0!
        Me.Line86.Left = 0.9030558!
        Me.Line86.LineWeight = 1!
        Me.Line86.Name = "Line86"
        Me.Line86.Top = 5.63089!
        Me.Line86.Width = 6.527777!
        Me.Line86.X1 = 0.9030558!
        Me.Line86.X2 = 7.430833!
        Me.Line86.Y1 = 5.63089!
        Me.Line86.Y2 = 5.63089!
        '
        'Line87
        '
        Me.Line87.Height = 0!
        Me.Line87.Left = 0.9030558!
        Me.Line87.LineWeight = 1!
        Me.Line87.Name = "Line87"
        Me.Line87.Top = 5.873946!
        Me.Line87.Width = 6.527777!
        Me.Line87.X1 = 0.9030558!
        Me.Line87.X2 = 7.430833!
        Me.Line87.Y1 = 5.873946!
        Me.Line87.Y2 = 5.873946!
        '
        'Line88
        '
        Me.Line88.Height = 0!
        Me.Line88.Left = 0.9030558!
        Me.Line88.LineWeight = 1!
        Me.Line88.Name = "Line88"
        Me.Line88.Top = 6.117002!
        Me.Line88.Width = 6.527777!
        Me.Line88.X1 = 0.9030558!
        Me.Line88.X2 = 7.430833!
        Me.Line88.Y1 = 6.117002!
        Me.Line88.Y2 = 6.117002!
        '
        'Line89
        '
        Me.Line89.Height = 0!
        Me.Line89.Left = 0.9030558!
        Me.Line89.LineWeight = 1!
        Me.Line89.Name = "Line89"
        Me.Line89.Top = 6.360057!
        Me.Line89.Width = 6.527777!
        Me.Line89.X1 = 0.9030558!
        Me.Line89.X2 = 7.430833!
        Me.Line89.Y1 = 6.360057!
        Me.Line89.Y2 = 6.360057!
        '
        'Line90
        '
        Me.Line90.Height = 0!
        Me.Line90.Left = 0.9030558!
        Me.Line90.LineWeight = 1!
        Me.Line90.Name = "Line90"
        Me.Line90.Top = 6.603113!
        Me.Line90.Width = 6.527777!
        Me.Line90.X1 = 0.9030558!
        Me.Line90.X2 = 7.430833!
        Me.Line90.Y1 = 6.603113!
        Me.Line90.Y2 = 6.603113!
        '
        'Line91
        '
        Me.Line91.Height = 0!
        Me.Line91.Left = 0.905278!
        Me.Line91.LineWeight = 1!
        Me.Line91.Name = "Line91"
        Me.Line91.Top = 6.853585!
        Me.Line91.Width = 6.525!
        Me.Line91.X1 = 0.905278!
        Me.Line91.X2 = 7.430278!
        Me.Line91.Y1 = 6.853585!
        Me.Line91.Y2 = 6.853585!
        '
        'Line92
        '
        Me.Line92.Height = 0!
        Me.Line92.Left = 0.9030558!
        Me.Line92.LineWeight = 1!
        Me.Line92.Name = "Line92"
        Me.Line92.Top = 7.089223!
        Me.Line92.Width = 6.527777!
        Me.Line92.X1 = 0.9030558!
        Me.Line92.X2 = 7.430833!
        Me.Line92.Y1 = 7.089223!
        Me.Line92.Y2 = 7.089223!
        '
        'Line93
        '
        Me.Line93.Height = 0!
        Me.Line93.Left = 0.9030558!
        Me.Line93.LineWeight = 1!
        Me.Line93.Name = "Line93"
        Me.Line93.Top = 7.33228!
        Me.Line93.Width = 6.527777!
        Me.Line93.X1 = 0.9030558!
        Me.Line93.X2 = 7.430833!
        Me.Line93.Y1 = 7.33228!
        Me.Line93.Y2 = 7.33228!
        '
        'Line10
        '
        Me.Line10.Height = 0!
        Me.Line10.Left = 0.9030558!
        Me.Line10.LineWeight = 1!
        Me.Line10.Name = "Line10"
        Me.Line10.Top = 3.929502!
        Me.Line10.Width = 6.527777!
        Me.Line10.X1 = 0.9030558!
        Me.Line10.X2 = 7.430833!
        Me.Line10.Y1 = 3.929502!
        Me.Line10.Y2 = 3.929502!
        '
        'Line16
        '
        Me.Line16.Height = 3.906583!
        Me.Line16.Left = 2.5!
        Me.Line16.LineWeight = 1!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 3.700001!
        Me.Line16.Width = 0!
        Me.Line16.X1 = 2.5!
        Me.Line16.X2 = 2.5!
        Me.Line16.Y1 = 3.700001!
        Me.Line16.Y2 = 7.606584!
        '
        'Line98
        '
        Me.Line98.Height = 0!
        Me.Line98.Left = 0.9030558!
        Me.Line98.LineWeight = 1!
        Me.Line98.Name = "Line98"
        Me.Line98.Top = 4.901723!
        Me.Line98.Width = 6.527777!
        Me.Line98.X1 = 0.9030558!
        Me.Line98.X2 = 7.430833!
        Me.Line98.Y1 = 4.901723!
        Me.Line98.Y2 = 4.901723!
        '
        'Line14
        '
        Me.Line14.Height = 3.906584!
        Me.Line14.Left = 5.025!
        Me.Line14.LineWeight = 1!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 3.7!
        Me.Line14.Width = 0!
        Me.Line14.X1 = 5.025!
        Me.Line14.X2 = 5.025!
        Me.Line14.Y1 = 3.7!
        Me.Line14.Y2 = 7.606584!
        '
        'txtOtherInformation
        '
        Me.txtOtherInformation.CanGrow = False
        Me.txtOtherInformation.Height = 0.5555556!
        Me.txtOtherInformation.Left = 0.8750001!
        Me.txtOtherInformation.Name = "txtOtherInformation"
        Me.txtOtherInformation.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtOtherInformation.Text = Nothing
        Me.txtOtherInformation.Top = 8.752001!
        Me.txtOtherInformation.Width = 4.66!
        '
        'Line35
        '
        Me.Line35.Height = 0!
        Me.Line35.Left = 0!
        Me.Line35.LineWeight = 1!
        Me.Line35.Name = "Line35"
        Me.Line35.Top = 7.606584!
        Me.Line35.Width = 7.430555!
        Me.Line35.X1 = 0!
        Me.Line35.X2 = 7.430555!
        Me.Line35.Y1 = 7.606584!
        Me.Line35.Y2 = 7.606584!
        '
        'Line8
        '
        Me.Line8.Height = 7.149!
        Me.Line8.Left = 0.9030001!
        Me.Line8.LineWeight = 1!
        Me.Line8.Name = "Line8"
        Me.Line8.Top = 3.704!
        Me.Line8.Width = 0!
        Me.Line8.X1 = 0.9030001!
        Me.Line8.X2 = 0.9030001!
        Me.Line8.Y1 = 3.704!
        Me.Line8.Y2 = 10.853!
        '
        'txtEmployer
        '
        Me.txtEmployer.Height = 0.3854167!
        Me.txtEmployer.Left = 0.9375!
        Me.txtEmployer.Name = "txtEmployer"
        Me.txtEmployer.Style = "font-size: 8pt"
        Me.txtEmployer.Text = Nothing
        Me.txtEmployer.Top = 9.651806!
        Me.txtEmployer.Width = 6.3545!
        '
        'lblKelaAcceptedForm
        '
        Me.lblKelaAcceptedForm.Height = 0.1875!
        Me.lblKelaAcceptedForm.HyperLink = Nothing
        Me.lblKelaAcceptedForm.Left = 0!
        Me.lblKelaAcceptedForm.Name = "lblKelaAcceptedForm"
        Me.lblKelaAcceptedForm.Style = "font-size: 8pt"
        Me.lblKelaAcceptedForm.Text = "SV 3 SHS sivu 1 01.12"
        Me.lblKelaAcceptedForm.Top = 10.94!
        Me.lblKelaAcceptedForm.Width = 2.75!
        '
        'lblTurnPage
        '
        Me.lblTurnPage.Height = 0.1770833!
        Me.lblTurnPage.HyperLink = Nothing
        Me.lblTurnPage.Left = 5.03125!
        Me.lblTurnPage.Name = "lblTurnPage"
        Me.lblTurnPage.Style = "font-size: 8.25pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.lblTurnPage.Text = "Korvaushakemus sivulla 2"
        Me.lblTurnPage.Top = 10.95042!
        Me.lblTurnPage.Width = 2.395833!
        '
        'txtDentist2
        '
        Me.txtDentist2.CanGrow = False
        Me.txtDentist2.Height = 0.4479167!
        Me.txtDentist2.Left = 0.9479167!
        Me.txtDentist2.Name = "txtDentist2"
        Me.txtDentist2.Style = "font-size: 8pt"
        Me.txtDentist2.Text = Nothing
        Me.txtDentist2.Top = 10.3775!
        Me.txtDentist2.Width = 6.354167!
        '
        'lblDivergent1
        '
        Me.lblDivergent1.Height = 0.2152778!
        Me.lblDivergent1.HyperLink = Nothing
        Me.lblDivergent1.Left = 1.126!
        Me.lblDivergent1.Name = "lblDivergent1"
        Me.lblDivergent1.Style = "font-size: 8.5pt; vertical-align: bottom; ddo-char-set: 0"
        Me.lblDivergent1.Text = "Arkipäivänä klo 21-7"
        Me.lblDivergent1.Top = 7.721001!
        Me.lblDivergent1.Width = 1.232806!
        '
        'txtVisitDate1
        '
        Me.txtVisitDate1.CanGrow = False
        Me.txtVisitDate1.Height = 0.1805556!
        Me.txtVisitDate1.Left = 0.9583333!
        Me.txtVisitDate1.Name = "txtVisitDate1"
        Me.txtVisitDate1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitDate1.Text = Nothing
        Me.txtVisitDate1.Top = 7.971167!
        Me.txtVisitDate1.Width = 0.6875!
        '
        'txtVisitDate2
        '
        Me.txtVisitDate2.CanGrow = False
        Me.txtVisitDate2.Height = 0.1805556!
        Me.txtVisitDate2.Left = 0.9583333!
        Me.txtVisitDate2.Name = "txtVisitDate2"
        Me.txtVisitDate2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitDate2.Text = Nothing
        Me.txtVisitDate2.Top = 8.214224!
        Me.txtVisitDate2.Width = 0.6875!
        '
        'txtVisitDate3
        '
        Me.txtVisitDate3.CanGrow = False
        Me.txtVisitDate3.Height = 0.1805556!
        Me.txtVisitDate3.Left = 0.9583333!
        Me.txtVisitDate3.Name = "txtVisitDate3"
        Me.txtVisitDate3.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitDate3.Text = Nothing
        Me.txtVisitDate3.Top = 8.492001!
        Me.txtVisitDate3.Width = 0.6875!
        '
        'txtVisitInitial1
        '
        Me.txtVisitInitial1.CanGrow = False
        Me.txtVisitInitial1.Height = 0.1805556!
        Me.txtVisitInitial1.Left = 5.243055!
        Me.txtVisitInitial1.Name = "txtVisitInitial1"
        Me.txtVisitInitial1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitInitial1.Text = Nothing
        Me.txtVisitInitial1.Top = 7.971167!
        Me.txtVisitInitial1.Width = 0.3020833!
        '
        'txtVisitTeeth1
        '
        Me.txtVisitTeeth1.CanGrow = False
        Me.txtVisitTeeth1.Height = 0.1805556!
        Me.txtVisitTeeth1.Left = 4.826389!
        Me.txtVisitTeeth1.Name = "txtVisitTeeth1"
        Me.txtVisitTeeth1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitTeeth1.Text = Nothing
        Me.txtVisitTeeth1.Top = 7.971167!
        Me.txtVisitTeeth1.Width = 0.2916667!
        '
        'txtVisitText1
        '
        Me.txtVisitText1.CanGrow = False
        Me.txtVisitText1.Height = 0.1805556!
        Me.txtVisitText1.Left = 2.534722!
        Me.txtVisitText1.Name = "txtVisitText1"
        Me.txtVisitText1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitText1.Text = Nothing
        Me.txtVisitText1.Top = 7.971167!
        Me.txtVisitText1.Width = 2.256944!
        '
        'txtVisitMeasure1
        '
        Me.txtVisitMeasure1.CanGrow = False
        Me.txtVisitMeasure1.Height = 0.1805556!
        Me.txtVisitMeasure1.Left = 1.701389!
        Me.txtVisitMeasure1.Name = "txtVisitMeasure1"
        Me.txtVisitMeasure1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitMeasure1.Text = Nothing
        Me.txtVisitMeasure1.Top = 7.971167!
        Me.txtVisitMeasure1.Width = 0.7916667!
        '
        'txtVisitPrice1
        '
        Me.txtVisitPrice1.CanGrow = False
        Me.txtVisitPrice1.Height = 0.1805556!
        Me.txtVisitPrice1.Left = 5.659722!
        Me.txtVisitPrice1.Name = "txtVisitPrice1"
        Me.txtVisitPrice1.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtVisitPrice1.Text = Nothing
        Me.txtVisitPrice1.Top = 7.971167!
        Me.txtVisitPrice1.Width = 0.7465278!
        '
        'txtVisitCompensation1
        '
        Me.txtVisitCompensation1.CanGrow = False
        Me.txtVisitCompensation1.Height = 0.1805558!
        Me.txtVisitCompensation1.Left = 6.507!
        Me.txtVisitCompensation1.Name = "txtVisitCompensation1"
        Me.txtVisitCompensation1.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtVisitCompensation1.Text = Nothing
        Me.txtVisitCompensation1.Top = 7.971167!
        Me.txtVisitCompensation1.Width = 0.8680553!
        '
        'txtVisitInitial2
        '
        Me.txtVisitInitial2.CanGrow = False
        Me.txtVisitInitial2.Height = 0.1805556!
        Me.txtVisitInitial2.Left = 5.243055!
        Me.txtVisitInitial2.Name = "txtVisitInitial2"
    End Sub
End Class
