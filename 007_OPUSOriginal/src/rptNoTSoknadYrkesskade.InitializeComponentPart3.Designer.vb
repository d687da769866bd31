Partial Public Class rptNoTSoknadYrkesskade
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTSoknadYrkesskade))
        Me.Line168.Name = "Line168"
        Me.Line168.Top = 8.070833!
        Me.Line168.Width = 6.988194!
        Me.Line168.X1 = 0.2458333!
        Me.Line168.X2 = 7.234028!
        Me.Line168.Y1 = 8.070833!
        Me.Line168.Y2 = 8.070833!
        '
        'Line169
        '
        Me.Line169.Border.BottomColor = System.Drawing.Color.Black
        Me.Line169.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line169.Border.LeftColor = System.Drawing.Color.Black
        Me.Line169.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line169.Border.RightColor = System.Drawing.Color.Black
        Me.Line169.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line169.Border.TopColor = System.Drawing.Color.Black
        Me.Line169.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line169.Height = 0.0!
        Me.Line169.Left = 0.2458333!
        Me.Line169.LineWeight = 1.0!
        Me.Line169.Name = "Line169"
        Me.Line169.Top = 7.726389!
        Me.Line169.Width = 6.988194!
        Me.Line169.X1 = 0.2458333!
        Me.Line169.X2 = 7.234028!
        Me.Line169.Y1 = 7.726389!
        Me.Line169.Y2 = 7.726389!
        '
        'Line170
        '
        Me.Line170.Border.BottomColor = System.Drawing.Color.Black
        Me.Line170.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line170.Border.LeftColor = System.Drawing.Color.Black
        Me.Line170.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line170.Border.RightColor = System.Drawing.Color.Black
        Me.Line170.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line170.Border.TopColor = System.Drawing.Color.Black
        Me.Line170.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line170.Height = 0.0!
        Me.Line170.Left = 0.2458333!
        Me.Line170.LineWeight = 1.0!
        Me.Line170.Name = "Line170"
        Me.Line170.Top = 10.97431!
        Me.Line170.Width = 6.988194!
        Me.Line170.X1 = 0.2458333!
        Me.Line170.X2 = 7.234028!
        Me.Line170.Y1 = 10.97431!
        Me.Line170.Y2 = 10.97431!
        '
        'Label83
        '
        Me.Label83.Border.BottomColor = System.Drawing.Color.Black
        Me.Label83.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label83.Border.LeftColor = System.Drawing.Color.Black
        Me.Label83.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label83.Border.RightColor = System.Drawing.Color.Black
        Me.Label83.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label83.Border.TopColor = System.Drawing.Color.Black
        Me.Label83.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label83.Height = 0.1965278!
        Me.Label83.HyperLink = Nothing
        Me.Label83.Left = 1.575!
        Me.Label83.Name = "Label83"
        Me.Label83.Style = "text-decoration: underline; ddo-char-set: 0; font-weight: bold; "
        Me.Label83.Text = "før"
        Me.Label83.Top = 7.529861!
        Me.Label83.Width = 0.2458333!
        '
        'Label84
        '
        Me.Label84.Border.BottomColor = System.Drawing.Color.Black
        Me.Label84.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label84.Border.LeftColor = System.Drawing.Color.Black
        Me.Label84.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label84.Border.RightColor = System.Drawing.Color.Black
        Me.Label84.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label84.Border.TopColor = System.Drawing.Color.Black
        Me.Label84.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label84.Height = 0.1965278!
        Me.Label84.HyperLink = Nothing
        Me.Label84.Left = 1.805556!
        Me.Label84.Name = "Label84"
        Me.Label84.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.Label84.Text = "skaden"
        Me.Label84.Top = 7.529861!
        Me.Label84.Width = 0.5902778!
        '
        'PageBreak1
        '
        Me.PageBreak1.Border.BottomColor = System.Drawing.Color.Black
        Me.PageBreak1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PageBreak1.Border.LeftColor = System.Drawing.Color.Black
        Me.PageBreak1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PageBreak1.Border.RightColor = System.Drawing.Color.Black
        Me.PageBreak1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PageBreak1.Border.TopColor = System.Drawing.Color.Black
        Me.PageBreak1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PageBreak1.Height = 0.05555556!
        Me.PageBreak1.Left = 0.0!
        Me.PageBreak1.Name = "PageBreak1"
        Me.PageBreak1.Size = New System.Drawing.SizeF(6.5!, 0.05555556!)
        Me.PageBreak1.Top = 11.21875!
        Me.PageBreak1.Visible = False
        Me.PageBreak1.Width = 6.5!
        '
        'Label17
        '
        Me.Label17.Border.BottomColor = System.Drawing.Color.Black
        Me.Label17.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Border.LeftColor = System.Drawing.Color.Black
        Me.Label17.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Border.RightColor = System.Drawing.Color.Black
        Me.Label17.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Border.TopColor = System.Drawing.Color.Black
        Me.Label17.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Height = 0.163889!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 0.2458333!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-size: 8pt; "
        Me.Label17.Text = "NAV 13-00.08 Bokmål Fastsatt 11.2003 Endret 09.2007"
        Me.Label17.Top = 11.02361!
        Me.Label17.Width = 3.445139!
        '
        'Line171
        '
        Me.Line171.Border.BottomColor = System.Drawing.Color.Black
        Me.Line171.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line171.Border.LeftColor = System.Drawing.Color.Black
        Me.Line171.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line171.Border.RightColor = System.Drawing.Color.Black
        Me.Line171.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line171.Border.TopColor = System.Drawing.Color.Black
        Me.Line171.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line171.Height = 0.0!
        Me.Line171.Left = 0.2458333!
        Me.Line171.LineWeight = 1.0!
        Me.Line171.Name = "Line171"
        Me.Line171.Top = 9.695139!
        Me.Line171.Width = 6.988194!
        Me.Line171.X1 = 0.2458333!
        Me.Line171.X2 = 7.234028!
        Me.Line171.Y1 = 9.695139!
        Me.Line171.Y2 = 9.695139!
        '
        'Line172
        '
        Me.Line172.Border.BottomColor = System.Drawing.Color.Black
        Me.Line172.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line172.Border.LeftColor = System.Drawing.Color.Black
        Me.Line172.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line172.Border.RightColor = System.Drawing.Color.Black
        Me.Line172.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line172.Border.TopColor = System.Drawing.Color.Black
        Me.Line172.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line172.Height = 0.0!
        Me.Line172.Left = 0.2458333!
        Me.Line172.LineWeight = 1.0!
        Me.Line172.Name = "Line172"
        Me.Line172.Top = 9.350695!
        Me.Line172.Width = 6.988194!
        Me.Line172.X1 = 0.2458333!
        Me.Line172.X2 = 7.234028!
        Me.Line172.Y1 = 9.350695!
        Me.Line172.Y2 = 9.350695!
        '
        'Label137
        '
        Me.Label137.Border.BottomColor = System.Drawing.Color.Black
        Me.Label137.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label137.Border.LeftColor = System.Drawing.Color.Black
        Me.Label137.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label137.Border.RightColor = System.Drawing.Color.Black
        Me.Label137.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label137.Border.TopColor = System.Drawing.Color.Black
        Me.Label137.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label137.Height = 0.1472222!
        Me.Label137.HyperLink = Nothing
        Me.Label137.Left = 6.200695!
        Me.Label137.Name = "Label137"
        Me.Label137.Style = "font-size: 8pt; "
        Me.Label137.Text = "Nei"
        Me.Label137.Top = 7.775694!
        Me.Label137.Width = 0.6888889!
        '
        'Label138
        '
        Me.Label138.Border.BottomColor = System.Drawing.Color.Black
        Me.Label138.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label138.Border.LeftColor = System.Drawing.Color.Black
        Me.Label138.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label138.Border.RightColor = System.Drawing.Color.Black
        Me.Label138.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label138.Border.TopColor = System.Drawing.Color.Black
        Me.Label138.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label138.Height = 0.1472222!
        Me.Label138.HyperLink = Nothing
        Me.Label138.Left = 5.4625!
        Me.Label138.Name = "Label138"
        Me.Label138.Style = "font-size: 8pt; "
        Me.Label138.Text = "Ja"
        Me.Label138.Top = 7.775694!
        Me.Label138.Width = 0.6888889!
        '
        'imgDefFraForJa
        '
        Me.imgDefFraForJa.Border.BottomColor = System.Drawing.Color.Black
        Me.imgDefFraForJa.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgDefFraForJa.Border.LeftColor = System.Drawing.Color.Black
        Me.imgDefFraForJa.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgDefFraForJa.Border.RightColor = System.Drawing.Color.Black
        Me.imgDefFraForJa.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgDefFraForJa.Border.TopColor = System.Drawing.Color.Black
        Me.imgDefFraForJa.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgDefFraForJa.Height = 0.1479167!
        Me.imgDefFraForJa.HyperLink = Nothing
        Me.imgDefFraForJa.Image = CType(resources.GetObject("imgDefFraForJa.Image"), System.Drawing.Image)
        Me.imgDefFraForJa.ImageData = CType(resources.GetObject("imgDefFraForJa.ImageData"), System.IO.Stream)
        Me.imgDefFraForJa.Left = 5.4625!
        Me.imgDefFraForJa.LineColor = System.Drawing.Color.Black
        Me.imgDefFraForJa.LineWeight = 1.0!
        Me.imgDefFraForJa.Name = "imgDefFraForJa"
        Me.imgDefFraForJa.Top = 7.922917!
        Me.imgDefFraForJa.Visible = False
        Me.imgDefFraForJa.Width = 0.1479167!
        '
        'imgDefFraForNei
        '
        Me.imgDefFraForNei.Border.BottomColor = System.Drawing.Color.Black
        Me.imgDefFraForNei.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgDefFraForNei.Border.LeftColor = System.Drawing.Color.Black
        Me.imgDefFraForNei.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgDefFraForNei.Border.RightColor = System.Drawing.Color.Black
        Me.imgDefFraForNei.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgDefFraForNei.Border.TopColor = System.Drawing.Color.Black
        Me.imgDefFraForNei.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgDefFraForNei.Height = 0.1479167!
        Me.imgDefFraForNei.HyperLink = Nothing
        Me.imgDefFraForNei.Image = CType(resources.GetObject("imgDefFraForNei.Image"), System.Drawing.Image)
        Me.imgDefFraForNei.ImageData = CType(resources.GetObject("imgDefFraForNei.ImageData"), System.IO.Stream)
        Me.imgDefFraForNei.Left = 6.200695!
        Me.imgDefFraForNei.LineColor = System.Drawing.Color.Black
        Me.imgDefFraForNei.LineWeight = 1.0!
        Me.imgDefFraForNei.Name = "imgDefFraForNei"
        Me.imgDefFraForNei.Top = 7.922917!
        Me.imgDefFraForNei.Visible = False
        Me.imgDefFraForNei.Width = 0.1479167!
        '
        'Label146
        '
        Me.Label146.Border.BottomColor = System.Drawing.Color.Black
        Me.Label146.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label146.Border.LeftColor = System.Drawing.Color.Black
        Me.Label146.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label146.Border.RightColor = System.Drawing.Color.Black
        Me.Label146.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label146.Border.TopColor = System.Drawing.Color.Black
        Me.Label146.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label146.Height = 0.1479167!
        Me.Label146.HyperLink = Nothing
        Me.Label146.Left = 0.2951389!
        Me.Label146.Name = "Label146"
        Me.Label146.Style = "ddo-char-set: 0; font-size: 7pt; font-family: Microsoft Sans Serif; "
        Me.Label146.Text = "Var de skadde tennene defekte ( eller svekket pga. fyllinger) fra før på grunn av" & _
            " karies eller sykdom i støttevevet?"
        Me.Label146.Top = 7.922917!
        Me.Label146.Width = 5.118055!
        '
        'Label147
        '
        Me.Label147.Border.BottomColor = System.Drawing.Color.Black
        Me.Label147.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label147.Border.LeftColor = System.Drawing.Color.Black
        Me.Label147.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label147.Border.RightColor = System.Drawing.Color.Black
        Me.Label147.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label147.Border.TopColor = System.Drawing.Color.Black
        Me.Label147.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label147.Height = 0.1479167!
        Me.Label147.HyperLink = Nothing
        Me.Label147.Left = 6.200695!
        Me.Label147.Name = "Label147"
        Me.Label147.Style = "font-size: 8pt; "
        Me.Label147.Text = "Nei"
        Me.Label147.Top = 9.399305!
        Me.Label147.Width = 0.6888889!
        '
        'Label148
        '
        Me.Label148.Border.BottomColor = System.Drawing.Color.Black
        Me.Label148.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label148.Border.LeftColor = System.Drawing.Color.Black
        Me.Label148.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label148.Border.RightColor = System.Drawing.Color.Black
        Me.Label148.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label148.Border.TopColor = System.Drawing.Color.Black
        Me.Label148.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label148.Height = 0.1479167!
        Me.Label148.HyperLink = Nothing
        Me.Label148.Left = 5.4625!
        Me.Label148.Name = "Label148"
        Me.Label148.Style = "font-size: 8pt; "
        Me.Label148.Text = "Ja"
        Me.Label148.Top = 9.399305!
        Me.Label148.Width = 0.6888889!
        '
        'imgRotBehFraForJa
        '
        Me.imgRotBehFraForJa.Border.BottomColor = System.Drawing.Color.Black
        Me.imgRotBehFraForJa.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgRotBehFraForJa.Border.LeftColor = System.Drawing.Color.Black
        Me.imgRotBehFraForJa.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgRotBehFraForJa.Border.RightColor = System.Drawing.Color.Black
        Me.imgRotBehFraForJa.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgRotBehFraForJa.Border.TopColor = System.Drawing.Color.Black
        Me.imgRotBehFraForJa.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgRotBehFraForJa.Height = 0.1479167!
        Me.imgRotBehFraForJa.HyperLink = Nothing
        Me.imgRotBehFraForJa.Image = CType(resources.GetObject("imgRotBehFraForJa.Image"), System.Drawing.Image)
        Me.imgRotBehFraForJa.ImageData = CType(resources.GetObject("imgRotBehFraForJa.ImageData"), System.IO.Stream)
        Me.imgRotBehFraForJa.Left = 5.4625!
        Me.imgRotBehFraForJa.LineColor = System.Drawing.Color.Black
        Me.imgRotBehFraForJa.LineWeight = 1.0!
        Me.imgRotBehFraForJa.Name = "imgRotBehFraForJa"
        Me.imgRotBehFraForJa.Top = 9.547222!
        Me.imgRotBehFraForJa.Visible = False
        Me.imgRotBehFraForJa.Width = 0.1479167!
        '
        'imgRotBehFraForNei
        '
        Me.imgRotBehFraForNei.Border.BottomColor = System.Drawing.Color.Black
        Me.imgRotBehFraForNei.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgRotBehFraForNei.Border.LeftColor = System.Drawing.Color.Black
        Me.imgRotBehFraForNei.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgRotBehFraForNei.Border.RightColor = System.Drawing.Color.Black
        Me.imgRotBehFraForNei.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgRotBehFraForNei.Border.TopColor = System.Drawing.Color.Black
        Me.imgRotBehFraForNei.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgRotBehFraForNei.Height = 0.1479167!
        Me.imgRotBehFraForNei.HyperLink = Nothing
        Me.imgRotBehFraForNei.Image = CType(resources.GetObject("imgRotBehFraForNei.Image"), System.Drawing.Image)
        Me.imgRotBehFraForNei.ImageData = CType(resources.GetObject("imgRotBehFraForNei.ImageData"), System.IO.Stream)
        Me.imgRotBehFraForNei.Left = 6.200695!
        Me.imgRotBehFraForNei.LineColor = System.Drawing.Color.Black
        Me.imgRotBehFraForNei.LineWeight = 1.0!
        Me.imgRotBehFraForNei.Name = "imgRotBehFraForNei"
        Me.imgRotBehFraForNei.Top = 9.547222!
        Me.imgRotBehFraForNei.Visible = False
        Me.imgRotBehFraForNei.Width = 0.1479167!
        '
        'Label149
        '
        Me.Label149.Border.BottomColor = System.Drawing.Color.Black
        Me.Label149.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label149.Border.LeftColor = System.Drawing.Color.Black
        Me.Label149.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label149.Border.RightColor = System.Drawing.Color.Black
        Me.Label149.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label149.Border.TopColor = System.Drawing.Color.Black
        Me.Label149.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label149.Height = 0.1479167!
        Me.Label149.HyperLink = Nothing
        Me.Label149.Left = 0.2951389!
        Me.Label149.Name = "Label149"
        Me.Label149.Style = "ddo-char-set: 0; font-size: 7pt; font-family: Microsoft Sans Serif; "
        Me.Label149.Text = "Var de skadde tennene tidligere rotbehandlet eller protetisk behandlet?"
        Me.Label149.Top = 9.547222!
        Me.Label149.Width = 5.118055!
        '
        'Label150
        '
        Me.Label150.Border.BottomColor = System.Drawing.Color.Black
        Me.Label150.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label150.Border.LeftColor = System.Drawing.Color.Black
        Me.Label150.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label150.Border.RightColor = System.Drawing.Color.Black
        Me.Label150.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label150.Border.TopColor = System.Drawing.Color.Black
        Me.Label150.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label150.Height = 0.1479167!
        Me.Label150.HyperLink = Nothing
        Me.Label150.Left = 0.2951389!
        Me.Label150.Name = "Label150"
        Me.Label150.Style = "font-size: 8pt; "
        Me.Label150.Text = "Hvis ja, beskriv nærmere for hver enkelt tann"
        Me.Label150.Top = 8.120139!
        Me.Label150.Width = 2.411806!
        '
        'Label151
        '
        Me.Label151.Border.BottomColor = System.Drawing.Color.Black
        Me.Label151.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label151.Border.LeftColor = System.Drawing.Color.Black
        Me.Label151.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label151.Border.RightColor = System.Drawing.Color.Black
        Me.Label151.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label151.Border.TopColor = System.Drawing.Color.Black
        Me.Label151.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label151.Height = 0.1479167!
        Me.Label151.HyperLink = Nothing
        Me.Label151.Left = 0.2951389!
        Me.Label151.Name = "Label151"
        Me.Label151.Style = "font-size: 8pt; "
        Me.Label151.Text = "Hvis ja, beskriv nærmere for hver enkelt tann"
        Me.Label151.Top = 9.74375!
        Me.Label151.Width = 2.411806!
        '
        'Label152
        '
        Me.Label152.Border.BottomColor = System.Drawing.Color.Black
        Me.Label152.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label152.Border.LeftColor = System.Drawing.Color.Black
        Me.Label152.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label152.Border.RightColor = System.Drawing.Color.Black
        Me.Label152.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label152.Border.TopColor = System.Drawing.Color.Black
        Me.Label152.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label152.Height = 0.1479167!
        Me.Label152.HyperLink = Nothing
        Me.Label152.Left = 0.2951389!
        Me.Label152.Name = "Label152"
        Me.Label152.Style = "font-size: 8pt; "
        Me.Label152.Text = "Ved større behandlinger skal det alltid gis nærmere beskrivelse av tannforholdene" & _
            " i sin helhet, bittforholdene og støttevevets tilstand."
        Me.Label152.Top = 11.95833!
        Me.Label152.Width = 6.889583!
        '
        'Line173
        '
        Me.Line173.Border.BottomColor = System.Drawing.Color.Black
        Me.Line173.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line173.Border.LeftColor = System.Drawing.Color.Black
        Me.Line173.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line173.Border.RightColor = System.Drawing.Color.Black
        Me.Line173.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line173.Border.TopColor = System.Drawing.Color.Black
        Me.Line173.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line173.Height = 2.50972!
        Me.Line173.Left = 0.2458333!
        Me.Line173.LineWeight = 1.0!
        Me.Line173.Name = "Line173"
        Me.Line173.Top = 11.90972!
        Me.Line173.Width = 0.0!
        Me.Line173.X1 = 0.2458333!
        Me.Line173.X2 = 0.2458333!
        Me.Line173.Y1 = 11.90972!
        Me.Line173.Y2 = 14.41944!
        '
        'Line174
        '
        Me.Line174.Border.BottomColor = System.Drawing.Color.Black
        Me.Line174.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line174.Border.LeftColor = System.Drawing.Color.Black
        Me.Line174.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line174.Border.RightColor = System.Drawing.Color.Black
        Me.Line174.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line174.Border.TopColor = System.Drawing.Color.Black
        Me.Line174.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line174.Height = 2.50972!
        Me.Line174.Left = 7.234028!
        Me.Line174.LineWeight = 1.0!
        Me.Line174.Name = "Line174"
        Me.Line174.Top = 11.90972!
        Me.Line174.Width = 0.0!
        Me.Line174.X1 = 7.234028!
        Me.Line174.X2 = 7.234028!
        Me.Line174.Y1 = 11.90972!
        Me.Line174.Y2 = 14.41944!
        '
        'Label153
        '
        Me.Label153.Border.BottomColor = System.Drawing.Color.Black
        Me.Label153.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label153.Border.LeftColor = System.Drawing.Color.Black
        Me.Label153.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label153.Border.RightColor = System.Drawing.Color.Black
        Me.Label153.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label153.Border.TopColor = System.Drawing.Color.Black
        Me.Label153.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label153.Height = 0.1972222!
        Me.Label153.HyperLink = Nothing
        Me.Label153.Left = 0.2458333!
        Me.Label153.Name = "Label153"
        Me.Label153.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.Label153.Text = "4 Fylles ut ved forslag til større behandlinger"
        Me.Label153.Top = 11.7125!
        Me.Label153.Width = 3.986111!
        '
        'Line176
        '
        Me.Line176.Border.BottomColor = System.Drawing.Color.Black
        Me.Line176.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line176.Border.LeftColor = System.Drawing.Color.Black
        Me.Line176.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line176.Border.RightColor = System.Drawing.Color.Black
        Me.Line176.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line176.Border.TopColor = System.Drawing.Color.Black
        Me.Line176.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line176.Height = 0.0!
        Me.Line176.Left = 0.2458333!
        Me.Line176.LineWeight = 1.0!
        Me.Line176.Name = "Line176"
        Me.Line176.Top = 11.90972!
        Me.Line176.Width = 6.988194!
        Me.Line176.X1 = 0.2458333!
        Me.Line176.X2 = 7.234028!
        Me.Line176.Y1 = 11.90972!
        Me.Line176.Y2 = 11.90972!
        '
        'Line177
        '
        Me.Line177.Border.BottomColor = System.Drawing.Color.Black
        Me.Line177.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line177.Border.LeftColor = System.Drawing.Color.Black
        Me.Line177.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line177.Border.RightColor = System.Drawing.Color.Black
        Me.Line177.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line177.Border.TopColor = System.Drawing.Color.Black
        Me.Line177.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line177.Height = 0.0!
        Me.Line177.Left = 0.2458333!
        Me.Line177.LineWeight = 1.0!
        Me.Line177.Name = "Line177"
        Me.Line177.Top = 14.41944!
        Me.Line177.Width = 6.988194!
        Me.Line177.X1 = 0.2458333!
        Me.Line177.X2 = 7.234028!
        Me.Line177.Y1 = 14.41944!
        Me.Line177.Y2 = 14.41944!
        '
        'Label154
        '
        Me.Label154.Border.BottomColor = System.Drawing.Color.Black
        Me.Label154.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label154.Border.LeftColor = System.Drawing.Color.Black
        Me.Label154.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label154.Border.RightColor = System.Drawing.Color.Black
        Me.Label154.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label154.Border.TopColor = System.Drawing.Color.Black
        Me.Label154.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label154.Height = 0.1479167!
        Me.Label154.HyperLink = Nothing
        Me.Label154.Left = 0.2951389!
        Me.Label154.Name = "Label154"
        Me.Label154.Style = "font-size: 8pt; "
        Me.Label154.Text = "All behandling skal tegnes inn på diagrammet"
        Me.Label154.Top = 12.69653!
        Me.Label154.Width = 2.313195!
        '
        'Label155
        '
        Me.Label155.Border.BottomColor = System.Drawing.Color.Black
        Me.Label155.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label155.Border.LeftColor = System.Drawing.Color.Black
        Me.Label155.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label155.Border.RightColor = System.Drawing.Color.Black
        Me.Label155.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label155.Border.TopColor = System.Drawing.Color.Black
        Me.Label155.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label155.Height = 0.2951389!
        Me.Label155.HyperLink = Nothing
        Me.Label155.Left = 0.2951389!
        Me.Label155.Name = "Label155"
        Me.Label155.Style = "font-size: 8pt; "
        Me.Label155.Text = "Skaden skal dokumenteres ved røntgenbilder (unntatt behandling som nevnt under pkt" & _
            ". 5.2) som vedlegges denne erklæringen. Ved forslag til større behandlinger kreve" & _
            "s full røntgenstatus montert i ramme."
        Me.Label155.Top = 12.84444!
        Me.Label155.Width = 6.397917!
        '
        'Line175
        '
        Me.Line175.Border.BottomColor = System.Drawing.Color.Black
        Me.Line175.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line175.Border.LeftColor = System.Drawing.Color.Black
        Me.Line175.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line175.Border.RightColor = System.Drawing.Color.Black
        Me.Line175.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line175.Border.TopColor = System.Drawing.Color.Black
        Me.Line175.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line175.Height = 0.0!
        Me.Line175.Left = 0.2458333!
        Me.Line175.LineWeight = 1.0!
        Me.Line175.Name = "Line175"
        Me.Line175.Top = 12.69653!
        Me.Line175.Width = 6.988194!
        Me.Line175.X1 = 0.2458333!
        Me.Line175.X2 = 7.234028!
        Me.Line175.Y1 = 12.69653!
        Me.Line175.Y2 = 12.69653!
        '
        'Label156
        '
        Me.Label156.Border.BottomColor = System.Drawing.Color.Black
        Me.Label156.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label156.Border.LeftColor = System.Drawing.Color.Black
        Me.Label156.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label156.Border.RightColor = System.Drawing.Color.Black
        Me.Label156.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label156.Border.TopColor = System.Drawing.Color.Black
        Me.Label156.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label156.Height = 0.2951389!
        Me.Label156.HyperLink = Nothing
        Me.Label156.Left = 0.2951389!
        Me.Label156.Name = "Label156"
        Me.Label156.Style = "font-size: 8pt; "
        Me.Label156.Text = "Folketrygden refunderer bare utgifter til nødvendig behandling som er faglig indis" & _
            "ert, og som har klar relasjon til den godkjente yrkesskaden"
        Me.Label156.Top = 14.81319!
        Me.Label156.Width = 4.429167!
        '
        'Line178
        '
        Me.Line178.Border.BottomColor = System.Drawing.Color.Black
        Me.Line178.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line178.Border.LeftColor = System.Drawing.Color.Black
        Me.Line178.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line178.Border.RightColor = System.Drawing.Color.Black
        Me.Line178.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line178.Border.TopColor = System.Drawing.Color.Black
        Me.Line178.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line178.Height = 3.8875!
        Me.Line178.Left = 0.2458333!
        Me.Line178.LineWeight = 1.0!
        Me.Line178.Name = "Line178"
        Me.Line178.Top = 14.76389!
        Me.Line178.Width = 0.0!
        Me.Line178.X1 = 0.2458333!
        Me.Line178.X2 = 0.2458333!
        Me.Line178.Y1 = 14.76389!
        Me.Line178.Y2 = 18.65139!
        '
        'Line179
        '
        Me.Line179.Border.BottomColor = System.Drawing.Color.Black
        Me.Line179.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line179.Border.LeftColor = System.Drawing.Color.Black
        Me.Line179.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line179.Border.RightColor = System.Drawing.Color.Black
        Me.Line179.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line179.Border.TopColor = System.Drawing.Color.Black
        Me.Line179.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line179.Height = 3.8875!
        Me.Line179.Left = 7.234028!
        Me.Line179.LineWeight = 1.0!
        Me.Line179.Name = "Line179"
        Me.Line179.Top = 14.76389!
        Me.Line179.Width = 0.0!
        Me.Line179.X1 = 7.234028!
        Me.Line179.X2 = 7.234028!
        Me.Line179.Y1 = 14.76389!
        Me.Line179.Y2 = 18.65139!
        '
        'Label157
        '
        Me.Label157.Border.BottomColor = System.Drawing.Color.Black
        Me.Label157.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label157.Border.LeftColor = System.Drawing.Color.Black
        Me.Label157.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label157.Border.RightColor = System.Drawing.Color.Black
        Me.Label157.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label157.Border.TopColor = System.Drawing.Color.Black
        Me.Label157.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label157.Height = 0.1972222!
        Me.Label157.HyperLink = Nothing
        Me.Label157.Left = 0.2458333!
        Me.Label157.Name = "Label157"
        Me.Label157.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.Label157.Text = "5 Forslag til behandlinger som det er aktuelt å utføre nå"
        Me.Label157.Top = 14.56667!
        Me.Label157.Width = 3.986111!
        '
        'Line180
        '
        Me.Line180.Border.BottomColor = System.Drawing.Color.Black
        Me.Line180.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line180.Border.LeftColor = System.Drawing.Color.Black
        Me.Line180.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line180.Border.RightColor = System.Drawing.Color.Black
        Me.Line180.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line180.Border.TopColor = System.Drawing.Color.Black
        Me.Line180.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line180.Height = 0.0!
        Me.Line180.Left = 0.2458333!
        Me.Line180.LineWeight = 1.0!
        Me.Line180.Name = "Line180"
        Me.Line180.Top = 14.76389!
        Me.Line180.Width = 6.988194!
        Me.Line180.X1 = 0.2458333!
        Me.Line180.X2 = 7.234028!
        Me.Line180.Y1 = 14.76389!
        Me.Line180.Y2 = 14.76389!
        '
        'Line182
        '
        Me.Line182.Border.BottomColor = System.Drawing.Color.Black
        Me.Line182.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line182.Border.LeftColor = System.Drawing.Color.Black
        Me.Line182.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line182.Border.RightColor = System.Drawing.Color.Black
        Me.Line182.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line182.Border.TopColor = System.Drawing.Color.Black
        Me.Line182.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line182.Height = 0.0!
        Me.Line182.Left = 0.2458333!
        Me.Line182.LineWeight = 1.0!
        Me.Line182.Name = "Line182"
        Me.Line182.Top = 15.10833!
        Me.Line182.Width = 6.988194!
        Me.Line182.X1 = 0.2458333!
        Me.Line182.X2 = 7.234028!
        Me.Line182.Y1 = 15.10833!
        Me.Line182.Y2 = 15.10833!
        '
        'Label158
        '
        Me.Label158.Border.BottomColor = System.Drawing.Color.Black
        Me.Label158.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label158.Border.LeftColor = System.Drawing.Color.Black
        Me.Label158.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label158.Border.RightColor = System.Drawing.Color.Black
        Me.Label158.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label158.Border.TopColor = System.Drawing.Color.Black
        Me.Label158.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label158.Height = 0.1479167!
        Me.Label158.HyperLink = Nothing
        Me.Label158.Left = 0.2951389!
        Me.Label158.Name = "Label158"
        Me.Label158.Style = "font-size: 8pt; "
        Me.Label158.Text = "Det vil ikke bli gitt garanti før det blir aktuelt å utføre disse behandlingene."
        Me.Label158.Top = 19.04514!
        Me.Label158.Width = 6.889583!
        '
        'Line183
        '
        Me.Line183.Border.BottomColor = System.Drawing.Color.Black
        Me.Line183.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line183.Border.LeftColor = System.Drawing.Color.Black
        Me.Line183.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line183.Border.RightColor = System.Drawing.Color.Black
        Me.Line183.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line183.Border.TopColor = System.Drawing.Color.Black
        Me.Line183.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line183.Height = 2.263889!
        Me.Line183.Left = 0.2458333!
        Me.Line183.LineWeight = 1.0!
        Me.Line183.Name = "Line183"
        Me.Line183.Top = 18.99583!
        Me.Line183.Width = 0.0!
        Me.Line183.X1 = 0.2458333!
        Me.Line183.X2 = 0.2458333!
        Me.Line183.Y1 = 18.99583!
        Me.Line183.Y2 = 21.25972!
        '
        'Line184
        '
        Me.Line184.Border.BottomColor = System.Drawing.Color.Black
        Me.Line184.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line184.Border.LeftColor = System.Drawing.Color.Black
        Me.Line184.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line184.Border.RightColor = System.Drawing.Color.Black
        Me.Line184.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line184.Border.TopColor = System.Drawing.Color.Black
        Me.Line184.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line184.Height = 2.263889!
        Me.Line184.Left = 7.234028!
    End Sub
End Class
