' Lays out the Journal form's buttons and graphics panels for the display mode number passed to
' SettKnapper. It first hides and centres the graphic panels and shows buttons that depend on
' language, contact type and permissions. It then chains the cmdStart buttons 23 pixels apart,
' based on MainOpus.GlbDenTool and GlbCtakt. After that it takes one of two layout paths: a
' PanelOrto path when both the worker and patient objects have KjOrt set, and a picD/picU path
' otherwise. In both paths the mode picks which panels are shown, and SplitContainer1 is stacked
' beneath them down to _pic_2.
Imports OPUS.Global
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Pasient
Imports OPUS.Main
Imports OPUS.Language.Resources.Journal
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class Journal
  Inherits OPUS.UI.General.frmBase


  ''' <summary>
  ''' Disabled on the KjOrt layout path and enabled on the other path each time SettKnapper runs.
  ''' </summary>
  Private WithEvents flashButton As System.Windows.Forms.ToolStripButton


  Private Sub SettKnapper(ByVal Funk As Short)

    'Alle hjelpetastende usynlig
    On Error Resume Next


    ' Stores the mode as requested, before expandGrid can replace it, so iVenstreKnapp never holds
    ' the forced 6 unless 6 was asked for.
    iVenstreKnapp = Funk

    If expandGrid = True Then
      ' Mode 6 overrides every other mode and also drives the cmdSFM and
      ' cmdEreceptNorwayStartPatient check below, which needs 4 or 5, so both of those stay hidden
      ' here.
      Funk = 6
    End If

    PicDiagOrto.Visible = False
    PicUtfOrto.Visible = False
    kjKasusTekst.Visible = False


    PanelOrto.Width = DV.Width
    ' Each Left is half of DV's right edge minus half the control's width, for example DV.Left 0,
    ' DV.Width 800 and a width of 400 give 400 - 200 = 200.
    PicDiagOrto.Left = ((DV.Left + DV.Width) / 2) - (PicDiagOrto.Width / 2)
    PicUtfOrto.Left = ((DV.Left + DV.Width) / 2) - (PicUtfOrto.Width / 2)
    picD.Width = DV.Width
    picU.Width = DV.Width
    ' picD was just given DV's width, so this works out to DV.Left / 2, for example 0 when DV.Left
    ' is 0.
    picD.Left = ((DV.Left + DV.Width) / 2) - (picD.Width / 2)
    picU.Left = ((DV.Left + DV.Width) / 2) - (picU.Width / 2)
    PanelDiag.Left = ((DV.Left + DV.Width) / 2) - (PanelDiag.Width / 2)
    PanelUtf.Left = ((DV.Left + DV.Width) / 2) - (PanelUtf.Width / 2)

    picU.Visible = False
    picD.Visible = False

    cmdStart.Item(0).Left = 0
    ' Buttons are chained 23 pixels apart, starting from item 0 at the left edge.
    cmdStart.Item(1).Left = cmdStart.Item(0).Left + 23

    cmdTVR2008List.Visible = False
    If UpgradeSupport.OpusLang = 1 _
    And UpgradeSupport.objPas.ContactType = ContactType.Private Then cmdTVR2008List.Visible = True

    ' Read access to the TVR2008 entity is needed for cmdQulan, which shows only for OpusLang 1
    ' and company contacts, whereas cmdTVR2008List needs OpusLang 1 with a private contact.
    Dim hasQualan As Boolean = OPUS.Global.OpusGlobal.Instance().App.Permission.HasAccess(OPUS.Main.Entity.TVR2008, OPUS.Main.Permission.Read)

    cmdQulan.Visible = False
    If UpgradeSupport.OpusLang = 1 _
    And UpgradeSupport.objPas.ContactType = OPUS.Main.ContactType.Company _
    And hasQualan Then cmdQulan.Visible = True

    cmdEreceptNorwayStartPatient.Visible = False
    cmdSFM.Visible = False

    If UpgradeSupport.OpusLang = 0 And _
       UpgradeSupport.objPas.ContactType = OPUS.Main.ContactType.Company And _
       (Funk = 4 Or Funk = 5) Then
      ' Only one of the two buttons is shown, placed directly to the right of _cmdStart_10, and
      ' UseFM decides which one.
      If Not OPUS.BusinessLogic.[Const].General.UseFM Then
        cmdSFM.Left = _cmdStart_10.Left + _cmdStart_10.Width
        cmdSFM.Visible = True
      Else
        cmdEreceptNorwayStartPatient.Left = _cmdStart_10.Left + _cmdStart_10.Width
        cmdEreceptNorwayStartPatient.Visible = True
      End If
    End If

    Dim hasPatOverview As Boolean = OPUS.Global.OpusGlobal.Instance().App.Permission.HasAccess(OPUS.Main.Entity.PatientOverview, OPUS.Main.Permission.Read)

    If Not hasPatOverview Then
      ' Falls back to read access on Forms through the active business handler when
      ' PatientOverview read access is missing.
      hasPatOverview = CType(OPUS.Global.OpusGlobal.Instance().ActiveBusinessHandler, OPUS.Global.BusinessHandlerBase).Permission.HasAccess(Entity.Forms, Permission.Read)
    End If

    mnuNewDeviation.Visible = False
    If UpgradeSupport.objPas.ContactType = OPUS.Main.ContactType.Company And hasPatOverview Then mnuNewDeviation.Visible = True

    'viser flere funksjoner hvis kunden har tannvegsprogrammet
    'hvis M og F vis også teknikk for protetikk og endodonti

    If MainOpus.GlbDenTool = True Then

      cmdStart.Item(6).Visible = True

      ' With item 6 as the anchor, the chain runs item 2 at +23, 3 at +46, 9 at +69, 10 at +92, 11
      ' at +115 and cmdPerio at +138, with PicDxStart 69 past item 11.
      cmdStart.Item(2).Left = cmdStart.Item(6).Left + 23
      cmdStart.Item(3).Left = cmdStart.Item(2).Left + 23

      cmdStart.Item(9).Left = cmdStart.Item(3).Left + 23

      cmdStart.Item(10).Left = cmdStart.Item(9).Left + 23
      cmdStart.Item(11).Left = cmdStart.Item(10).Left + 23
      cmdPerio.Left = cmdStart.Item(11).Left + 23

      PicDxStart.Left = cmdStart.Item(11).Left + 69


    End If

    If MainOpus.GlbCtakt = True Then

      cmdStart.Item(8).Visible = True
      If MainOpus.GlbDenTool = True Then
        ' When both flags are set, item 8 takes the slot after item 6 and the chain below is
        ' rebuilt from item 8, overwriting the positions set in the GlbDenTool block.
        cmdStart.Item(8).Left = cmdStart.Item(6).Left + 23
      Else
        ' Without GlbDenTool, item 8 sits on item 6's position, and BringToFront below keeps it on
        ' top.
        cmdStart.Item(8).Left = cmdStart.Item(6).Left
      End If
      cmdStart.Item(2).Left = cmdStart.Item(8).Left + 23
      cmdStart.Item(3).Left = cmdStart.Item(2).Left + 23

      cmdStart.Item(9).Left = cmdStart.Item(3).Left + 23

      cmdStart.Item(10).Left = cmdStart.Item(9).Left + 23
      cmdStart.Item(11).Left = cmdStart.Item(10).Left + 23
      cmdPerio.Left = cmdStart.Item(11).Left + 23

      PicDxStart.Left = cmdStart.Item(11).Left + 69

      cmdStart.Item(8).BringToFront()
    End If

    If UpgradeSupport.objWkr.KjOrt = True And UpgradeSupport.objPas.KjOrt = True Then
      ShowGraphics()
      ' newGraphics is cleared right after ShowGraphics, so every If Not newGraphics check on this
      ' path passes.
      newGraphics = False
      Status1.Visible = False
      PanelOrto.Visible = True
      PicDiagOrto.Top = 0
      PicUtfOrto.Top = PicDiagOrto.Top + PicDiagOrto.Height

      PanelFunn.Visible = False
      PanelTerapi.Visible = False
      cmdPerio.Visible = False

      flashButton.Enabled = False

      Select Case Funk
        Case 1 ' Diagnosegrafikk
          PicDiagOrto.Visible = True
          PanelStatus.Visible = True
          pic2.Visible = True
          If Not newGraphics Then
            ' SplitContainer1 fills the space from below the panels down to _pic_2, for example
            ' status 60 and ortho 200 give Top 260, and with _pic_2.Top at 700 the height is 440.
            SplitContainer1.Top = PanelStatus.Height + PanelOrto.Height
            SplitContainer1.Height = _pic_2.Top - SplitContainer1.Top
          End If
          cmdStart.Item(10).Visible = False
        Case 0, 2 ' Kun status
          PanelStatus.Visible = True
          pic2.Visible = True
          ' The splitter is moved only while JournalStatus1 is hidden.
          If JournalStatus1.Visible = False Then
            SplitContainer1.Top = PanelStatus.Height
            SplitContainer1.Height = _pic_2.Top - SplitContainer1.Top
          End If
          cmdStart.Item(10).Visible = False
        Case 3 'Utforzeleddiagnosegrafikk
          PicUtfOrto.Visible = True
          PanelStatus.Visible = True
          pic2.Visible = False
          kjKasusTekst.Visible = True
          PicUtfOrto.Top = 0
          If Not newGraphics Then
            SplitContainer1.Top = PanelStatus.Height + PanelOrto.Height
            SplitContainer1.Height = _pic_2.Top - SplitContainer1.Top
          End If
          cmdStart.Item(10).Visible = False
        Case 4 'utfort terapi
          PicUtfOrto.Visible = True
          PanelStatus.Visible = True
          pic2.Visible = True

          PicUtfOrto.Top = 0
          If Not newGraphics Then
            SplitContainer1.Top = PanelStatus.Height + PanelOrto.Height
            SplitContainer1.Height = _pic_2.Top - SplitContainer1.Top
          End If
          Select Case UpgradeSupport.OpusLang
            Case 0, 1, 4
              cmdStart.Item(10).Visible = True
          End Select
        Case 5
          PicDiagOrto.Visible = True
          PicUtfOrto.Visible = True
          PanelOrto.Visible = True
          PanelStatus.Visible = True
          pic2.Visible = True
          PanelOrto.Top = PanelStatus.Height
          PicDiagOrto.Top = 0
          PicUtfOrto.Top = PicDiagOrto.Top + PicDiagOrto.Height
          If Not newGraphics Then
            SplitContainer1.Top = PanelStatus.Height + PanelOrto.Height
            SplitContainer1.Height = _pic_2.Top - SplitContainer1.Top
          End If
          Select Case UpgradeSupport.OpusLang
            Case 0, 1, 4
              cmdStart.Item(10).Visible = True
          End Select


          PosSS()
        Case 6
          SplitContainer1.BringToFront()
          SplitContainer1.Top = 0
          ' Unlike the other cases, the height here is measured from the client area minus
          ' pic(2)'s height rather than from _pic_2.Top.
          SplitContainer1.Height = Me.ClientRectangle.Height - SplitContainer1.Top - pic(2).Height

      End Select

      ' A negative Code1 hides item 10 even when cases 4 or 5 just showed it.
      If UpgradeSupport.objPas.Code1 < 0 Then cmdStart.Item(10).Visible = False
    Else
      ' On this path, newGraphics as left by ShowGraphics decides whether Status1, PanelFunn,
      ' PanelTerapi and the picD/picU stacking are applied.
      ShowGraphics()
      If Not newGraphics Then
        Status1.Visible = True
      End If
      PanelOrto.Visible = False
      pic2.Visible = False
      If spesialistModus = True Then
        If Not newGraphics Then
          PanelFunn.Visible = True
          PanelTerapi.Visible = True
        End If
      End If
      flashButton.Enabled = True
      Select Case Funk
        Case 1 'Diagnosegrafikk
          If Not newGraphics Then
            picU.Visible = False
            picD.Visible = True
            picD.Top = PanelStatus.Height
            SplitContainer1.Top = picD.Top + picD.Height
            SplitContainer1.Height = _pic_2.Top - SplitContainer1.Top
          End If
          cmdStart.Item(10).Visible = False
        Case 0, 2 'Kun status
          picU.Visible = False
          picD.Visible = False
          If Not newGraphics Then
            SplitContainer1.Top = PanelStatus.Height
            SplitContainer1.Height = _pic_2.Top - SplitContainer1.Top
          End If
          cmdStart.Item(10).Visible = False
        Case 3 'Utforzeleddiagnosegrafikk
          If Not newGraphics Then
            picD.Visible = False
            picU.Visible = True
            picU.Top = PanelStatus.Height
            SplitContainer1.Top = picU.Top + picU.Height
            SplitContainer1.Height = _pic_2.Top - SplitContainer1.Top
          End If

          cmdStart.Item(10).Visible = False
        Case 4 'Utført terapi
          If Not newGraphics Then
            picD.Visible = False
            picU.Visible = True
            picU.Top = PanelStatus.Height
            SplitContainer1.Top = picU.Top + picU.Height
            SplitContainer1.Height = _pic_2.Top - SplitContainer1.Top
          End If
          Select Case UpgradeSupport.OpusLang
            Case 0, 1, 4
              cmdStart.Item(10).Visible = True
          End Select

        Case 5
          If Not newGraphics Then
            picU.Visible = True
            picD.Visible = True
            picD.Top = PanelStatus.Height
            ' picU is stacked directly under picD, and the splitter goes under picU.
            picU.Top = picD.Top + picD.Height
            SplitContainer1.Top = picU.Top + picU.Height
            SplitContainer1.Height = _pic_2.Top - SplitContainer1.Top
          End If
          Select Case UpgradeSupport.OpusLang
            Case 0, 1, 4
              cmdStart.Item(10).Visible = True
          End Select
        Case 6 'Expand grid
          picU.Visible = False
          picD.Visible = False
          SplitContainer1.BringToFront()
          SplitContainer1.Top = 0
          SplitContainer1.Height = _pic_2.Top - SplitContainer1.Top
          If (UpgradeSupport.objPas.Code1 < 0) Then
            Select Case UpgradeSupport.OpusLang
              Case 0, 1, 4
                cmdStart.Item(10).Visible = True
            End Select

          End If
          PanelOrto.Visible = False
          pic2.Visible = False
          JournalStatus1.Visible = False
      End Select
      ' This check runs after every case, so a negative Code1 leaves item 10 hidden whatever the
      ' case set, including case 6.
      If UpgradeSupport.objPas.Code1 < 0 Then
        cmdStart.Item(10).Visible = False
      End If
      ' Sets the first displayed row to the last row, and skips this when there are no rows, since
      ' RowCount - 1 would then be -1.
      If DV.RowCount > 0 Then
        DV.FirstDisplayedScrollingRowIndex = DV.RowCount - 1
      End If
    End If
  End Sub

End Class
