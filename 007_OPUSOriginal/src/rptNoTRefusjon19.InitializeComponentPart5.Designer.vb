Partial Public Class rptNoTRefusjon19
    Inherits DataDynamics.ActiveReports.ActiveReport


    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTRefusjon19))
        CType(Me.Line228,DataDynamics.ActiveReports.ARControl).Left = 5.729167!
        Me.Line228.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line228.LineWeight = 1!
        CType(Me.Line228,DataDynamics.ActiveReports.ARControl).Name = "Line228"
        CType(Me.Line228,DataDynamics.ActiveReports.ARControl).Top = 4.002182!
        CType(Me.Line228,DataDynamics.ActiveReports.ARControl).Width = 0!
        Me.Line228.X1 = 5.729167!
        Me.Line228.X2 = 5.729167!
        Me.Line228.Y1 = 4.002182!
        Me.Line228.Y2 = 4.515748!
        CType(Me.Label154,DataDynamics.ActiveReports.ARControl).Height = 0.1736111!
        Me.Label154.HyperLink = Nothing
        CType(Me.Label154,DataDynamics.ActiveReports.ARControl).Left = 0.5216536!
        CType(Me.Label154,DataDynamics.ActiveReports.ARControl).Name = "Label154"
        Me.Label154.Style = "font-size: 11pt; font-weight: bold; ddo-char-set: 1"
        Me.Label154.Text = "8. Merknader"
        CType(Me.Label154,DataDynamics.ActiveReports.ARControl).Top = 16.83583!
        CType(Me.Label154,DataDynamics.ActiveReports.ARControl).Width = 5.072917!
        Me.Shape1.BackColor = System.Drawing.Color.White
        CType(Me.Shape1,DataDynamics.ActiveReports.ARControl).Border.BottomColor = System.Drawing.SystemColors.HotTrack
        CType(Me.Shape1,DataDynamics.ActiveReports.ARControl).Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.Shape1,DataDynamics.ActiveReports.ARControl).Border.LeftColor = System.Drawing.SystemColors.HotTrack
        CType(Me.Shape1,DataDynamics.ActiveReports.ARControl).Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.Shape1,DataDynamics.ActiveReports.ARControl).Border.RightColor = System.Drawing.SystemColors.HotTrack
        CType(Me.Shape1,DataDynamics.ActiveReports.ARControl).Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.Shape1,DataDynamics.ActiveReports.ARControl).Border.TopColor = System.Drawing.SystemColors.HotTrack
        CType(Me.Shape1,DataDynamics.ActiveReports.ARControl).Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.Shape1,DataDynamics.ActiveReports.ARControl).Height = 0.1770833!
        CType(Me.Shape1,DataDynamics.ActiveReports.ARControl).Left = 6.887!
        CType(Me.Shape1,DataDynamics.ActiveReports.ARControl).Name = "Shape1"
        Me.Shape1.RoundingRadius = 9.999999!
        CType(Me.Shape1,DataDynamics.ActiveReports.ARControl).Top = 9.850001!
        CType(Me.Shape1,DataDynamics.ActiveReports.ARControl).Width = 0.1770833!
        CType(Me.Label1,DataDynamics.ActiveReports.ARControl).Height = 0.2299975!
        Me.Label1.HyperLink = Nothing
        CType(Me.Label1,DataDynamics.ActiveReports.ARControl).Left = 4.052!
        CType(Me.Label1,DataDynamics.ActiveReports.ARControl).Name = "Label1"
        Me.Label1.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label1.Text = "Røntgen rekvirert av lege"
        CType(Me.Label1,DataDynamics.ActiveReports.ARControl).Top = 9.850001!
        CType(Me.Label1,DataDynamics.ActiveReports.ARControl).Width = 2.645!
        CType(Me.imgXray,DataDynamics.ActiveReports.ARControl).Height = 0.1388889!
        Me.imgXray.HyperLink = Nothing
        Me.imgXray.ImageData = CType(resources.GetObject("imgXray.ImageData"),System.IO.Stream)
        CType(Me.imgXray,DataDynamics.ActiveReports.ARControl).Left = 6.906001!
        Me.imgXray.LineColor = System.Drawing.Color.Black
        Me.imgXray.LineWeight = 1!
        CType(Me.imgXray,DataDynamics.ActiveReports.ARControl).Name = "imgXray"
        CType(Me.imgXray,DataDynamics.ActiveReports.ARControl).Top = 9.869014!
        CType(Me.imgXray,DataDynamics.ActiveReports.ARControl).Visible = false
        CType(Me.imgXray,DataDynamics.ActiveReports.ARControl).Width = 0.1388889!
        CType(Me.Label3,DataDynamics.ActiveReports.ARControl).Height = 0.4397644!
        Me.Label3.HyperLink = Nothing
        CType(Me.Label3,DataDynamics.ActiveReports.ARControl).Left = 0.5874016!
        CType(Me.Label3,DataDynamics.ActiveReports.ARControl).Name = "Label3"
        Me.Label3.Style = "font-size: 11pt; font-weight: bold; ddo-char-set: 1"
        Me.Label3.Text = "9. Pasientens underskrift (kun nødvendig dersom behandler ikke har d"& _ 
            "irekte"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"  "& _ 
            "  oppgjør) "
        CType(Me.Label3,DataDynamics.ActiveReports.ARControl).Top = 18.77519!
        CType(Me.Label3,DataDynamics.ActiveReports.ARControl).Width = 6.538583!
        CType(Me.Picture1,DataDynamics.ActiveReports.ARControl).Height = 0.485!
        Me.Picture1.ImageData = CType(resources.GetObject("Picture1.ImageData"),System.IO.Stream)
        CType(Me.Picture1,DataDynamics.ActiveReports.ARControl).Left = 0.5!
        CType(Me.Picture1,DataDynamics.ActiveReports.ARControl).Name = "Picture1"
        Me.Picture1.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        CType(Me.Picture1,DataDynamics.ActiveReports.ARControl).Top = 0!
        CType(Me.Picture1,DataDynamics.ActiveReports.ARControl).Width = 1.5555!
        CType(Me.Label6,DataDynamics.ActiveReports.ARControl).Height = 0.125!
        Me.Label6.HyperLink = Nothing
        CType(Me.Label6,DataDynamics.ActiveReports.ARControl).Left = 3.844!
        CType(Me.Label6,DataDynamics.ActiveReports.ARControl).Name = "Label6"
        Me.Label6.Style = "font-family: Small Fonts; font-size: 7pt; font-weight: bold"
        Me.Label6.Text = "SKJEMA TIL PASIENTEN:"
        CType(Me.Label6,DataDynamics.ActiveReports.ARControl).Top = 0.7870001!
        CType(Me.Label6,DataDynamics.ActiveReports.ARControl).Width = 2.073!
        CType(Me.Label7,DataDynamics.ActiveReports.ARControl).Height = 0.2!
        Me.Label7.HyperLink = Nothing
        CType(Me.Label7,DataDynamics.ActiveReports.ARControl).Left = 1.886144!
        CType(Me.Label7,DataDynamics.ActiveReports.ARControl).Name = "Label7"
        Me.Label7.Style = ""
        Me.Label7.Text = "(fylles bare ut dersom pasienten både har frikort egenandelstak 2 og"
        CType(Me.Label7,DataDynamics.ActiveReports.ARControl).Top = 4.567235!
        CType(Me.Label7,DataDynamics.ActiveReports.ARControl).Width = 5.286!
        CType(Me.Label8,DataDynamics.ActiveReports.ARControl).Height = 0.2!
        Me.Label8.HyperLink = Nothing
        CType(Me.Label8,DataDynamics.ActiveReports.ARControl).Left = 0.5001441!
        CType(Me.Label8,DataDynamics.ActiveReports.ARControl).Name = "Label8"
        Me.Label8.Style = ""
        Me.Label8.Text = "behandlingen gjelder tilstand/kategori 5, 6 eller 8)"
        CType(Me.Label8,DataDynamics.ActiveReports.ARControl).Top = 4.740235!
        CType(Me.Label8,DataDynamics.ActiveReports.ARControl).Width = 6.672!
        CType(Me.Line175,DataDynamics.ActiveReports.ARControl).Height = 0.0002760887!
        CType(Me.Line175,DataDynamics.ActiveReports.ARControl).Left = 0.4998425!
        Me.Line175.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line175.LineWeight = 1!
        CType(Me.Line175,DataDynamics.ActiveReports.ARControl).Name = "Line175"
        CType(Me.Line175,DataDynamics.ActiveReports.ARControl).Top = 5.543733!
        CType(Me.Line175,DataDynamics.ActiveReports.ARControl).Width = 6.704881!
        Me.Line175.X1 = 0.4998425!
        Me.Line175.X2 = 7.204724!
        Me.Line175.Y1 = 5.543733!
        Me.Line175.Y2 = 5.544009!
        CType(Me.Label10,DataDynamics.ActiveReports.ARControl).Height = 0.211!
        Me.Label10.HyperLink = Nothing
        CType(Me.Label10,DataDynamics.ActiveReports.ARControl).Left = 0.746426!
        CType(Me.Label10,DataDynamics.ActiveReports.ARControl).Name = "Label10"
        Me.Label10.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label10.Text = "Oppgi kode fra SMT-listen"
        CType(Me.Label10,DataDynamics.ActiveReports.ARControl).Top = 6.3764!
        CType(Me.Label10,DataDynamics.ActiveReports.ARControl).Width = 1.805!
        CType(Me.txtVedtaktsDatoNav,DataDynamics.ActiveReports.ARControl).Border.BottomColor = System.Drawing.SystemColors.HotTrack
        CType(Me.txtVedtaktsDatoNav,DataDynamics.ActiveReports.ARControl).Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.txtVedtaktsDatoNav,DataDynamics.ActiveReports.ARControl).Border.LeftColor = System.Drawing.SystemColors.HotTrack
        CType(Me.txtVedtaktsDatoNav,DataDynamics.ActiveReports.ARControl).Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.txtVedtaktsDatoNav,DataDynamics.ActiveReports.ARControl).Border.RightColor = System.Drawing.SystemColors.HotTrack
        CType(Me.txtVedtaktsDatoNav,DataDynamics.ActiveReports.ARControl).Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.txtVedtaktsDatoNav,DataDynamics.ActiveReports.ARControl).Border.TopColor = System.Drawing.SystemColors.HotTrack
        CType(Me.txtVedtaktsDatoNav,DataDynamics.ActiveReports.ARControl).Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.txtVedtaktsDatoNav,DataDynamics.ActiveReports.ARControl).Height = 0.2!
        CType(Me.txtVedtaktsDatoNav,DataDynamics.ActiveReports.ARControl).Left = 5.426843!
        CType(Me.txtVedtaktsDatoNav,DataDynamics.ActiveReports.ARControl).Name = "txtVedtaktsDatoNav"
        Me.txtVedtaktsDatoNav.Style = "background-color: White"
        Me.txtVedtaktsDatoNav.Text = Nothing
        CType(Me.txtVedtaktsDatoNav,DataDynamics.ActiveReports.ARControl).Top = 7.0594!
        CType(Me.txtVedtaktsDatoNav,DataDynamics.ActiveReports.ARControl).Width = 1.637668!
        CType(Me.Label9,DataDynamics.ActiveReports.ARControl).Height = 0.2189999!
        Me.Label9.HyperLink = Nothing
        CType(Me.Label9,DataDynamics.ActiveReports.ARControl).Left = 4.269427!
        CType(Me.Label9,DataDynamics.ActiveReports.ARControl).Name = "Label9"
        Me.Label9.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label9.Text = "Tenner omfattet av NAV-vedtaket"
        CType(Me.Label9,DataDynamics.ActiveReports.ARControl).Top = 7.2974!
        CType(Me.Label9,DataDynamics.ActiveReports.ARControl).Width = 2.149!
        CType(Me.txtTeethNav,DataDynamics.ActiveReports.ARControl).Border.BottomColor = System.Drawing.SystemColors.HotTrack
        CType(Me.txtTeethNav,DataDynamics.ActiveReports.ARControl).Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.txtTeethNav,DataDynamics.ActiveReports.ARControl).Border.LeftColor = System.Drawing.SystemColors.HotTrack
        CType(Me.txtTeethNav,DataDynamics.ActiveReports.ARControl).Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.txtTeethNav,DataDynamics.ActiveReports.ARControl).Border.RightColor = System.Drawing.SystemColors.HotTrack
        CType(Me.txtTeethNav,DataDynamics.ActiveReports.ARControl).Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.txtTeethNav,DataDynamics.ActiveReports.ARControl).Border.TopColor = System.Drawing.SystemColors.HotTrack
        CType(Me.txtTeethNav,DataDynamics.ActiveReports.ARControl).Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.txtTeethNav,DataDynamics.ActiveReports.ARControl).Height = 0.2!
        CType(Me.txtTeethNav,DataDynamics.ActiveReports.ARControl).Left = 4.269427!
        CType(Me.txtTeethNav,DataDynamics.ActiveReports.ARControl).Name = "txtTeethNav"
        Me.txtTeethNav.Style = "background-color: White"
        Me.txtTeethNav.Text = Nothing
        CType(Me.txtTeethNav,DataDynamics.ActiveReports.ARControl).Top = 7.516402!
        CType(Me.txtTeethNav,DataDynamics.ActiveReports.ARControl).Width = 2.795!
        CType(Me.Label12,DataDynamics.ActiveReports.ARControl).Height = 0.1879998!
        Me.Label12.HyperLink = Nothing
        CType(Me.Label12,DataDynamics.ActiveReports.ARControl).Left = 4.269511!
        CType(Me.Label12,DataDynamics.ActiveReports.ARControl).Name = "Label12"
        Me.Label12.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label12.Text = "Vedtaksdato NAV"
        CType(Me.Label12,DataDynamics.ActiveReports.ARControl).Top = 7.0594!
        CType(Me.Label12,DataDynamics.ActiveReports.ARControl).Width = 1.136332!
        Me.Shape2.BackColor = System.Drawing.Color.White
        CType(Me.Shape2,DataDynamics.ActiveReports.ARControl).Border.BottomColor = System.Drawing.SystemColors.HotTrack
        CType(Me.Shape2,DataDynamics.ActiveReports.ARControl).Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.Shape2,DataDynamics.ActiveReports.ARControl).Border.LeftColor = System.Drawing.SystemColors.HotTrack
        CType(Me.Shape2,DataDynamics.ActiveReports.ARControl).Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.Shape2,DataDynamics.ActiveReports.ARControl).Border.RightColor = System.Drawing.SystemColors.HotTrack
        CType(Me.Shape2,DataDynamics.ActiveReports.ARControl).Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.Shape2,DataDynamics.ActiveReports.ARControl).Border.TopColor = System.Drawing.SystemColors.HotTrack
        CType(Me.Shape2,DataDynamics.ActiveReports.ARControl).Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.Shape2,DataDynamics.ActiveReports.ARControl).Height = 0.1770833!
        CType(Me.Shape2,DataDynamics.ActiveReports.ARControl).Left = 6.886999!
        CType(Me.Shape2,DataDynamics.ActiveReports.ARControl).Name = "Shape2"
        Me.Shape2.RoundingRadius = 9.999999!
        CType(Me.Shape2,DataDynamics.ActiveReports.ARControl).Top = 9.563034!
        CType(Me.Shape2,DataDynamics.ActiveReports.ARControl).Width = 0.1770833!
        CType(Me.imgTadlegeErklaringYrkesskade,DataDynamics.ActiveReports.ARControl).Height = 0.1388889!
        Me.imgTadlegeErklaringYrkesskade.HyperLink = Nothing
        Me.imgTadlegeErklaringYrkesskade.ImageData = CType(resources.GetObject("imgTadlegeErklaringYrkesskade.ImageData"),System.IO.Stream)
        CType(Me.imgTadlegeErklaringYrkesskade,DataDynamics.ActiveReports.ARControl).Left = 6.906!
        Me.imgTadlegeErklaringYrkesskade.LineColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.imgTadlegeErklaringYrkesskade.LineWeight = 1!
        CType(Me.imgTadlegeErklaringYrkesskade,DataDynamics.ActiveReports.ARControl).Name = "imgTadlegeErklaringYrkesskade"
        CType(Me.imgTadlegeErklaringYrkesskade,DataDynamics.ActiveReports.ARControl).Top = 9.582001!
        CType(Me.imgTadlegeErklaringYrkesskade,DataDynamics.ActiveReports.ARControl).Visible = false
        CType(Me.imgTadlegeErklaringYrkesskade,DataDynamics.ActiveReports.ARControl).Width = 0.1388889!
        Me.RichTextBox1.AutoReplaceFields = true
        Me.RichTextBox1.Font = New System.Drawing.Font("Arial", 10!)
        CType(Me.RichTextBox1,DataDynamics.ActiveReports.ARControl).Height = 0.3860002!
        CType(Me.RichTextBox1,DataDynamics.ActiveReports.ARControl).Left = 0.7094272!
        CType(Me.RichTextBox1,DataDynamics.ActiveReports.ARControl).Name = "RichTextBox1"
        Me.RichTextBox1.RTF = resources.GetString("RichTextBox1.RTF")
        CType(Me.RichTextBox1,DataDynamics.ActiveReports.ARControl).Top = 8.071735!
        CType(Me.RichTextBox1,DataDynamics.ActiveReports.ARControl).Width = 2.323!
        Me.RichTextBox2.AutoReplaceFields = true
        Me.RichTextBox2.Font = New System.Drawing.Font("Arial", 10!)
        CType(Me.RichTextBox2,DataDynamics.ActiveReports.ARControl).Height = 0.257!
        CType(Me.RichTextBox2,DataDynamics.ActiveReports.ARControl).Left = 0.7064273!
        CType(Me.RichTextBox2,DataDynamics.ActiveReports.ARControl).Name = "RichTextBox2"
        Me.RichTextBox2.RTF = resources.GetString("RichTextBox2.RTF")
        CType(Me.RichTextBox2,DataDynamics.ActiveReports.ARControl).Top = 8.457748!
        CType(Me.RichTextBox2,DataDynamics.ActiveReports.ARControl).Width = 2.199!
        Me.RichTextBox3.AutoReplaceFields = true
        Me.RichTextBox3.Font = New System.Drawing.Font("Arial", 10!)
        CType(Me.RichTextBox3,DataDynamics.ActiveReports.ARControl).Height = 0.2360001!
        CType(Me.RichTextBox3,DataDynamics.ActiveReports.ARControl).Left = 4.269427!
        CType(Me.RichTextBox3,DataDynamics.ActiveReports.ARControl).Name = "RichTextBox3"
        Me.RichTextBox3.RTF = resources.GetString("RichTextBox3.RTF")
        CType(Me.RichTextBox3,DataDynamics.ActiveReports.ARControl).Top = 8.182405!
        CType(Me.RichTextBox3,DataDynamics.ActiveReports.ARControl).Width = 2.282385!
        Me.RichTextBox4.AutoReplaceFields = true
        Me.RichTextBox4.Font = New System.Drawing.Font("Arial", 10!)
        CType(Me.RichTextBox4,DataDynamics.ActiveReports.ARControl).Height = 0.3775!
        CType(Me.RichTextBox4,DataDynamics.ActiveReports.ARControl).Left = 4.269427!
        CType(Me.RichTextBox4,DataDynamics.ActiveReports.ARControl).Name = "RichTextBox4"
        Me.RichTextBox4.RTF = resources.GetString("RichTextBox4.RTF")
        CType(Me.RichTextBox4,DataDynamics.ActiveReports.ARControl).Top = 8.399414!
        CType(Me.RichTextBox4,DataDynamics.ActiveReports.ARControl).Width = 2.293015!
        CType(Me.Label11,DataDynamics.ActiveReports.ARControl).Height = 0.23!
        Me.Label11.HyperLink = Nothing
        CType(Me.Label11,DataDynamics.ActiveReports.ARControl).Left = 3.267!
        CType(Me.Label11,DataDynamics.ActiveReports.ARControl).Name = "Label11"
        Me.Label11.Style = "font-size: 9.75pt; font-weight: normal"
        Me.Label11.Text = "(oppgi kun ett punkt per skjema)"
        CType(Me.Label11,DataDynamics.ActiveReports.ARControl).Top = 5.762!
        CType(Me.Label11,DataDynamics.ActiveReports.ARControl).Width = 3.542!
        CType(Me.Line188,DataDynamics.ActiveReports.ARControl).Height = 0!
        CType(Me.Line188,DataDynamics.ActiveReports.ARControl).Left = 0.5098425!
        Me.Line188.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line188.LineWeight = 1!
        CType(Me.Line188,DataDynamics.ActiveReports.ARControl).Name = "Line188"
        CType(Me.Line188,DataDynamics.ActiveReports.ARControl).Top = 15.90734!
        CType(Me.Line188,DataDynamics.ActiveReports.ARControl).Width = 6.694881!
        Me.Line188.X1 = 0.5098425!
        Me.Line188.X2 = 7.204724!
        Me.Line188.Y1 = 15.90734!
        Me.Line188.Y2 = 15.90734!
        CType(Me.txtListedSmtCode,DataDynamics.ActiveReports.ARControl).Border.BottomColor = System.Drawing.SystemColors.HotTrack
        CType(Me.txtListedSmtCode,DataDynamics.ActiveReports.ARControl).Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.txtListedSmtCode,DataDynamics.ActiveReports.ARControl).Border.LeftColor = System.Drawing.SystemColors.HotTrack
        CType(Me.txtListedSmtCode,DataDynamics.ActiveReports.ARControl).Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.txtListedSmtCode,DataDynamics.ActiveReports.ARControl).Border.RightColor = System.Drawing.SystemColors.HotTrack
        CType(Me.txtListedSmtCode,DataDynamics.ActiveReports.ARControl).Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.txtListedSmtCode,DataDynamics.ActiveReports.ARControl).Border.TopColor = System.Drawing.SystemColors.HotTrack
        CType(Me.txtListedSmtCode,DataDynamics.ActiveReports.ARControl).Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        CType(Me.txtListedSmtCode,DataDynamics.ActiveReports.ARControl).Height = 0.2110002!
        CType(Me.txtListedSmtCode,DataDynamics.ActiveReports.ARControl).Left = 2.551426!
        CType(Me.txtListedSmtCode,DataDynamics.ActiveReports.ARControl).Name = "txtListedSmtCode"
        Me.txtListedSmtCode.Style = "background-color: White"
        Me.txtListedSmtCode.Text = Nothing
        CType(Me.txtListedSmtCode,DataDynamics.ActiveReports.ARControl).Top = 6.3764!
        CType(Me.txtListedSmtCode,DataDynamics.ActiveReports.ARControl).Width = 1.153001!
        CType(Me.Label14,DataDynamics.ActiveReports.ARControl).Height = 0.2359998!
        Me.Label14.HyperLink = Nothing
        CType(Me.Label14,DataDynamics.ActiveReports.ARControl).Left = 1.999606!
        CType(Me.Label14,DataDynamics.ActiveReports.ARControl).Name = "Label14"
        Me.Label14.Style = "font-size: 11.25pt; font-weight: normal; vertical-align: bottom"
        Me.Label14.Text = "- fyll ut kun aktuell(e) kolonne(r)"
        CType(Me.Label14,DataDynamics.ActiveReports.ARControl).Top = 11.67913!
        CType(Me.Label14,DataDynamics.ActiveReports.ARControl).Width = 3.334!
        CType(Me.Line10,DataDynamics.ActiveReports.ARControl).Height = 0!
        CType(Me.Line10,DataDynamics.ActiveReports.ARControl).Left = 0.510093!
        Me.Line10.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line10.LineWeight = 1!
        CType(Me.Line10,DataDynamics.ActiveReports.ARControl).Name = "Line10"
        CType(Me.Line10,DataDynamics.ActiveReports.ARControl).Top = 12.35535!
        CType(Me.Line10,DataDynamics.ActiveReports.ARControl).Width = 6.694631!
        Me.Line10.X1 = 0.510093!
        Me.Line10.X2 = 7.204724!
        Me.Line10.Y1 = 12.35535!
        Me.Line10.Y2 = 12.35535!
        CType(Me.Line3,DataDynamics.ActiveReports.ARControl).Height = 0!
        CType(Me.Line3,DataDynamics.ActiveReports.ARControl).Left = 0.5112597!
        Me.Line3.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line3.LineWeight = 1!
        CType(Me.Line3,DataDynamics.ActiveReports.ARControl).Name = "Line3"
        CType(Me.Line3,DataDynamics.ActiveReports.ARControl).Top = 16.37284!
        CType(Me.Line3,DataDynamics.ActiveReports.ARControl).Width = 6.693464!
        Me.Line3.X1 = 0.5112597!
        Me.Line3.X2 = 7.204724!
        Me.Line3.Y1 = 16.37284!
        Me.Line3.Y2 = 16.37284!
        CType(Me.Label15,DataDynamics.ActiveReports.ARControl).Height = 0.1736111!
        Me.Label15.HyperLink = Nothing
        CType(Me.Label15,DataDynamics.ActiveReports.ARControl).Left = 5.954961!
        CType(Me.Label15,DataDynamics.ActiveReports.ARControl).Name = "Label15"
        Me.Label15.Style = "font-size: 9pt; font-weight: bold; vertical-align: bottom"
        Me.Label15.Text = "Kr"
        CType(Me.Label15,DataDynamics.ActiveReports.ARControl).Top = 16.49726!
        CType(Me.Label15,DataDynamics.ActiveReports.ARControl).Width = 0.21875!
        CType(Me.Label16,DataDynamics.ActiveReports.ARControl).Height = 0.2917315!
        Me.Label16.HyperLink = Nothing
        CType(Me.Label16,DataDynamics.ActiveReports.ARControl).Left = 0.5208662!
        CType(Me.Label16,DataDynamics.ActiveReports.ARControl).Name = "Label16"
        Me.Label16.Style = "font-size: 8.5pt"
        Me.Label16.Text = resources.GetString("Label16.Text")
        CType(Me.Label16,DataDynamics.ActiveReports.ARControl).Top = 18.23189!
        CType(Me.Label16,DataDynamics.ActiveReports.ARControl).Width = 6.6563!
        CType(Me.Label17,DataDynamics.ActiveReports.ARControl).Height = 0.2!
        Me.Label17.HyperLink = Nothing
        CType(Me.Label17,DataDynamics.ActiveReports.ARControl).Left = 0.5728347!
        CType(Me.Label17,DataDynamics.ActiveReports.ARControl).Name = "Label17"
        Me.Label17.Style = ""
        Me.Label17.Text = "HPR-nummer"
        CType(Me.Label17,DataDynamics.ActiveReports.ARControl).Top = 20.79961!
        CType(Me.Label17,DataDynamics.ActiveReports.ARControl).Width = 1!
        CType(Me.lblHprNumber,DataDynamics.ActiveReports.ARControl).Height = 0.2!
        Me.lblHprNumber.HyperLink = Nothing
        CType(Me.lblHprNumber,DataDynamics.ActiveReports.ARControl).Left = 0.5728347!
        CType(Me.lblHprNumber,DataDynamics.ActiveReports.ARControl).Name = "lblHprNumber"
        Me.lblHprNumber.Style = ""
        Me.lblHprNumber.Text = Nothing
        CType(Me.lblHprNumber,DataDynamics.ActiveReports.ARControl).Top = 20.99961!
        CType(Me.lblHprNumber,DataDynamics.ActiveReports.ARControl).Width = 2.704331!
        CType(Me.Line4,DataDynamics.ActiveReports.ARControl).Height = 0!
        CType(Me.Line4,DataDynamics.ActiveReports.ARControl).Left = 3.531338!
        Me.Line4.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line4.LineWeight = 1!
        CType(Me.Line4,DataDynamics.ActiveReports.ARControl).Name = "Line4"
        CType(Me.Line4,DataDynamics.ActiveReports.ARControl).Top = 16.10513!
        CType(Me.Line4,DataDynamics.ActiveReports.ARControl).Width = 3.673386!
        Me.Line4.X1 = 3.531338!
        Me.Line4.X2 = 7.204724!
        Me.Line4.Y1 = 16.10513!
        Me.Line4.Y2 = 16.10513!
        Me.Shape43.BackColor = System.Drawing.Color.White
        CType(Me.Shape43,DataDynamics.ActiveReports.ARControl).Height = 0.1736111!
        CType(Me.Shape43,DataDynamics.ActiveReports.ARControl).Left = 3.530816!
        Me.Shape43.LineColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(102,Byte),Integer), CType(CType(204,Byte),Integer))
        CType(Me.Shape43,DataDynamics.ActiveReports.ARControl).Name = "Shape43"
        Me.Shape43.RoundingRadius = 9.999999!
        CType(Me.Shape43,DataDynamics.ActiveReports.ARControl).Top = 8.719358!
        CType(Me.Shape43,DataDynamics.ActiveReports.ARControl).Width = 0.1736111!
        CType(Me.ImageTUF,DataDynamics.ActiveReports.ARControl).Height = 0.1354167!
        Me.ImageTUF.HyperLink = Nothing
        Me.ImageTUF.ImageData = CType(resources.GetObject("ImageTUF.ImageData"),System.IO.Stream)
        CType(Me.ImageTUF,DataDynamics.ActiveReports.ARControl).Left = 3.55!
        Me.ImageTUF.LineColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.ImageTUF.LineWeight = 1!
        CType(Me.ImageTUF,DataDynamics.ActiveReports.ARControl).Name = "ImageTUF"
        CType(Me.ImageTUF,DataDynamics.ActiveReports.ARControl).Top = 8.74!
        CType(Me.ImageTUF,DataDynamics.ActiveReports.ARControl).Visible = false
        CType(Me.ImageTUF,DataDynamics.ActiveReports.ARControl).Width = 0.1354167!
        Me.Shape44.BackColor = System.Drawing.Color.White
        CType(Me.Shape44,DataDynamics.ActiveReports.ARControl).Height = 0.1770833!
        CType(Me.Shape44,DataDynamics.ActiveReports.ARControl).Left = 6.887!
        Me.Shape44.LineColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(102,Byte),Integer), CType(CType(204,Byte),Integer))
        CType(Me.Shape44,DataDynamics.ActiveReports.ARControl).Name = "Shape44"
        Me.Shape44.RoundingRadius = 9.999999!
        CType(Me.Shape44,DataDynamics.ActiveReports.ARControl).Top = 9.223001!
        CType(Me.Shape44,DataDynamics.ActiveReports.ARControl).Width = 0.1770833!
        CType(Me.Label18,DataDynamics.ActiveReports.ARControl).Height = 0.2400012!
        Me.Label18.HyperLink = Nothing
        CType(Me.Label18,DataDynamics.ActiveReports.ARControl).Left = 4.052!
        CType(Me.Label18,DataDynamics.ActiveReports.ARControl).Name = "Label18"
        Me.Label18.Style = "font-size: 10pt; vertical-align: bottom; ddo-char-set: 1"
        Me.Label18.Text = "15. Uten egne tenner i underkjeven"
        CType(Me.Label18,DataDynamics.ActiveReports.ARControl).Top = 9.16!
        CType(Me.Label18,DataDynamics.ActiveReports.ARControl).Width = 2.5!
        CType(Me.imgTanntap,DataDynamics.ActiveReports.ARControl).Height = 0.1388889!
        Me.imgTanntap.HyperLink = Nothing
        Me.imgTanntap.ImageData = CType(resources.GetObject("imgTanntap.ImageData"),System.IO.Stream)
        CType(Me.imgTanntap,DataDynamics.ActiveReports.ARControl).Left = 6.906001!
        Me.imgTanntap.LineColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.imgTanntap.LineWeight = 1!
        CType(Me.imgTanntap,DataDynamics.ActiveReports.ARControl).Name = "imgTanntap"
        CType(Me.imgTanntap,DataDynamics.ActiveReports.ARControl).Top = 9.241938!
        CType(Me.imgTanntap,DataDynamics.ActiveReports.ARControl).Visible = false
        CType(Me.imgTanntap,DataDynamics.ActiveReports.ARControl).Width = 0.1388889!
        CType(Me.Line1,DataDynamics.ActiveReports.ARControl).Height = 4.72599!
        CType(Me.Line1,DataDynamics.ActiveReports.ARControl).Left = 7.216001!
        Me.Line1.LineColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(102,Byte),Integer), CType(CType(204,Byte),Integer))
        Me.Line1.LineWeight = 1!
        CType(Me.Line1,DataDynamics.ActiveReports.ARControl).Name = "Line1"
        CType(Me.Line1,DataDynamics.ActiveReports.ARControl).Top = 11.965!
        CType(Me.Line1,DataDynamics.ActiveReports.ARControl).Width = 0!
        Me.Line1.X1 = 7.216001!
        Me.Line1.X2 = 7.216001!
        Me.Line1.Y1 = 11.965!
        Me.Line1.Y2 = 16.69099!
        CType(Me.Label2,DataDynamics.ActiveReports.ARControl).Height = 0.3130007!
        Me.Label2.HyperLink = Nothing
        CType(Me.Label2,DataDynamics.ActiveReports.ARControl).Left = 4.052!
        CType(Me.Label2,DataDynamics.ActiveReports.ARControl).Name = "Label2"
        Me.Label2.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label2.Text = "Tannlegeerklæring ved yrkesskade (takst"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"L25"& _ 
            " for skjema NAV13-00.08) "
        CType(Me.Label2,DataDynamics.ActiveReports.ARControl).Top = 9.49!
        CType(Me.Label2,DataDynamics.ActiveReports.ARControl).Width = 2.757!
        CType(Me.Label19,DataDynamics.ActiveReports.ARControl).Height = 0.1965278!
        Me.Label19.HyperLink = Nothing
        CType(Me.Label19,DataDynamics.ActiveReports.ARControl).Left = 0.5!
        CType(Me.Label19,DataDynamics.ActiveReports.ARControl).Name = "Label19"
        Me.Label19.Style = "font-size: 9pt"
        Me.Label19.Text = "Skjemaet sendes til:"
        CType(Me.Label19,DataDynamics.ActiveReports.ARControl).Top = 0.485!
        CType(Me.Label19,DataDynamics.ActiveReports.ARControl).Width = 1.188!
        CType(Me.Label21,DataDynamics.ActiveReports.ARControl).Height = 0.1965278!
        Me.Label21.HyperLink = Nothing
        CType(Me.Label21,DataDynamics.ActiveReports.ARControl).Left = 0.5!
        CType(Me.Label21,DataDynamics.ActiveReports.ARControl).Name = "Label21"
        Me.Label21.Style = "font-size: 9pt; font-weight: bold"
        Me.Label21.Text = "HELFO"
        CType(Me.Label21,DataDynamics.ActiveReports.ARControl).Top = 0.682!
        CType(Me.Label21,DataDynamics.ActiveReports.ARControl).Width = 0.484!
        CType(Me.Label22,DataDynamics.ActiveReports.ARControl).Height = 0.177!
        Me.Label22.HyperLink = Nothing
        CType(Me.Label22,DataDynamics.ActiveReports.ARControl).Left = 0.9860001!
        CType(Me.Label22,DataDynamics.ActiveReports.ARControl).Name = "Label22"
        Me.Label22.Style = "font-size: 9pt"
        Me.Label22.Text = "Postboks 2415, 3104 TØNSBERG "
        CType(Me.Label22,DataDynamics.ActiveReports.ARControl).Top = 0.682!
        CType(Me.Label22,DataDynamics.ActiveReports.ARControl).Width = 1.979!
        CType(Me.lblID,DataDynamics.ActiveReports.ARControl).Height = 0.1770833!
        Me.lblID.HyperLink = Nothing
        CType(Me.lblID,DataDynamics.ActiveReports.ARControl).Left = 6.072835!
        CType(Me.lblID,DataDynamics.ActiveReports.ARControl).Name = "lblID"
        Me.lblID.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblID.Text = Nothing
        CType(Me.lblID,DataDynamics.ActiveReports.ARControl).Top = 0!
        CType(Me.lblID,DataDynamics.ActiveReports.ARControl).Width = 1.09375!
        CType(Me.PageHeader1,DataDynamics.ActiveReports.Section).Height = 0!
        CType(Me.PageHeader1,DataDynamics.ActiveReports.Section).Name = "PageHeader1"
        CType(Me.PageFooter1,DataDynamics.ActiveReports.Section).Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label13, Me.lblID})
        CType(Me.PageFooter1,DataDynamics.ActiveReports.Section).Height = 0.3937008!
        CType(Me.PageFooter1,DataDynamics.ActiveReports.Section).Name = "PageFooter1"
        CType(Me.Label13,DataDynamics.ActiveReports.ARControl).Height = 0.1770833!
        Me.Label13.HyperLink = Nothing
        CType(Me.Label13,DataDynamics.ActiveReports.ARControl).Left = 0.5100001!
        CType(Me.Label13,DataDynamics.ActiveReports.ARControl).Name = "Label13"
        Me.Label13.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label13.Text = "HELFO 05-06.20 Bokmål Fastsatt 12.2007 Endret 12.2014 "
        CType(Me.Label13,DataDynamics.ActiveReports.ARControl).Top = 0!
        CType(Me.Label13,DataDynamics.ActiveReports.ARControl).Width = 3.447917!
        Me.MasterReport = false
        Me.PageSettings.Margins.Bottom = 0.003472222!
        Me.PageSettings.Margins.Left = 0.3472222!
        Me.PageSettings.Margins.Right = 0.003472222!
        Me.PageSettings.Margins.Top = 0.4!
        Me.PageSettings.PaperHeight = 11!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 7.405512!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weig"& _ 
                    "ht: bold; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font"& _ 
                    "-weight: bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weig"& _ 
                    "ht: bold; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit", "Heading3", "Normal"))
        CType(Me.Image36,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Image35,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Image34,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Image33,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgDeloppgjorNei,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgDirektOppgjorNei,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgDirektOppgjorJa,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgDeloppgjorJa,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label155,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ToothLabel,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label132,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label131,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label133,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label134,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label136,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Image15,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Image19,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ImageLeppeKjeveGane,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ImageMedTilstand,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgCopyI,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgCopyII,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblDentistPostOffice,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label71,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label31,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label29,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblDentistTel,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblCounty,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblSSN,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblIssuedBy,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.EntryDateTextLabel,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SpecialistInitialsLabel,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.OperationTextLabel,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.KelaCodeTextLabel,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.CostTextLabel,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.CompensationTextLabel,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label54,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtText1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblName,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtSumRefund,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtSumOwnRisk,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDate1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDate2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDate3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDate4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDate5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDate6,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDate7,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDate14,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDate8,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDate9,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDate10,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDate11,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDate12,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDate13,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRate1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRefund1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtOwnRisk1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRate2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtText2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRefund2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtOwnRisk2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRate3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtText3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRefund3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtOwnRisk3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRate4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtText4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRefund4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtOwnRisk4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRate5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtText5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRefund5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtOwnRisk5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRate6,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtText6,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRefund6,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtOwnRisk6,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRate7,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtText7,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRefund7,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtOwnRisk7,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRate8,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtText8,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRefund8,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtOwnRisk8,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRate9,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtText9,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRefund9,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtOwnRisk9,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRate10,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtText10,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRefund10,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtOwnRisk10,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRate11,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtText11,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRefund11,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtOwnRisk11,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRate12,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtText12,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRefund12,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtOwnRisk12,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRate13,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtText13,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRefund13,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtOwnRisk13,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRate14,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtText14,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRefund14,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtOwnRisk14,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblTitle1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label20,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label23,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label28,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label32,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblAddress,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label34,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblDentistName,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblDentistAddress,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblIssueDate,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label51,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label52,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label53,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label55,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label57,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtSumTotal,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label59,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label60,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label61,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label63,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label64,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label65,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblTitle2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblICD10,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label67,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblDiagnosis,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label69,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDate15,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDate16,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRate15,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtText15,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRefund15,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtOwnRisk15,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRate16,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtText16,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRefund16,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtOwnRisk16,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblDate,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtTooth1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtTooth2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtTooth3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtTooth4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtTooth5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtTooth6,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtTooth7,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtTooth8,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtTooth9,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtTooth10,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtTooth11,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtTooth12,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtTooth13,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtTooth14,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtTooth15,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtTooth16,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label72,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label73,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label74,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label77,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label78,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label81,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label86,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ImageSvulster,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label89,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ImageInfektionsForebygg,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ImagePerdoA,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ImageAnomali,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ImagePerdoB,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ImageBittAnomaliExam,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label90,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label93,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label94,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label95,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label96,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label97,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label98,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label100,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label103,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Image11,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Image13,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ImageAttrition,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label107,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label108,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Image18,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label109,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label110,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label113,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ImageHypoSaliv,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ImageAllergi,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ImageYrkesskade,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label115,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label116,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgKrigsPension,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ImageOlyckeOmfattande,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ImageTannskadeTrauma,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label121,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ImageEgenOmsorg,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblTannlegeHpr,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label125,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label128,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label129,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label137,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label143,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtSumHonorar,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label145,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label146,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAntall1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAntall2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAntall3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAntall4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAntall5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAntall6,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAntall7,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAntall8,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAntall9,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAntall10,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAntall11,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAntall12,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAntall13,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAntall14,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAntall15,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAntall16,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label56,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label147,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label148,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label149,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label150,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label151,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label152,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label154,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgXray,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Picture1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label6,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label7,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label8,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label10,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtVedtaktsDatoNav,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label9,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtTeethNav,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label12,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgTadlegeErklaringYrkesskade,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label11,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtListedSmtCode,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label14,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label15,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label16,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label17,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblHprNumber,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ImageTUF,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label18,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgTanntap,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label19,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label21,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label22,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblID,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label13,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me,System.ComponentModel.ISupportInitialize).EndInit
    End Sub
End Class
