Partial Public Class rptNoTRefusjon13
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by ActiveReports Designer
    'It can be modified using ActiveReports Designer.
    'Do not modify using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTRefusjon13))
        '
        'Line228
        '
        Me.Line228.Width = 0.0!
        Me.Line228.X1 = 5.729167!
        Me.Line228.X2 = 5.729167!
        Me.Line228.Y1 = 4.002182!
        Me.Line228.Y2 = 4.515748!
        '
        'Label154
        '
        Me.Label154.Height = 0.1736111!
        Me.Label154.HyperLink = Nothing
        Me.Label154.Left = 0.5216536!
        Me.Label154.Name = "Label154"
        Me.Label154.Style = "font-size: 11pt; font-weight: bold; ddo-char-set: 1"
        Me.Label154.Text = "8. Merknader"
        Me.Label154.Top = 16.83583!
        Me.Label154.Width = 5.072917!
        '
        'Shape1
        '
        Me.Shape1.BackColor = System.Drawing.Color.White
        Me.Shape1.Border.BottomColor = System.Drawing.SystemColors.HotTrack
        Me.Shape1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape1.Border.LeftColor = System.Drawing.SystemColors.HotTrack
        Me.Shape1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape1.Border.RightColor = System.Drawing.SystemColors.HotTrack
        Me.Shape1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape1.Border.TopColor = System.Drawing.SystemColors.HotTrack
        Me.Shape1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape1.Height = 0.1770833!
        Me.Shape1.Left = 6.887!
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RoundingRadius = 9.999999!
        Me.Shape1.Top = 9.850001!
        Me.Shape1.Width = 0.1770833!
        '
        'Label1
        '
        Me.Label1.Height = 0.2299975!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 4.052!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label1.Text = "Røntgen rekvirert av lege"
        Me.Label1.Top = 9.850001!
        Me.Label1.Width = 2.645!
        '
        'imgXray
        '
        Me.imgXray.Height = 0.1388889!
        Me.imgXray.HyperLink = Nothing
        Me.imgXray.ImageData = CType(resources.GetObject("imgXray.ImageData"), System.IO.Stream)
        Me.imgXray.Left = 6.906001!
        Me.imgXray.LineColor = System.Drawing.Color.Black
        Me.imgXray.LineWeight = 1.0!
        Me.imgXray.Name = "imgXray"
        Me.imgXray.Top = 9.869014!
        Me.imgXray.Visible = False
        Me.imgXray.Width = 0.1388889!
        '
        'Label3
        '
        Me.Label3.Height = 0.4397644!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.5874016!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 11pt; font-weight: bold; ddo-char-set: 1"
        Me.Label3.Text = "9. Pasientens underskrift (kun nødvendig dersom behandler ikke har direkte" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    oppgjør) "
        Me.Label3.Top = 18.77519!
        Me.Label3.Width = 6.538583!
        '
        'Picture1
        '
        Me.Picture1.Height = 0.787!
        Me.Picture1.ImageData = CType(resources.GetObject("Picture1.ImageData"), System.IO.Stream)
        Me.Picture1.Left = 0.5625!
        Me.Picture1.Name = "Picture1"
        Me.Picture1.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        Me.Picture1.Top = 0.0!
        Me.Picture1.Width = 2.165!
        '
        'Label6
        '
        Me.Label6.Height = 0.125!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 3.844!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-family: Small Fonts; font-size: 7pt; font-weight: bold"
        Me.Label6.Text = "SKJEMA TIL PASIENTEN:"
        Me.Label6.Top = 0.7870001!
        Me.Label6.Width = 2.073!
        '
        'Label7
        '
        Me.Label7.Height = 0.2!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 1.886144!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = ""
        Me.Label7.Text = "(fylles bare ut dersom pasienten både har frikort egenandelstak 2 og"
        Me.Label7.Top = 4.567235!
        Me.Label7.Width = 5.286!
        '
        'Label8
        '
        Me.Label8.Height = 0.2!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 0.5001441!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = ""
        Me.Label8.Text = "behandlingen gjelder tilstand/kategori 5, 6 eller 8)"
        Me.Label8.Top = 4.740235!
        Me.Label8.Width = 6.672!
        '
        'Line175
        '
        Me.Line175.Height = 0.0002760887!
        Me.Line175.Left = 0.4998425!
        Me.Line175.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line175.LineWeight = 1.0!
        Me.Line175.Name = "Line175"
        Me.Line175.Top = 5.543733!
        Me.Line175.Width = 6.704881!
        Me.Line175.X1 = 0.4998425!
        Me.Line175.X2 = 7.204724!
        Me.Line175.Y1 = 5.543733!
        Me.Line175.Y2 = 5.544009!
        '
        'Label10
        '
        Me.Label10.Height = 0.211!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 0.746426!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label10.Text = "Oppgi kode fra SMT-listen"
        Me.Label10.Top = 6.3764!
        Me.Label10.Width = 1.805!
        '
        'txtVedtaktsDatoNav
        '
        Me.txtVedtaktsDatoNav.Border.BottomColor = System.Drawing.SystemColors.HotTrack
        Me.txtVedtaktsDatoNav.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtVedtaktsDatoNav.Border.LeftColor = System.Drawing.SystemColors.HotTrack
        Me.txtVedtaktsDatoNav.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtVedtaktsDatoNav.Border.RightColor = System.Drawing.SystemColors.HotTrack
        Me.txtVedtaktsDatoNav.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtVedtaktsDatoNav.Border.TopColor = System.Drawing.SystemColors.HotTrack
        Me.txtVedtaktsDatoNav.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtVedtaktsDatoNav.Height = 0.2!
        Me.txtVedtaktsDatoNav.Left = 5.426843!
        Me.txtVedtaktsDatoNav.Name = "txtVedtaktsDatoNav"
        Me.txtVedtaktsDatoNav.Style = "background-color: White"
        Me.txtVedtaktsDatoNav.Text = Nothing
        Me.txtVedtaktsDatoNav.Top = 7.0594!
        Me.txtVedtaktsDatoNav.Width = 1.637668!
        '
        'Label2
        '
        Me.Label2.Height = 0.3130007!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 4.052!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label2.Text = "Tannlegeerklæring ved yrkesskade " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(takst L25 for skjema NAV13-00.08) "
        Me.Label2.Top = 9.478!
        Me.Label2.Width = 2.645!
        '
        'Label9
        '
        Me.Label9.Height = 0.2189999!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 4.269427!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label9.Text = "Tenner omfattet av NAV-vedtaket"
        Me.Label9.Top = 7.2974!
        Me.Label9.Width = 2.149!
        '
        'txtTeethNav
        '
        Me.txtTeethNav.Border.BottomColor = System.Drawing.SystemColors.HotTrack
        Me.txtTeethNav.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtTeethNav.Border.LeftColor = System.Drawing.SystemColors.HotTrack
        Me.txtTeethNav.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtTeethNav.Border.RightColor = System.Drawing.SystemColors.HotTrack
        Me.txtTeethNav.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtTeethNav.Border.TopColor = System.Drawing.SystemColors.HotTrack
        Me.txtTeethNav.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtTeethNav.Height = 0.2!
        Me.txtTeethNav.Left = 4.269427!
        Me.txtTeethNav.Name = "txtTeethNav"
        Me.txtTeethNav.Style = "background-color: White"
        Me.txtTeethNav.Text = Nothing
        Me.txtTeethNav.Top = 7.516402!
        Me.txtTeethNav.Width = 2.795!
        '
        'Label12
        '
        Me.Label12.Height = 0.1879998!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 4.269511!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label12.Text = "Vedtaksdato NAV"
        Me.Label12.Top = 7.0594!
        Me.Label12.Width = 1.136332!
        '
        'Shape2
        '
        Me.Shape2.BackColor = System.Drawing.Color.White
        Me.Shape2.Border.BottomColor = System.Drawing.SystemColors.HotTrack
        Me.Shape2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape2.Border.LeftColor = System.Drawing.SystemColors.HotTrack
        Me.Shape2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape2.Border.RightColor = System.Drawing.SystemColors.HotTrack
        Me.Shape2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape2.Border.TopColor = System.Drawing.SystemColors.HotTrack
        Me.Shape2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape2.Height = 0.1770833!
        Me.Shape2.Left = 6.887!
        Me.Shape2.Name = "Shape2"
        Me.Shape2.RoundingRadius = 9.999999!
        Me.Shape2.Top = 9.478!
        Me.Shape2.Width = 0.1770833!
        '
        'imgTadlegeErklaringYrkesskade
        '
        Me.imgTadlegeErklaringYrkesskade.Height = 0.1388889!
        Me.imgTadlegeErklaringYrkesskade.HyperLink = Nothing
        Me.imgTadlegeErklaringYrkesskade.ImageData = CType(resources.GetObject("imgTadlegeErklaringYrkesskade.ImageData"), System.IO.Stream)
        Me.imgTadlegeErklaringYrkesskade.Left = 6.906001!
        Me.imgTadlegeErklaringYrkesskade.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.imgTadlegeErklaringYrkesskade.LineWeight = 1.0!
        Me.imgTadlegeErklaringYrkesskade.Name = "imgTadlegeErklaringYrkesskade"
        Me.imgTadlegeErklaringYrkesskade.Top = 9.496966!
        Me.imgTadlegeErklaringYrkesskade.Visible = False
        Me.imgTadlegeErklaringYrkesskade.Width = 0.1388889!
        '
        'RichTextBox1
        '
        Me.RichTextBox1.AutoReplaceFields = True
        Me.RichTextBox1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.RichTextBox1.Height = 0.3860002!
        Me.RichTextBox1.Left = 0.7094272!
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.RTF = resources.GetString("RichTextBox1.RTF")
        Me.RichTextBox1.Top = 8.071735!
        Me.RichTextBox1.Width = 2.323!
        '
        'RichTextBox2
        '
        Me.RichTextBox2.AutoReplaceFields = True
        Me.RichTextBox2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.RichTextBox2.Height = 0.257!
        Me.RichTextBox2.Left = 0.7064273!
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.RTF = resources.GetString("RichTextBox2.RTF")
        Me.RichTextBox2.Top = 8.457748!
        Me.RichTextBox2.Width = 2.199!
        '
        'RichTextBox3
        '
        Me.RichTextBox3.AutoReplaceFields = True
        Me.RichTextBox3.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.RichTextBox3.Height = 0.2360001!
        Me.RichTextBox3.Left = 4.269427!
        Me.RichTextBox3.Name = "RichTextBox3"
        Me.RichTextBox3.RTF = resources.GetString("RichTextBox3.RTF")
        Me.RichTextBox3.Top = 8.182405!
        Me.RichTextBox3.Width = 2.282385!
        '
        'RichTextBox4
        '
        Me.RichTextBox4.AutoReplaceFields = True
        Me.RichTextBox4.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.RichTextBox4.Height = 0.3775!
        Me.RichTextBox4.Left = 4.269427!
        Me.RichTextBox4.Name = "RichTextBox4"
        Me.RichTextBox4.RTF = resources.GetString("RichTextBox4.RTF")
        Me.RichTextBox4.Top = 8.399414!
        Me.RichTextBox4.Width = 2.293015!
        '
        'Label11
        '
        Me.Label11.Height = 0.23!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 3.267!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 9.75pt; font-weight: normal"
        Me.Label11.Text = "(oppgi kun ett punkt per skjema)"
        Me.Label11.Top = 5.762!
        Me.Label11.Width = 3.542!
        '
        'Line188
        '
        Me.Line188.Height = 0.0!
        Me.Line188.Left = 0.5098425!
        Me.Line188.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line188.LineWeight = 1.0!
        Me.Line188.Name = "Line188"
        Me.Line188.Top = 15.90734!
        Me.Line188.Width = 6.694881!
        Me.Line188.X1 = 0.5098425!
        Me.Line188.X2 = 7.204724!
        Me.Line188.Y1 = 15.90734!
        Me.Line188.Y2 = 15.90734!
        '
        'txtListedSmtCode
        '
        Me.txtListedSmtCode.Border.BottomColor = System.Drawing.SystemColors.HotTrack
        Me.txtListedSmtCode.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtListedSmtCode.Border.LeftColor = System.Drawing.SystemColors.HotTrack
        Me.txtListedSmtCode.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtListedSmtCode.Border.RightColor = System.Drawing.SystemColors.HotTrack
        Me.txtListedSmtCode.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtListedSmtCode.Border.TopColor = System.Drawing.SystemColors.HotTrack
        Me.txtListedSmtCode.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtListedSmtCode.Height = 0.2110002!
        Me.txtListedSmtCode.Left = 2.551426!
        Me.txtListedSmtCode.Name = "txtListedSmtCode"
        Me.txtListedSmtCode.Style = "background-color: White"
        Me.txtListedSmtCode.Text = Nothing
        Me.txtListedSmtCode.Top = 6.3764!
        Me.txtListedSmtCode.Width = 1.153001!
        '
        'Label14
        '
        Me.Label14.Height = 0.2359998!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 1.999606!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-size: 11.25pt; font-weight: normal; vertical-align: bottom"
        Me.Label14.Text = "- fyll ut kun aktuell(e) kolonne(r)"
        Me.Label14.Top = 11.67913!
        Me.Label14.Width = 3.334!
        '
        'Line10
        '
        Me.Line10.Height = 0.0!
        Me.Line10.Left = 0.510093!
        Me.Line10.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line10.LineWeight = 1.0!
        Me.Line10.Name = "Line10"
        Me.Line10.Top = 12.35535!
        Me.Line10.Width = 6.694631!
        Me.Line10.X1 = 0.510093!
        Me.Line10.X2 = 7.204724!
        Me.Line10.Y1 = 12.35535!
        Me.Line10.Y2 = 12.35535!
        '
        'Line3
        '
        Me.Line3.Height = 0.0!
        Me.Line3.Left = 0.5112597!
        Me.Line3.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 16.37284!
        Me.Line3.Width = 6.693464!
        Me.Line3.X1 = 0.5112597!
        Me.Line3.X2 = 7.204724!
        Me.Line3.Y1 = 16.37284!
        Me.Line3.Y2 = 16.37284!
        '
        'Label15
        '
        Me.Label15.Height = 0.1736111!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 5.954961!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-size: 9pt; font-weight: bold; vertical-align: bottom"
        Me.Label15.Text = "Kr"
        Me.Label15.Top = 16.49726!
        Me.Label15.Width = 0.21875!
        '
        'Label16
        '
        Me.Label16.Height = 0.2917315!
        Me.Label16.HyperLink = Nothing
        Me.Label16.Left = 0.5208662!
        Me.Label16.Name = "Label16"
        Me.Label16.Style = "font-size: 8.5pt"
        Me.Label16.Text = resources.GetString("Label16.Text")
        Me.Label16.Top = 18.23189!
        Me.Label16.Width = 6.6563!
        '
        'Label17
        '
        Me.Label17.Height = 0.2!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 0.5728347!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = ""
        Me.Label17.Text = "HPR-nummer"
        Me.Label17.Top = 20.79961!
        Me.Label17.Width = 1.0!
        '
        'lblHprNumber
        '
        Me.lblHprNumber.Height = 0.2!
        Me.lblHprNumber.HyperLink = Nothing
        Me.lblHprNumber.Left = 0.5728347!
        Me.lblHprNumber.Name = "lblHprNumber"
        Me.lblHprNumber.Style = ""
        Me.lblHprNumber.Text = Nothing
        Me.lblHprNumber.Top = 20.99961!
        Me.lblHprNumber.Width = 2.704331!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 3.531338!
        Me.Line4.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 16.10513!
        Me.Line4.Width = 3.673386!
        Me.Line4.X1 = 3.531338!
        Me.Line4.X2 = 7.204724!
        Me.Line4.Y1 = 16.10513!
        Me.Line4.Y2 = 16.10513!
        '
        'Shape43
        '
        Me.Shape43.BackColor = System.Drawing.Color.White
        Me.Shape43.Height = 0.1736111!
        Me.Shape43.Left = 3.530816!
        Me.Shape43.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Shape43.Name = "Shape43"
        Me.Shape43.RoundingRadius = 9.999999!
        Me.Shape43.Top = 8.719358!
        Me.Shape43.Width = 0.1736111!
        '
        'ImageTUF
        '
        Me.ImageTUF.Height = 0.1354167!
        Me.ImageTUF.HyperLink = Nothing
        Me.ImageTUF.ImageData = CType(resources.GetObject("ImageTUF.ImageData"), System.IO.Stream)
        Me.ImageTUF.Left = 3.55!
        Me.ImageTUF.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ImageTUF.LineWeight = 1.0!
        Me.ImageTUF.Name = "ImageTUF"
        Me.ImageTUF.Top = 8.74!
        Me.ImageTUF.Visible = False
        Me.ImageTUF.Width = 0.1354167!
        '
        'Shape44
        '
        Me.Shape44.BackColor = System.Drawing.Color.White
        Me.Shape44.Height = 0.1770833!
        Me.Shape44.Left = 6.887!
        Me.Shape44.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Shape44.Name = "Shape44"
        Me.Shape44.RoundingRadius = 9.999999!
        Me.Shape44.Top = 9.223001!
        Me.Shape44.Width = 0.1770833!
        '
        'Label18
        '
        Me.Label18.Height = 0.23!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 4.052!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label18.Text = "Undersøkelse fra fylte 75 år (takst 11)"
        Me.Label18.Top = 9.223001!
        Me.Label18.Width = 2.645!
        '
        'imgUS75år
        '
        Me.imgUS75år.Height = 0.1388889!
        Me.imgUS75år.HyperLink = Nothing
        Me.imgUS75år.ImageData = CType(resources.GetObject("imgUS75år.ImageData"), System.IO.Stream)
        Me.imgUS75år.Left = 6.906001!
        Me.imgUS75år.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.imgUS75år.LineWeight = 1.0!
        Me.imgUS75år.Name = "imgUS75år"
        Me.imgUS75år.Top = 9.241938!
        Me.imgUS75år.Visible = False
        Me.imgUS75år.Width = 0.1388889!
        '
        'lblID
        '
        Me.lblID.Height = 0.1770833!
        Me.lblID.HyperLink = Nothing
        Me.lblID.Left = 6.072835!
        Me.lblID.Name = "lblID"
        Me.lblID.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblID.Text = Nothing
        Me.lblID.Top = 0.0!
        Me.lblID.Width = 1.09375!
        '
        'PageHeader1
        '
        Me.PageHeader1.Height = 0.0!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label13, Me.lblID})
        Me.PageFooter1.Height = 0.3937008!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'Label13
        '
        Me.Label13.Height = 0.1770833!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 0.5100001!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label13.Text = "HELFO 05-06.20 Bokmål Fastsatt 12.2007 Endret 04.2013 "
        Me.Label13.Top = 0.0!
        Me.Label13.Width = 3.447917!
        '
        'Line1
        '
        Me.Line1.Height = 4.725992!
        Me.Line1.Left = 7.216001!
        Me.Line1.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 11.965!
        Me.Line1.Width = 0.0!
        Me.Line1.X1 = 7.216001!
        Me.Line1.X2 = 7.216001!
        Me.Line1.Y1 = 11.965!
        Me.Line1.Y2 = 16.69099!
        '
        'rptNoTRefusjon13
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.003472222!
        Me.PageSettings.Margins.Left = 0.3472222!
        Me.PageSettings.Margins.Right = 0.003472222!
        Me.PageSettings.Margins.Top = 0.4!
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 7.405512!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-s" & _
                    "ize: 16pt; font-size-adjust: inherit; font-stretch: inherit", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; " & _
                    "font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-s" & _
                    "ize: 13pt; font-size-adjust: inherit; font-stretch: inherit", "Heading3", "Normal"))
        CType(Me.Image36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDeloppgjorNei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDirektOppgjorNei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDirektOppgjorJa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDeloppgjorJa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label155, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToothLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label132, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label131, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label133, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label134, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label136, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageLeppeKjeveGane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageMedTilstand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCopyI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCopyII, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistPostOffice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label71, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistTel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCounty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSSN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIssuedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EntryDateTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpecialistInitialsLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OperationTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KelaCodeTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompensationTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumRefund, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumOwnRisk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTitle1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIssueDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label53, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label55, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label57, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label59, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label60, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label63, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTitle2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblICD10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label67, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDiagnosis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label69, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label72, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label73, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label74, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label77, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label78, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label81, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label86, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageSvulster, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label89, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageInfektionsForebygg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImagePerdoA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageAnomali, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImagePerdoB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageBittAnomaliExam, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label90, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label93, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label94, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label95, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label96, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label97, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label98, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label103, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageAttrition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label107, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label108, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label109, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label110, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label113, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageHypoSaliv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageAllergi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageYrkesskade, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label115, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label116, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgKrigsPension, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageOlyckeOmfattande, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageTannskadeTrauma, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label121, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageEgenOmsorg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTannlegeHpr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label125, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label128, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label129, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label137, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label143, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumHonorar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label145, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label146, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label147, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label148, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label149, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label150, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label151, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label152, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label154, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgXray, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVedtaktsDatoNav, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeethNav, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTadlegeErklaringYrkesskade, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtListedSmtCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHprNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageTUF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgUS75år, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
