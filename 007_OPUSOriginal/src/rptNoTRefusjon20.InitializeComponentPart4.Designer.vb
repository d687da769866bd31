Partial Public Class rptNoTRefusjon20
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTRefusjon20))
        Me.txtTooth1.Height = 0.1770833!
        Me.txtTooth1.Left = 1.367731!
        Me.txtTooth1.Name = "txtTooth1"
        Me.txtTooth1.Style = "font-size: 9pt"
        Me.txtTooth1.Text = Nothing
        Me.txtTooth1.Top = 12.3866!
        Me.txtTooth1.Width = 0.6944444!
        '
        'txtTooth2
        '
        Me.txtTooth2.CanGrow = False
        Me.txtTooth2.Height = 0.1770833!
        Me.txtTooth2.Left = 1.367731!
        Me.txtTooth2.Name = "txtTooth2"
        Me.txtTooth2.Style = "font-size: 9pt"
        Me.txtTooth2.Text = Nothing
        Me.txtTooth2.Top = 12.60535!
        Me.txtTooth2.Width = 0.6944444!
        '
        'txtTooth3
        '
        Me.txtTooth3.CanGrow = False
        Me.txtTooth3.Height = 0.1666667!
        Me.txtTooth3.Left = 1.367731!
        Me.txtTooth3.Name = "txtTooth3"
        Me.txtTooth3.Style = "font-size: 9pt"
        Me.txtTooth3.Text = Nothing
        Me.txtTooth3.Top = 12.83453!
        Me.txtTooth3.Width = 0.6944444!
        '
        'txtTooth4
        '
        Me.txtTooth4.CanGrow = False
        Me.txtTooth4.Height = 0.1770833!
        Me.txtTooth4.Left = 1.367731!
        Me.txtTooth4.Name = "txtTooth4"
        Me.txtTooth4.Style = "font-size: 9pt"
        Me.txtTooth4.Text = Nothing
        Me.txtTooth4.Top = 13.05328!
        Me.txtTooth4.Width = 0.6944444!
        '
        'txtTooth5
        '
        Me.txtTooth5.CanGrow = False
        Me.txtTooth5.Height = 0.1770833!
        Me.txtTooth5.Left = 1.367731!
        Me.txtTooth5.Name = "txtTooth5"
        Me.txtTooth5.Style = "font-size: 9pt"
        Me.txtTooth5.Text = Nothing
        Me.txtTooth5.Top = 13.27203!
        Me.txtTooth5.Width = 0.6944444!
        '
        'txtTooth6
        '
        Me.txtTooth6.CanGrow = False
        Me.txtTooth6.Height = 0.1666667!
        Me.txtTooth6.Left = 1.367731!
        Me.txtTooth6.Name = "txtTooth6"
        Me.txtTooth6.Style = "font-size: 9pt"
        Me.txtTooth6.Text = Nothing
        Me.txtTooth6.Top = 13.50118!
        Me.txtTooth6.Width = 0.6944444!
        '
        'txtTooth7
        '
        Me.txtTooth7.CanGrow = False
        Me.txtTooth7.Height = 0.1770833!
        Me.txtTooth7.Left = 1.367731!
        Me.txtTooth7.Name = "txtTooth7"
        Me.txtTooth7.Style = "font-size: 9pt"
        Me.txtTooth7.Text = Nothing
        Me.txtTooth7.Top = 13.71993!
        Me.txtTooth7.Width = 0.6944444!
        '
        'txtTooth8
        '
        Me.txtTooth8.CanGrow = False
        Me.txtTooth8.Height = 0.1770833!
        Me.txtTooth8.Left = 1.367731!
        Me.txtTooth8.Name = "txtTooth8"
        Me.txtTooth8.Style = "font-size: 9pt"
        Me.txtTooth8.Text = Nothing
        Me.txtTooth8.Top = 13.93868!
        Me.txtTooth8.Width = 0.6944444!
        '
        'txtTooth9
        '
        Me.txtTooth9.CanGrow = False
        Me.txtTooth9.Height = 0.1666667!
        Me.txtTooth9.Left = 1.367731!
        Me.txtTooth9.Name = "txtTooth9"
        Me.txtTooth9.Style = "font-size: 9pt"
        Me.txtTooth9.Text = Nothing
        Me.txtTooth9.Top = 14.16785!
        Me.txtTooth9.Width = 0.6944444!
        '
        'txtTooth10
        '
        Me.txtTooth10.CanGrow = False
        Me.txtTooth10.Height = 0.1770833!
        Me.txtTooth10.Left = 1.367731!
        Me.txtTooth10.Name = "txtTooth10"
        Me.txtTooth10.Style = "font-size: 9pt"
        Me.txtTooth10.Text = Nothing
        Me.txtTooth10.Top = 14.3866!
        Me.txtTooth10.Width = 0.6944444!
        '
        'txtTooth11
        '
        Me.txtTooth11.CanGrow = False
        Me.txtTooth11.Height = 0.1770833!
        Me.txtTooth11.Left = 1.367731!
        Me.txtTooth11.Name = "txtTooth11"
        Me.txtTooth11.Style = "font-size: 9pt"
        Me.txtTooth11.Text = Nothing
        Me.txtTooth11.Top = 14.60535!
        Me.txtTooth11.Width = 0.6944444!
        '
        'txtTooth12
        '
        Me.txtTooth12.CanGrow = False
        Me.txtTooth12.Height = 0.1666667!
        Me.txtTooth12.Left = 1.367731!
        Me.txtTooth12.Name = "txtTooth12"
        Me.txtTooth12.Style = "font-size: 9pt"
        Me.txtTooth12.Text = Nothing
        Me.txtTooth12.Top = 14.83453!
        Me.txtTooth12.Width = 0.6944444!
        '
        'txtTooth13
        '
        Me.txtTooth13.CanGrow = False
        Me.txtTooth13.Height = 0.1770833!
        Me.txtTooth13.Left = 1.367731!
        Me.txtTooth13.Name = "txtTooth13"
        Me.txtTooth13.Style = "font-size: 9pt"
        Me.txtTooth13.Text = Nothing
        Me.txtTooth13.Top = 15.05328!
        Me.txtTooth13.Width = 0.6944444!
        '
        'txtTooth14
        '
        Me.txtTooth14.CanGrow = False
        Me.txtTooth14.Height = 0.1770833!
        Me.txtTooth14.Left = 1.367731!
        Me.txtTooth14.Name = "txtTooth14"
        Me.txtTooth14.Style = "font-size: 9pt"
        Me.txtTooth14.Text = Nothing
        Me.txtTooth14.Top = 15.27203!
        Me.txtTooth14.Width = 0.6944444!
        '
        'txtTooth15
        '
        Me.txtTooth15.CanGrow = False
        Me.txtTooth15.Height = 0.1666667!
        Me.txtTooth15.Left = 1.367731!
        Me.txtTooth15.Name = "txtTooth15"
        Me.txtTooth15.Style = "font-size: 9pt"
        Me.txtTooth15.Text = Nothing
        Me.txtTooth15.Top = 15.50119!
        Me.txtTooth15.Width = 0.6944444!
        '
        'txtTooth16
        '
        Me.txtTooth16.CanGrow = False
        Me.txtTooth16.Height = 0.1770833!
        Me.txtTooth16.Left = 1.367731!
        Me.txtTooth16.Name = "txtTooth16"
        Me.txtTooth16.Style = "font-size: 9pt"
        Me.txtTooth16.Text = Nothing
        Me.txtTooth16.Top = 15.73035!
        Me.txtTooth16.Width = 0.6944444!
        '
        'Label72
        '
        Me.Label72.Height = 0.23!
        Me.Label72.HyperLink = Nothing
        Me.Label72.Left = 0.5098426!
        Me.Label72.Name = "Label72"
        Me.Label72.Style = "font-weight: bold"
        Me.Label72.Text = "3. Stønadskravet gjelder denne tilstanden"
        Me.Label72.Top = 5.752733!
        Me.Label72.Width = 2.905158!
        '
        'Label73
        '
        Me.Label73.Height = 0.1740005!
        Me.Label73.HyperLink = Nothing
        Me.Label73.Left = 0.5874259!
        Me.Label73.Name = "Label73"
        Me.Label73.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
        Me.Label73.Text = "1. Sjelden medisinsk tilstand"
        Me.Label73.Top = 6.1374!
        Me.Label73.Width = 2.36!
        '
        'Label74
        '
        Me.Label74.Height = 0.2438338!
        Me.Label74.HyperLink = Nothing
        Me.Label74.Left = 0.5874259!
        Me.Label74.Name = "Label74"
        Me.Label74.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
        Me.Label74.Text = "2. Leppe-kjeve-ganespalte"
        Me.Label74.Top = 6.635567!
        Me.Label74.Width = 2.828!
        '
        'Shape11
        '
        Me.Shape11.BackColor = System.Drawing.Color.White
        Me.Shape11.Height = 0.1736111!
        Me.Shape11.Left = 3.530816!
        Me.Shape11.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape11.Name = "Shape11"
        Me.Shape11.RoundingRadius = 9.999999!
        Me.Shape11.Top = 6.884511!
        Me.Shape11.Width = 0.1736111!
        '
        'Shape12
        '
        Me.Shape12.BackColor = System.Drawing.Color.White
        Me.Shape12.Height = 0.1770833!
        Me.Shape12.Left = 3.527344!
        Me.Shape12.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape12.Name = "Shape12"
        Me.Shape12.RoundingRadius = 9.999999!
        Me.Shape12.Top = 7.150483!
        Me.Shape12.Width = 0.1770833!
        '
        'Label77
        '
        Me.Label77.Height = 0.2599174!
        Me.Label77.HyperLink = Nothing
        Me.Label77.Left = 0.5874259!
        Me.Label77.Name = "Label77"
        Me.Label77.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
        Me.Label77.Text = "3. Svulster i munnhulen, m.m"
        Me.Label77.Top = 6.879484!
        Me.Label77.Width = 2.828!
        '
        'Label78
        '
        Me.Label78.Height = 0.2705!
        Me.Label78.HyperLink = Nothing
        Me.Label78.Left = 0.5874259!
        Me.Label78.Name = "Label78"
        Me.Label78.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
        Me.Label78.Text = "4. Infeksjonsforebyggende tannbehandling"
        Me.Label78.Top = 7.139901!
        Me.Label78.Width = 2.828!
        '
        'Shape13
        '
        Me.Shape13.BackColor = System.Drawing.Color.White
        Me.Shape13.Height = 0.1736111!
        Me.Shape13.Left = 3.530816!
        Me.Shape13.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape13.Name = "Shape13"
        Me.Shape13.RoundingRadius = 9.999999!
        Me.Shape13.Top = 7.419928!
        Me.Shape13.Width = 0.1736111!
        '
        'Shape14
        '
        Me.Shape14.BackColor = System.Drawing.Color.White
        Me.Shape14.Height = 0.1770833!
        Me.Shape14.Left = 3.527344!
        Me.Shape14.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape14.Name = "Shape14"
        Me.Shape14.RoundingRadius = 9.999999!
        Me.Shape14.Top = 8.103737!
        Me.Shape14.Width = 0.1770833!
        '
        'Label81
        '
        Me.Label81.Height = 0.3746673!
        Me.Label81.HyperLink = Nothing
        Me.Label81.Left = 0.5874259!
        Me.Label81.Name = "Label81"
        Me.Label81.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
        Me.Label81.Text = "5. Sykdommer og anomalier i munn og " & vbCrLf & "    kjeve"
        Me.Label81.Top = 7.410734!
        Me.Label81.Width = 2.828!
        '
        'Shape15
        '
        Me.Shape15.BackColor = System.Drawing.Color.White
        Me.Shape15.Height = 0.1736111!
        Me.Shape15.Left = 3.530816!
        Me.Shape15.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape15.Name = "Shape15"
        Me.Shape15.RoundingRadius = 9.999999!
        Me.Shape15.Top = 8.483248!
        Me.Shape15.Width = 0.1736111!
        '
        'Shape16
        '
        Me.Shape16.BackColor = System.Drawing.Color.White
        Me.Shape16.Height = 0.1770833!
        Me.Shape16.Left = 3.527344!
        Me.Shape16.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape16.Name = "Shape16"
        Me.Shape16.RoundingRadius = 9.999999!
        Me.Shape16.Top = 8.995758!
        Me.Shape16.Width = 0.1770833!
        '
        'Label86
        '
        Me.Label86.Height = 0.180249!
        Me.Label86.HyperLink = Nothing
        Me.Label86.Left = 0.5874271!
        Me.Label86.Name = "Label86"
        Me.Label86.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
        Me.Label86.Text = "7. Tannutviklingsforstyrrelser"
        Me.Label86.Top = 8.736753!
        Me.Label86.Width = 2.828!
        '
        'ImageSvulster
        '
        Me.ImageSvulster.Height = 0.1354167!
        Me.ImageSvulster.HyperLink = Nothing
        Me.ImageSvulster.ImageData = CType(resources.GetObject("ImageSvulster.ImageData"), System.IO.Stream)
        Me.ImageSvulster.Left = 3.55!
        Me.ImageSvulster.LineColor = System.Drawing.Color.Black
        Me.ImageSvulster.LineWeight = 1.0!
        Me.ImageSvulster.Name = "ImageSvulster"
        Me.ImageSvulster.Top = 6.897638!
        Me.ImageSvulster.Visible = False
        Me.ImageSvulster.Width = 0.1354167!
        '
        'Label89
        '
        Me.Label89.Height = 0.23!
        Me.Label89.HyperLink = Nothing
        Me.Label89.Left = 0.5874259!
        Me.Label89.Name = "Label89"
        Me.Label89.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
        Me.Label89.Text = "6. Periodontitt"
        Me.Label89.Top = 7.785399!
        Me.Label89.Width = 2.36!
        '
        'ImageInfektionsForebygg
        '
        Me.ImageInfektionsForebygg.Height = 0.1354167!
        Me.ImageInfektionsForebygg.HyperLink = Nothing
        Me.ImageInfektionsForebygg.ImageData = CType(resources.GetObject("ImageInfektionsForebygg.ImageData"), System.IO.Stream)
        Me.ImageInfektionsForebygg.Left = 3.549842!
        Me.ImageInfektionsForebygg.LineColor = System.Drawing.Color.Black
        Me.ImageInfektionsForebygg.LineWeight = 1.0!
        Me.ImageInfektionsForebygg.Name = "ImageInfektionsForebygg"
        Me.ImageInfektionsForebygg.Top = 7.158049!
        Me.ImageInfektionsForebygg.Visible = False
        Me.ImageInfektionsForebygg.Width = 0.1354167!
        '
        'ImagePerdoA
        '
        Me.ImagePerdoA.Height = 0.1354167!
        Me.ImagePerdoA.HyperLink = Nothing
        Me.ImagePerdoA.ImageData = CType(resources.GetObject("ImagePerdoA.ImageData"), System.IO.Stream)
        Me.ImagePerdoA.Left = 3.549842!
        Me.ImagePerdoA.LineColor = System.Drawing.Color.Black
        Me.ImagePerdoA.LineWeight = 1.0!
        Me.ImagePerdoA.Name = "ImagePerdoA"
        Me.ImagePerdoA.Top = 8.124588!
        Me.ImagePerdoA.Visible = False
        Me.ImagePerdoA.Width = 0.1354167!
        '
        'ImageAnomali
        '
        Me.ImageAnomali.Height = 0.1354167!
        Me.ImageAnomali.HyperLink = Nothing
        Me.ImageAnomali.ImageData = CType(resources.GetObject("ImageAnomali.ImageData"), System.IO.Stream)
        Me.ImageAnomali.Left = 3.549842!
        Me.ImageAnomali.LineColor = System.Drawing.Color.Black
        Me.ImageAnomali.LineWeight = 1.0!
        Me.ImageAnomali.Name = "ImageAnomali"
        Me.ImageAnomali.Top = 7.428915!
        Me.ImageAnomali.Visible = False
        Me.ImageAnomali.Width = 0.1354167!
        '
        'ImagePerdoB
        '
        Me.ImagePerdoB.Height = 0.1354167!
        Me.ImagePerdoB.HyperLink = Nothing
        Me.ImagePerdoB.ImageData = CType(resources.GetObject("ImagePerdoB.ImageData"), System.IO.Stream)
        Me.ImagePerdoB.Left = 3.54!
        Me.ImagePerdoB.LineColor = System.Drawing.Color.Black
        Me.ImagePerdoB.LineWeight = 1.0!
        Me.ImagePerdoB.Name = "ImagePerdoB"
        Me.ImagePerdoB.Top = 8.5!
        Me.ImagePerdoB.Visible = False
        Me.ImagePerdoB.Width = 0.1354167!
        '
        'ImageBittAnomaliExam
        '
        Me.ImageBittAnomaliExam.Height = 0.1354167!
        Me.ImageBittAnomaliExam.HyperLink = Nothing
        Me.ImageBittAnomaliExam.ImageData = CType(resources.GetObject("ImageBittAnomaliExam.ImageData"), System.IO.Stream)
        Me.ImageBittAnomaliExam.Left = 3.55!
        Me.ImageBittAnomaliExam.LineColor = System.Drawing.Color.Black
        Me.ImageBittAnomaliExam.LineWeight = 1.0!
        Me.ImageBittAnomaliExam.Name = "ImageBittAnomaliExam"
        Me.ImageBittAnomaliExam.Top = 9.012993!
        Me.ImageBittAnomaliExam.Visible = False
        Me.ImageBittAnomaliExam.Width = 0.1354167!
        '
        'Label90
        '
        Me.Label90.Height = 0.2113339!
        Me.Label90.HyperLink = Nothing
        Me.Label90.Left = 0.5874271!
        Me.Label90.Name = "Label90"
        Me.Label90.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
        Me.Label90.Text = "8. Bittanomalier"
        Me.Label90.Top = 8.950424!
        Me.Label90.Width = 1.518!
        '
        'Label93
        '
        Me.Label93.Height = 0.2114172!
        Me.Label93.HyperLink = Nothing
        Me.Label93.Left = 2.022835!
        Me.Label93.Name = "Label93"
        Me.Label93.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label93.Text = "Undersøkelse"
        Me.Label93.Top = 8.950395!
        Me.Label93.Width = 0.9755907!
        '
        'Label94
        '
        Me.Label94.Height = 0.1354167!
        Me.Label94.HyperLink = Nothing
        Me.Label94.Left = 0.75467!
        Me.Label94.Name = "Label94"
        Me.Label94.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label94.Text = "A"
        Me.Label94.Top = 9.202346!
        Me.Label94.Width = 0.1666667!
        '
        'Label95
        '
        Me.Label95.Height = 0.1458333!
        Me.Label95.HyperLink = Nothing
        Me.Label95.Left = 0.75467!
        Me.Label95.Name = "Label95"
        Me.Label95.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label95.Text = "B"
        Me.Label95.Top = 9.462764!
        Me.Label95.Width = 0.1666667!
        '
        'Label96
        '
        Me.Label96.Height = 0.15625!
        Me.Label96.HyperLink = Nothing
        Me.Label96.Left = 0.974251!
        Me.Label96.Name = "Label96"
        Me.Label96.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label96.Text = "100 %"
        Me.Label96.Top = 9.202682!
        Me.Label96.Width = 0.3541667!
        '
        'Label97
        '
        Me.Label97.Height = 0.15625!
        Me.Label97.HyperLink = Nothing
        Me.Label97.Left = 0.963833!
        Me.Label97.Name = "Label97"
        Me.Label97.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label97.Text = "75 %"
        Me.Label97.Top = 9.442264!
        Me.Label97.Width = 0.34375!
        '
        'Label98
        '
        Me.Label98.Height = 0.1354167!
        Me.Label98.HyperLink = Nothing
        Me.Label98.Left = 0.75467!
        Me.Label98.Name = "Label98"
        Me.Label98.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label98.Text = "C"
        Me.Label98.Top = 9.733596!
        Me.Label98.Width = 0.1666667!
        '
        'Label100
        '
        Me.Label100.Height = 0.15625!
        Me.Label100.HyperLink = Nothing
        Me.Label100.Left = 0.974251!
        Me.Label100.Name = "Label100"
        Me.Label100.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label100.Text = "40 %"
        Me.Label100.Top = 9.723514!
        Me.Label100.Width = 0.3125!
        '
        'Label103
        '
        Me.Label103.Height = 0.2080005!
        Me.Label103.HyperLink = Nothing
        Me.Label103.Left = 0.5874259!
        Me.Label103.Name = "Label103"
        Me.Label103.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
        Me.Label103.Text = "9. Attrisjon/erosjon"
        Me.Label103.Top = 9.995424!
        Me.Label103.Width = 2.36!
        '
        'Image11
        '
        Me.Image11.Height = 0.1388889!
        Me.Image11.HyperLink = Nothing
        Me.Image11.ImageData = CType(resources.GetObject("Image11.ImageData"), System.IO.Stream)
        Me.Image11.Left = 1.405212!
        Me.Image11.LineColor = System.Drawing.Color.Black
        Me.Image11.LineWeight = 1.0!
        Me.Image11.Name = "Image11"
        Me.Image11.Top = 9.198533!
        Me.Image11.Visible = False
        Me.Image11.Width = 0.1388889!
        '
        'Image13
        '
        Me.Image13.Height = 0.1388889!
        Me.Image13.HyperLink = Nothing
        Me.Image13.ImageData = CType(resources.GetObject("Image13.ImageData"), System.IO.Stream)
        Me.Image13.Left = 1.415449!
        Me.Image13.LineColor = System.Drawing.Color.Black
        Me.Image13.LineWeight = 1.0!
        Me.Image13.Name = "Image13"
        Me.Image13.Top = 9.479634!
        Me.Image13.Visible = False
        Me.Image13.Width = 0.1388889!
        '
        'ImageAttrition
        '
        Me.ImageAttrition.Height = 0.1388889!
        Me.ImageAttrition.HyperLink = Nothing
        Me.ImageAttrition.ImageData = CType(resources.GetObject("ImageAttrition.ImageData"), System.IO.Stream)
        Me.ImageAttrition.Left = 3.546371!
        Me.ImageAttrition.LineColor = System.Drawing.Color.Black
        Me.ImageAttrition.LineWeight = 1.0!
        Me.ImageAttrition.Name = "ImageAttrition"
        Me.ImageAttrition.Top = 9.995461!
        Me.ImageAttrition.Visible = False
        Me.ImageAttrition.Width = 0.1388889!
        '
        'Label107
        '
        Me.Label107.Height = 0.15625!
        Me.Label107.HyperLink = Nothing
        Me.Label107.Left = 2.183879!
        Me.Label107.Name = "Label107"
        Me.Label107.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label107.Text = "90 %"
        Me.Label107.Top = 9.453131!
        Me.Label107.Width = 0.375!
        '
        'Label108
        '
        Me.Label108.Height = 0.15625!
        Me.Label108.HyperLink = Nothing
        Me.Label108.Left = 2.194295!
        Me.Label108.Name = "Label108"
        Me.Label108.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label108.Text = "60 %"
        Me.Label108.Top = 9.734381!
        Me.Label108.Width = 0.3541667!
        '
        'Image18
        '
        Me.Image18.Height = 0.1388889!
        Me.Image18.HyperLink = Nothing
        Me.Image18.ImageData = CType(resources.GetObject("Image18.ImageData"), System.IO.Stream)
        Me.Image18.Left = 2.743147!
        Me.Image18.LineColor = System.Drawing.Color.Black
        Me.Image18.LineWeight = 1.0!
        Me.Image18.Name = "Image18"
        Me.Image18.Top = 9.480116!
        Me.Image18.Visible = False
        Me.Image18.Width = 0.1388889!
        '
        'Label109
        '
        Me.Label109.Height = 0.2420003!
        Me.Label109.HyperLink = Nothing
        Me.Label109.Left = 4.052427!
        Me.Label109.Name = "Label109"
        Me.Label109.Style = "font-size: 9.75pt; font-weight: normal"
        Me.Label109.Text = "10. Hyposalivasjon"
        Me.Label109.Top = 6.1584!
        Me.Label109.Width = 2.645!
        '
        'Label110
        '
        Me.Label110.Height = 0.3805836!
        Me.Label110.HyperLink = Nothing
        Me.Label110.Left = 4.052427!
        Me.Label110.Name = "Label110"
        Me.Label110.Style = "font-size: 9.75pt; font-weight: normal"
        Me.Label110.Text = "11. Allergiske reaksjoner mot " & vbCrLf & "      tannrestaureringsmateriale"
        Me.Label110.Top = 6.418817!
        Me.Label110.Width = 2.645!
        '
        'Label113
        '
        Me.Label113.Height = 0.193!
        Me.Label113.HyperLink = Nothing
        Me.Label113.Left = 4.052427!
        Me.Label113.Name = "Label113"
        Me.Label113.Style = "font-size: 9.75pt; font-weight: normal"
        Me.Label113.Text = "12. Tannskader ved godkjent yrkesskade"
        Me.Label113.Top = 6.8294!
        Me.Label113.Width = 2.645!
        '
        'ImageHypoSaliv
        '
        Me.ImageHypoSaliv.Height = 0.1388889!
        Me.ImageHypoSaliv.HyperLink = Nothing
        Me.ImageHypoSaliv.ImageData = CType(resources.GetObject("ImageHypoSaliv.ImageData"), System.IO.Stream)
        Me.ImageHypoSaliv.Left = 6.906428!
        Me.ImageHypoSaliv.LineColor = System.Drawing.Color.Black
        Me.ImageHypoSaliv.LineWeight = 1.0!
        Me.ImageHypoSaliv.Name = "ImageHypoSaliv"
        Me.ImageHypoSaliv.Top = 6.14545!
        Me.ImageHypoSaliv.Visible = False
        Me.ImageHypoSaliv.Width = 0.1388893!
        '
        'ImageAllergi
        '
        Me.ImageAllergi.Height = 0.1388889!
        Me.ImageAllergi.HyperLink = Nothing
        Me.ImageAllergi.ImageData = CType(resources.GetObject("ImageAllergi.ImageData"), System.IO.Stream)
        Me.ImageAllergi.Left = 6.906536!
        Me.ImageAllergi.LineColor = System.Drawing.Color.Black
        Me.ImageAllergi.LineWeight = 1.0!
        Me.ImageAllergi.Name = "ImageAllergi"
        Me.ImageAllergi.Top = 6.446238!
        Me.ImageAllergi.Visible = False
        Me.ImageAllergi.Width = 0.1388889!
        '
        'ImageYrkesskade
        '
        Me.ImageYrkesskade.Height = 0.1388889!
        Me.ImageYrkesskade.HyperLink = Nothing
        Me.ImageYrkesskade.ImageData = CType(resources.GetObject("ImageYrkesskade.ImageData"), System.IO.Stream)
        Me.ImageYrkesskade.Left = 6.906428!
        Me.ImageYrkesskade.LineColor = System.Drawing.Color.Black
        Me.ImageYrkesskade.LineWeight = 1.0!
        Me.ImageYrkesskade.Name = "ImageYrkesskade"
        Me.ImageYrkesskade.Top = 6.848598!
        Me.ImageYrkesskade.Visible = False
        Me.ImageYrkesskade.Width = 0.1388889!
        '
        'Label115
        '
        Me.Label115.Height = 0.3840005!
        Me.Label115.HyperLink = Nothing
        Me.Label115.Left = 4.052427!
        Me.Label115.Name = "Label115"
        Me.Label115.Style = "font-size: 9.75pt; font-weight: normal"
        Me.Label115.Text = "13. Tannskade ved ulykke, som ikke er" & vbCrLf & "      yrkesskade"
        Me.Label115.Top = 7.781401!
        Me.Label115.Width = 2.782001!
        '
        'Label116
        '
        Me.Label116.Height = 0.23!
        Me.Label116.HyperLink = Nothing
        Me.Label116.Left = 4.052!
        Me.Label116.Name = "Label116"
        Me.Label116.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label116.Text = "Krigspensjon"
        Me.Label116.Top = 10.08!
        Me.Label116.Width = 2.645!
        '
        'imgKrigsPension
        '
        Me.imgKrigsPension.Height = 0.1388889!
        Me.imgKrigsPension.HyperLink = Nothing
        Me.imgKrigsPension.ImageData = CType(resources.GetObject("imgKrigsPension.ImageData"), System.IO.Stream)
        Me.imgKrigsPension.Left = 6.906001!
        Me.imgKrigsPension.LineColor = System.Drawing.Color.Black
        Me.imgKrigsPension.LineWeight = 1.0!
        Me.imgKrigsPension.Name = "imgKrigsPension"
        Me.imgKrigsPension.Top = 10.09894!
        Me.imgKrigsPension.Visible = False
        Me.imgKrigsPension.Width = 0.1388889!
        '
        'ImageOlyckeOmfattande
        '
        Me.ImageOlyckeOmfattande.Height = 0.1388889!
        Me.ImageOlyckeOmfattande.HyperLink = Nothing
        Me.ImageOlyckeOmfattande.ImageData = CType(resources.GetObject("ImageOlyckeOmfattande.ImageData"), System.IO.Stream)
        Me.ImageOlyckeOmfattande.Left = 6.906428!
        Me.ImageOlyckeOmfattande.LineColor = System.Drawing.Color.Black
        Me.ImageOlyckeOmfattande.LineWeight = 1.0!
        Me.ImageOlyckeOmfattande.Name = "ImageOlyckeOmfattande"
        Me.ImageOlyckeOmfattande.Top = 8.182858!
        Me.ImageOlyckeOmfattande.Visible = False
        Me.ImageOlyckeOmfattande.Width = 0.1388889!
        '
        'ImageTannskadeTrauma
        '
        Me.ImageTannskadeTrauma.Height = 0.1388889!
        Me.ImageTannskadeTrauma.HyperLink = Nothing
        Me.ImageTannskadeTrauma.ImageData = CType(resources.GetObject("ImageTannskadeTrauma.ImageData"), System.IO.Stream)
        Me.ImageTannskadeTrauma.Left = 6.906428!
        Me.ImageTannskadeTrauma.LineColor = System.Drawing.Color.Black
        Me.ImageTannskadeTrauma.LineWeight = 1.0!
        Me.ImageTannskadeTrauma.Name = "ImageTannskadeTrauma"
        Me.ImageTannskadeTrauma.Top = 8.418688!
        Me.ImageTannskadeTrauma.Visible = False
        Me.ImageTannskadeTrauma.Width = 0.1388889!
        '
        'Label121
        '
        Me.Label121.Height = 0.372!
        Me.Label121.HyperLink = Nothing
        Me.Label121.Left = 4.052427!
        Me.Label121.Name = "Label121"
        Me.Label121.Style = "font-size: 9.75pt; font-weight: normal"
        Me.Label121.Text = "14. Sterkt nedsatt evne til egenomsorg " & vbCrLf & "       hos personer som har varig sy" & _
            "kdom"
        Me.Label121.Top = 8.79!
        Me.Label121.Width = 2.645!
        '
        'ImageEgenOmsorg
        '
        Me.ImageEgenOmsorg.Height = 0.1388889!
        Me.ImageEgenOmsorg.HyperLink = Nothing
        Me.ImageEgenOmsorg.ImageData = CType(resources.GetObject("ImageEgenOmsorg.ImageData"), System.IO.Stream)
        Me.ImageEgenOmsorg.Left = 6.906428!
        Me.ImageEgenOmsorg.LineColor = System.Drawing.Color.Black
        Me.ImageEgenOmsorg.LineWeight = 1.0!
        Me.ImageEgenOmsorg.Name = "ImageEgenOmsorg"
        Me.ImageEgenOmsorg.Top = 8.944674!
        Me.ImageEgenOmsorg.Visible = False
        Me.ImageEgenOmsorg.Width = 0.1388889!
        '
        'lblTannlegeHpr
        '
        Me.lblTannlegeHpr.Border.BottomColor = System.Drawing.SystemColors.HotTrack
        Me.lblTannlegeHpr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.ThickSolid
        Me.lblTannlegeHpr.Border.LeftColor = System.Drawing.SystemColors.HotTrack
        Me.lblTannlegeHpr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.ThickSolid
        Me.lblTannlegeHpr.Border.RightColor = System.Drawing.SystemColors.HotTrack
        Me.lblTannlegeHpr.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.ThickSolid
        Me.lblTannlegeHpr.Border.TopColor = System.Drawing.SystemColors.HotTrack
        Me.lblTannlegeHpr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.ThickSolid
        Me.lblTannlegeHpr.Height = 0.2568744!
        Me.lblTannlegeHpr.HyperLink = Nothing
        Me.lblTannlegeHpr.Left = 3.522048!
        Me.lblTannlegeHpr.Name = "lblTannlegeHpr"
        Me.lblTannlegeHpr.Style = "font-size: 11.5pt"
        Me.lblTannlegeHpr.Text = Nothing
        Me.lblTannlegeHpr.Top = 10.52992!
        Me.lblTannlegeHpr.Width = 3.682677!
        '
        'Label125
        '
        Me.Label125.Height = 0.2570004!
        Me.Label125.HyperLink = Nothing
        Me.Label125.Left = 0.5100002!
        Me.Label125.Name = "Label125"
        Me.Label125.Style = "font-size: 11.25pt; font-weight: bold; vertical-align: middle"
        Me.Label125.Text = "4 Samarbeidene tannleges HPR nr."
        Me.Label125.Top = 10.52979!
        Me.Label125.Width = 2.999843!
        '
        'Label128
        '
        Me.Label128.Height = 0.247127!
        Me.Label128.HyperLink = Nothing
        Me.Label128.Left = 0.521!
        Me.Label128.Name = "Label128"
        Me.Label128.Style = "font-size: 11.25pt; font-weight: bold; vertical-align: middle"
        Me.Label128.Text = "5 Deloppgjør"
        Me.Label128.Top = 11.045!
        Me.Label128.Width = 1.371!
        '
        'Label129
        '
        Me.Label129.Height = 0.2469993!
        Me.Label129.HyperLink = Nothing
        Me.Label129.Left = 1.988976!
        Me.Label129.Name = "Label129"
        Me.Label129.Style = "font-size: 11pt; text-align: right; vertical-align: middle; ddo-char-set: 1"
        Me.Label129.Text = "Gjelder skjemaet kun en del av behandlingen?"
        Me.Label129.Top = 11.04488!
        Me.Label129.Width = 3.20922!
        '
        'Label137
        '
        Me.Label137.Height = 0.2149999!
        Me.Label137.HyperLink = Nothing
        Me.Label137.Left = 1.989095!
        Me.Label137.Name = "Label137"
        Me.Label137.Style = "font-size: 11.25pt; font-weight: normal; text-align: right; vertical-align: middl" & _
            "e"
        Me.Label137.Text = "Har behandler direkte oppgjør?"
        Me.Label137.Top = 11.36536!
        Me.Label137.Width = 3.208937!
        '
        'Label143
        '
        Me.Label143.Height = 0.125!
        Me.Label143.HyperLink = Nothing
        Me.Label143.Left = 0.522!
        Me.Label143.Name = "Label143"
        Me.Label143.Style = "font-family: Small Fonts; font-size: 7pt; font-weight: bold"
        Me.Label143.Text = "SKJEMA TIL HELFO:"
        Me.Label143.Top = 0.91!
        Me.Label143.Width = 1.125!
        '
        'txtSumHonorar
        '
        Me.txtSumHonorar.CanGrow = False
        Me.txtSumHonorar.Height = 0.1770833!
        Me.txtSumHonorar.Left = 3.916771!
        Me.txtSumHonorar.Name = "txtSumHonorar"
        Me.txtSumHonorar.Style = "font-weight: bold; text-align: right; vertical-align: bottom"
        Me.txtSumHonorar.Text = Nothing
        Me.txtSumHonorar.Top = 16.16497!
        Me.txtSumHonorar.Width = 0.7708333!
        '
        'Label145
        '
        Me.Label145.Height = 0.1770833!
        Me.Label145.HyperLink = Nothing
        Me.Label145.Left = 3.593854!
        Me.Label145.Name = "Label145"
        Me.Label145.Style = "font-size: 9pt; font-weight: bold; vertical-align: bottom"
        Me.Label145.Text = "Kr"
        Me.Label145.Top = 16.16497!
        Me.Label145.Width = 0.21875!
        '
        'Label146
        '
        Me.Label146.Height = 0.1736111!
        Me.Label146.HyperLink = Nothing
        Me.Label146.Left = 3.593937!
        Me.Label146.Name = "Label146"
        Me.Label146.Style = "font-size: 9pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.Label146.Text = "Sum honorar"
        Me.Label146.Top = 15.93151!
        Me.Label146.Width = 1.0625!
        '
        'Line221
        '
        Me.Line221.Height = 0.0!
        Me.Line221.Left = 0.5214959!
        Me.Line221.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line221.LineWeight = 1.0!
        Me.Line221.Name = "Line221"
        Me.Line221.Top = 16.69136!
        Me.Line221.Width = 6.683228!
        Me.Line221.X1 = 0.5214959!
        Me.Line221.X2 = 7.204724!
        Me.Line221.Y1 = 16.69136!
        Me.Line221.Y2 = 16.69136!
        '
        'txtAntall1
        '
        Me.txtAntall1.CanGrow = False
        Me.txtAntall1.Height = 0.1770833!
        Me.txtAntall1.Left = 2.895509!
        Me.txtAntall1.Name = "txtAntall1"
        Me.txtAntall1.Style = "font-size: 9pt"
        Me.txtAntall1.Text = Nothing
        Me.txtAntall1.Top = 12.37618!
        Me.txtAntall1.Width = 0.625!
        '
        'txtAntall2
        '
        Me.txtAntall2.CanGrow = False
        Me.txtAntall2.Height = 0.1736111!
        Me.txtAntall2.Left = 2.898981!
        Me.txtAntall2.Name = "txtAntall2"
        Me.txtAntall2.Style = "font-size: 9pt"
        Me.txtAntall2.Text = Nothing
        Me.txtAntall2.Top = 12.59841!
        Me.txtAntall2.Width = 0.625!
        '
        'txtAntall3
        '
        Me.txtAntall3.CanGrow = False
        Me.txtAntall3.Height = 0.1736111!
        Me.txtAntall3.Left = 2.898981!
        Me.txtAntall3.Name = "txtAntall3"
        Me.txtAntall3.Style = "font-size: 9pt"
        Me.txtAntall3.Text = Nothing
        Me.txtAntall3.Top = 12.82063!
        Me.txtAntall3.Width = 0.625!
        '
        'txtAntall4
        '
        Me.txtAntall4.CanGrow = False
        Me.txtAntall4.Height = 0.1736111!
        Me.txtAntall4.Left = 2.898981!
        Me.txtAntall4.Name = "txtAntall4"
        Me.txtAntall4.Style = "font-size: 9pt"
        Me.txtAntall4.Text = Nothing
        Me.txtAntall4.Top = 13.04285!
        Me.txtAntall4.Width = 0.625!
        '
        'txtAntall5
        '
        Me.txtAntall5.CanGrow = False
        Me.txtAntall5.Height = 0.1736111!
        Me.txtAntall5.Left = 2.898981!
        Me.txtAntall5.Name = "txtAntall5"
        Me.txtAntall5.Style = "font-size: 9pt"
        Me.txtAntall5.Text = Nothing
        Me.txtAntall5.Top = 13.26507!
        Me.txtAntall5.Width = 0.625!
        '
        'txtAntall6
        '
        Me.txtAntall6.CanGrow = False
        Me.txtAntall6.Height = 0.1736111!
        Me.txtAntall6.Left = 2.898981!
        Me.txtAntall6.Name = "txtAntall6"
        Me.txtAntall6.Style = "font-size: 9pt"
        Me.txtAntall6.Text = Nothing
        Me.txtAntall6.Top = 13.4873!
        Me.txtAntall6.Width = 0.625!
        '
        'txtAntall7
        '
        Me.txtAntall7.CanGrow = False
        Me.txtAntall7.Height = 0.1736111!
        Me.txtAntall7.Left = 2.898981!
        Me.txtAntall7.Name = "txtAntall7"
        Me.txtAntall7.Style = "font-size: 9pt"
        Me.txtAntall7.Text = Nothing
        Me.txtAntall7.Top = 13.70953!
        Me.txtAntall7.Width = 0.625!
        '
        'txtAntall8
        '
        Me.txtAntall8.CanGrow = False
        Me.txtAntall8.Height = 0.1736111!
        Me.txtAntall8.Left = 2.898981!
        Me.txtAntall8.Name = "txtAntall8"
        Me.txtAntall8.Style = "font-size: 9pt"
        Me.txtAntall8.Text = Nothing
        Me.txtAntall8.Top = 13.93174!
        Me.txtAntall8.Width = 0.625!
        '
        'txtAntall9
        '
        Me.txtAntall9.CanGrow = False
        Me.txtAntall9.Height = 0.1736111!
        Me.txtAntall9.Left = 2.898981!
        Me.txtAntall9.Name = "txtAntall9"
        Me.txtAntall9.Style = "font-size: 9pt"
        Me.txtAntall9.Text = Nothing
        Me.txtAntall9.Top = 14.15396!
        Me.txtAntall9.Width = 0.625!
        '
        'txtAntall10
        '
        Me.txtAntall10.CanGrow = False
        Me.txtAntall10.Height = 0.1736111!
        Me.txtAntall10.Left = 2.898981!
        Me.txtAntall10.Name = "txtAntall10"
        Me.txtAntall10.Style = "font-size: 9pt"
        Me.txtAntall10.Text = Nothing
        Me.txtAntall10.Top = 14.37618!
        Me.txtAntall10.Width = 0.625!
        '
        'txtAntall11
        '
        Me.txtAntall11.CanGrow = False
        Me.txtAntall11.Height = 0.1736111!
        Me.txtAntall11.Left = 2.898981!
        Me.txtAntall11.Name = "txtAntall11"
        Me.txtAntall11.Style = "font-size: 9pt"
        Me.txtAntall11.Text = Nothing
        Me.txtAntall11.Top = 14.59841!
        Me.txtAntall11.Width = 0.625!
        '
        'txtAntall12
        '
        Me.txtAntall12.CanGrow = False
        Me.txtAntall12.Height = 0.1736111!
        Me.txtAntall12.Left = 2.898981!
        Me.txtAntall12.Name = "txtAntall12"
        Me.txtAntall12.Style = "font-size: 9pt"
        Me.txtAntall12.Text = Nothing
        Me.txtAntall12.Top = 14.82063!
        Me.txtAntall12.Width = 0.625!
        '
        'txtAntall13
        '
        Me.txtAntall13.CanGrow = False
        Me.txtAntall13.Height = 0.1736111!
        Me.txtAntall13.Left = 2.898981!
        Me.txtAntall13.Name = "txtAntall13"
        Me.txtAntall13.Style = "font-size: 9pt"
        Me.txtAntall13.Text = Nothing
        Me.txtAntall13.Top = 15.04285!
        Me.txtAntall13.Width = 0.625!
        '
        'txtAntall14
        '
        Me.txtAntall14.CanGrow = False
        Me.txtAntall14.Height = 0.1736111!
        Me.txtAntall14.Left = 2.898981!
        Me.txtAntall14.Name = "txtAntall14"
        Me.txtAntall14.Style = "font-size: 9pt"
        Me.txtAntall14.Text = Nothing
        Me.txtAntall14.Top = 15.26507!
        Me.txtAntall14.Width = 0.625!
        '
        'txtAntall15
        '
        Me.txtAntall15.CanGrow = False
        Me.txtAntall15.Height = 0.1736111!
        Me.txtAntall15.Left = 2.898981!
        Me.txtAntall15.Name = "txtAntall15"
        Me.txtAntall15.Style = "font-size: 9pt"
        Me.txtAntall15.Text = Nothing
        Me.txtAntall15.Top = 15.48729!
        Me.txtAntall15.Width = 0.625!
        '
        'txtAntall16
        '
        Me.txtAntall16.CanGrow = False
        Me.txtAntall16.Height = 0.1736111!
        Me.txtAntall16.Left = 2.898981!
        Me.txtAntall16.Name = "txtAntall16"
        Me.txtAntall16.Style = "font-size: 9pt"
        Me.txtAntall16.Text = Nothing
        Me.txtAntall16.Top = 15.72341!
        Me.txtAntall16.Width = 0.625!
        '
        'Label56
        '
        Me.Label56.Height = 0.1643715!
        Me.Label56.HyperLink = Nothing
        Me.Label56.Left = 0.7039367!
        Me.Label56.Name = "Label56"
        Me.Label56.Style = "font-size: 9pt; font-weight: bold; text-align: right; vertical-align: bottom"
        Me.Label56.Text = "Del II (kvittering for egenandel)"
        Me.Label56.Top = 16.16496!
        Me.Label56.Width = 2.357874!
        '
        'Label147
        '
        Me.Label147.Height = 0.15625!
        Me.Label147.HyperLink = Nothing
        Me.Label147.Left = 2.281102!
        Me.Label147.Name = "Label147"
        Me.Label147.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label147.Text = "NEI"
        Me.Label147.Top = 3.764567!
        Me.Label147.Width = 0.375!
        '
        'Label148
        '
        Me.Label148.Height = 0.15625!
        Me.Label148.HyperLink = Nothing
        Me.Label148.Left = 0.6405512!
        Me.Label148.Name = "Label148"
        Me.Label148.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label148.Text = "JA"
        Me.Label148.Top = 3.764567!
        Me.Label148.Width = 0.34375!
        '
        'Label149
        '
        Me.Label149.Height = 0.2291339!
        Me.Label149.HyperLink = Nothing
        Me.Label149.Left = 0.5622048!
        Me.Label149.Name = "Label149"
        Me.Label149.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label149.Text = "Ved bittanomalier, søskenmoderasjon?"
        Me.Label149.Top = 3.327166!
        Me.Label149.Width = 3.093701!
        '
        'Label150
        '
        Me.Label150.Height = 0.15625!
        Me.Label150.HyperLink = Nothing
        Me.Label150.Left = 6.241339!
        Me.Label150.Name = "Label150"
        Me.Label150.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label150.Text = "NEI"
        Me.Label150.Top = 3.764567!
        Me.Label150.Width = 0.375!
        '
        'Label151
        '
        Me.Label151.Height = 0.15625!
        Me.Label151.HyperLink = Nothing
        Me.Label151.Left = 3.811811!
        Me.Label151.Name = "Label151"
        Me.Label151.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label151.Text = "JA"
        Me.Label151.Top = 3.764567!
        Me.Label151.Width = 0.34375!
        '
        'Label152
        '
        Me.Label152.Height = 0.3149606!
        Me.Label152.HyperLink = Nothing
        Me.Label152.Left = 3.738977!
        Me.Label152.Name = "Label152"
        Me.Label152.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label152.Text = "Rettigheter i Den offentlige tannhelsetjenesten til denne behandlingen?"
        Me.Label152.Top = 3.332677!
        Me.Label152.Width = 3.387008!
        '
        'Line226
        '
        Me.Line226.Height = 0.709105!
        Me.Line226.Left = 3.700787!
        Me.Line226.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line226.LineWeight = 1.0!
        Me.Line226.Name = "Line226"
        Me.Line226.Top = 3.293077!
        Me.Line226.Width = 0.0!
        Me.Line226.X1 = 3.700787!
        Me.Line226.X2 = 3.700787!
        Me.Line226.Y1 = 3.293077!
        Me.Line226.Y2 = 4.002182!
        '
        'Line227
        '
        Me.Line227.Height = 0.0!
        Me.Line227.Left = 0.5104168!
        Me.Line227.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line227.LineWeight = 1.0!
        Me.Line227.Name = "Line227"
        Me.Line227.Top = 4.002182!
        Me.Line227.Width = 6.692583!
        Me.Line227.X1 = 0.5104168!
        Me.Line227.X2 = 7.203!
        Me.Line227.Y1 = 4.002182!
        Me.Line227.Y2 = 4.002182!
        '
        'Line228
        '
        Me.Line228.Height = 0.513566!
    End Sub

End Class
