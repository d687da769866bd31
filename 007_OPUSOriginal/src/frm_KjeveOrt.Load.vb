' Fills the form's dropdown lists with fixed numeric scales and resource-string choices, then
' blanks the fields, loads data and opens one tab picked by kode. The lists are filled while
' bLoading is True. BlankFelter, HentData and the Hent_ method for the chosen tab run only after
' bLoading is set back to False. When sID is positive, kode chooses both the tab and the Hent_
' method that fills it; otherwise oID is used directly as the tab index. Kode 12200 also cuts the
' form down to a single tab with an extra OI dropdown and its own rules for the save buttons.
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frm_KjeveOrt
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Runs once when the form loads. The order matters: lists and default indexes first, then
    ''' LoadControls, then the remaining lists, then blanking and loading data, then tab selection
    ''' and layout changes, and last the profile texts.
    ''' </summary>
    Private Sub frm_KjeveOrt_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Translate()
        ' Stays True across all the list filling and default selections below, and is cleared only
        ' just before BlankFelter and HentData run.
        bLoading = True
        SetPermission()
        ' Eight fixed resource strings, starting with the first one selected. The model-side angle
        ' list below uses the same eight strings.
        cboKlinisk_Angle.Items.Add(LoadResString(5913))
        cboKlinisk_Angle.Items.Add(LoadResString(5914))
        cboKlinisk_Angle.Items.Add(LoadResString(5915))
        cboKlinisk_Angle.Items.Add(LoadResString(5916))
        cboKlinisk_Angle.Items.Add(LoadResString(5917))
        cboKlinisk_Angle.Items.Add(LoadResString(5918))
        cboKlinisk_Angle.Items.Add(LoadResString(5919))
        cboKlinisk_Angle.Items.Add(LoadResString(5920))
        cboKlinisk_Angle.SelectedIndex = 0

        Dim i As Short
        ' Builds 31 entries from -10 to +20; positive values get an explicit plus sign. For
        ' example, i = 3 gives "+3" and i = -2 gives "-2".
        For i = -10 To 20
            If i <= 0 Then
                cboKlinisk_Overbitt(0).Items.Add(CStr(i))
                cboKlinisk_Overbitt(1).Items.Add(CStr(i))
            Else
                cboKlinisk_Overbitt(0).Items.Add("+" & CStr(i))
                cboKlinisk_Overbitt(1).Items.Add("+" & CStr(i))
            End If
        Next i
        ' Index 10 is the "0" entry, because i = -10 sits at index 0.
        cboKlinisk_Overbitt(0).SelectedIndex = 10
        cboKlinisk_Overbitt(1).SelectedIndex = 10
        ' The third Overbitt box is a separate choice list: a blank entry plus two resource
        ' strings, not a number scale.
        cboKlinisk_Overbitt(2).Items.Add("")
        cboKlinisk_Overbitt(2).Items.Add(LoadResString(5921))
        cboKlinisk_Overbitt(2).Items.Add(LoadResString(5922))
        cboKlinisk_Overbitt(2).SelectedIndex = 0


        ' Each of the four lists becomes -15..-1 at indexes 0-14, then "0" at 15, then a literal
        ' "-" at 16, then +1..+15 at 17-31, 32 entries in all.
        For i = -15 To -1
            cboKlinisk_TannRel(0).Items.Add(CStr(i))
            cboKlinisk_TannRel(1).Items.Add(CStr(i))
            cboKlinisk_TannRel(2).Items.Add(CStr(i))
            cboKlinisk_TannRel(3).Items.Add(CStr(i))
        Next i
        cboKlinisk_TannRel(0).Items.Add("0")
        cboKlinisk_TannRel(1).Items.Add("0")
        cboKlinisk_TannRel(2).Items.Add("0")
        cboKlinisk_TannRel(3).Items.Add("0")
        cboKlinisk_TannRel(0).Items.Add("-")
        cboKlinisk_TannRel(1).Items.Add("-")
        cboKlinisk_TannRel(2).Items.Add("-")
        cboKlinisk_TannRel(3).Items.Add("-")
        For i = 1 To 15
            cboKlinisk_TannRel(0).Items.Add("+" & CStr(i))
            cboKlinisk_TannRel(1).Items.Add("+" & CStr(i))
            cboKlinisk_TannRel(2).Items.Add("+" & CStr(i))
            cboKlinisk_TannRel(3).Items.Add("+" & CStr(i))
        Next i
        ' Index 15 is the "0" entry in the layout built above.
        cboKlinisk_TannRel(0).SelectedIndex = 15
        cboKlinisk_TannRel(1).SelectedIndex = 15
        cboKlinisk_TannRel(2).SelectedIndex = 15
        cboKlinisk_TannRel(3).SelectedIndex = 15


        ' A leading empty entry at index 0 is the default "nothing chosen" state for this and the
        ' similar lists below.
        cboKlinisk_Profil.Items.Add("")
        cboKlinisk_Profil.Items.Add(LoadResString(5923))
        cboKlinisk_Profil.Items.Add(LoadResString(5924))
        cboKlinisk_Profil.Items.Add(LoadResString(5925))
        cboKlinisk_Profil.SelectedIndex = 0

        cboKlinisk_Periodontal.Items.Add("")
        cboKlinisk_Periodontal.Items.Add(LoadResString(5926))
        cboKlinisk_Periodontal.Items.Add(LoadResString(5927))
        cboKlinisk_Periodontal.Items.Add(LoadResString(5928))
        cboKlinisk_Periodontal.SelectedIndex = 0

        ' Runs after the lists above are filled and before the Plass lists and everything after
        ' them.
        LoadControls()

        ' x is the ItemData attached to each Plass entry. It counts down from 35 as i counts down
        ' from 20, so x always equals i + 15.
        Dim x As Short
        x = 35
        ' Unlike the model Plass lists, these run from +20 down to -15 (36 entries) and carry
        ' ItemData. For example, "+20" carries 35, "0" carries 15, and "-15" carries 0.
        For i = 20 To -15 Step -1 'Velger å starte med + 20 ved vanlig modelloppsett men plass bør vel gå helt til -15 dersom tanntap?!
            If i <= 0 Then
                cboKlinisk_Plass(0).Items.Add(New VB6.ListBoxItem(CStr(i), x))
                cboKlinisk_Plass(1).Items.Add(New VB6.ListBoxItem(CStr(i), x))
                cboKlinisk_Plass(2).Items.Add(New VB6.ListBoxItem(CStr(i), x))
                cboKlinisk_Plass(3).Items.Add(New VB6.ListBoxItem(CStr(i), x))
                cboKlinisk_Plass(4).Items.Add(New VB6.ListBoxItem(CStr(i), x))
                cboKlinisk_Plass(5).Items.Add(New VB6.ListBoxItem(CStr(i), x))
            Else
                cboKlinisk_Plass(0).Items.Add(New VB6.ListBoxItem("+" & CStr(i), x))
                cboKlinisk_Plass(1).Items.Add(New VB6.ListBoxItem("+" & CStr(i), x))
                cboKlinisk_Plass(2).Items.Add(New VB6.ListBoxItem("+" & CStr(i), x))
                cboKlinisk_Plass(3).Items.Add(New VB6.ListBoxItem("+" & CStr(i), x))
                cboKlinisk_Plass(4).Items.Add(New VB6.ListBoxItem("+" & CStr(i), x))
                cboKlinisk_Plass(5).Items.Add(New VB6.ListBoxItem("+" & CStr(i), x))
            End If
            x = x - 1
        Next i
        ' Index 20 holds i = 0, so every box starts at "0" with ItemData 15.
        cboKlinisk_Plass(0).SelectedIndex = 20
        cboKlinisk_Plass(1).SelectedIndex = 20
        cboKlinisk_Plass(2).SelectedIndex = 20
        cboKlinisk_Plass(3).SelectedIndex = 20
        cboKlinisk_Plass(4).SelectedIndex = 20
        cboKlinisk_Plass(5).SelectedIndex = 20
        cboKlinisk_Leppe.Items.Add("")
        cboKlinisk_Leppe.Items.Add(LoadResString(5935))
        cboKlinisk_Leppe.Items.Add(LoadResString(5936))
        cboKlinisk_Leppe.SelectedIndex = 0

        cboKlinisk_LeppeSmile.Items.Add("")
        ' The first two choices share resource string 5937 and differ only by the appended " > 2"
        ' or " < 2" text.
        cboKlinisk_LeppeSmile.Items.Add(LoadResString(5937) & " > 2")
        cboKlinisk_LeppeSmile.Items.Add(LoadResString(5937) & " < 2")
        cboKlinisk_LeppeSmile.Items.Add(LoadResString(5938))
        cboKlinisk_LeppeSmile.SelectedIndex = 0

        cboKlinisk_Puste.Items.Add("")
        cboKlinisk_Puste.Items.Add(LoadResString(5939))
        cboKlinisk_Puste.Items.Add(LoadResString(5940))
        cboKlinisk_Puste.SelectedIndex = 0

        ' Blank entry plus 1..9. No SelectedIndex is set here, so these boxes start with no
        ' selection until data is loaded.
        cboKlinisk_MidtLinje(0).Items.Add("")
        cboKlinisk_MidtLinje(1).Items.Add("")
        cboKlinisk_MidtLinje(2).Items.Add("")
        cboKlinisk_MidtLinje(3).Items.Add("")
        For i = 1 To 9
            cboKlinisk_MidtLinje(0).Items.Add(CStr(i))
            cboKlinisk_MidtLinje(1).Items.Add(CStr(i))
            cboKlinisk_MidtLinje(2).Items.Add(CStr(i))
            cboKlinisk_MidtLinje(3).Items.Add(CStr(i))
        Next i

        ' Blank entry plus four resource strings, again with no default selection set.
        cboKlinisk_Tvang.Items.Add("")
        cboKlinisk_Tvang.Items.Add(LoadResString(5941))
        cboKlinisk_Tvang.Items.Add(LoadResString(5942))
        cboKlinisk_Tvang.Items.Add(LoadResString(5943))
        cboKlinisk_Tvang.Items.Add(LoadResString(5944))

        txtKlinisk1(0).Text = "" 'nedre tannbue kroppsbeveg
        txtKlinisk1(1).Text = "" 'Okklusjonsakse

        'forskjell i _klinisk1 er over=b0 under=b1

        cboModell_Angle.Items.Add(LoadResString(5913))
        cboModell_Angle.Items.Add(LoadResString(5914))
        cboModell_Angle.Items.Add(LoadResString(5915))
        cboModell_Angle.Items.Add(LoadResString(5916))
        cboModell_Angle.Items.Add(LoadResString(5917))
        cboModell_Angle.Items.Add(LoadResString(5918))
        cboModell_Angle.Items.Add(LoadResString(5919))
        cboModell_Angle.Items.Add(LoadResString(5920))
        ' Same eight strings and same default as the clinical angle list.
        cboModell_Angle.SelectedIndex = 0

        ' Same 32-entry layout as the clinical TannRel lists, including the "-" entry at index 16,
        ' so one index means the same value on both tabs.
        For i = -15 To -1 'Bør vel være dette, overbitt + - 0 der 0 er kant i kant
            cboModell_TannRel(0).Items.Add(CStr(i))
            cboModell_TannRel(1).Items.Add(CStr(i))
            cboModell_TannRel(2).Items.Add(CStr(i))
            cboModell_TannRel(3).Items.Add(CStr(i))
        Next i
        cboModell_TannRel(0).Items.Add("0")
        cboModell_TannRel(1).Items.Add("0")
        cboModell_TannRel(2).Items.Add("0")
        cboModell_TannRel(3).Items.Add("0")
        cboModell_TannRel(0).Items.Add("-") '0-1
        cboModell_TannRel(1).Items.Add("-")
        cboModell_TannRel(2).Items.Add("-")
        cboModell_TannRel(3).Items.Add("-")
        For i = 1 To 15
            cboModell_TannRel(0).Items.Add("+" & CStr(i))
            cboModell_TannRel(1).Items.Add("+" & CStr(i))
            cboModell_TannRel(2).Items.Add("+" & CStr(i))
            cboModell_TannRel(3).Items.Add("+" & CStr(i))
        Next i
        cboModell_TannRel(0).SelectedIndex = 15
        cboModell_TannRel(1).SelectedIndex = 15
        cboModell_TannRel(2).SelectedIndex = 15
        cboModell_TannRel(3).SelectedIndex = 15

        cboModell_MidtLinje(0).Items.Add("")
        cboModell_MidtLinje(1).Items.Add("")
        cboModell_MidtLinje(2).Items.Add("")
        cboModell_MidtLinje(3).Items.Add("")
        For i = 1 To 9
            cboModell_MidtLinje(0).Items.Add(CStr(i))
            cboModell_MidtLinje(1).Items.Add(CStr(i))
            cboModell_MidtLinje(2).Items.Add(CStr(i))
            cboModell_MidtLinje(3).Items.Add(CStr(i))
        Next i

        cboModell_Tvang.Items.Add("")
        cboModell_Tvang.Items.Add(LoadResString(5941))
        cboModell_Tvang.Items.Add(LoadResString(5942))
        cboModell_Tvang.Items.Add(LoadResString(5943))
        cboModell_Tvang.Items.Add(LoadResString(5944))

        ' Ascending from -15 to +20 with no ItemData, which is the reverse of the clinical Plass
        ' order. The same text therefore sits at different indexes in the two sets of lists.
        For i = -15 To 20
            If i <= 0 Then
                cboModell_Plass(0).Items.Add(CStr(i))
                cboModell_Plass(1).Items.Add(CStr(i))
                cboModell_Plass(2).Items.Add(CStr(i))
                cboModell_Plass(3).Items.Add(CStr(i))
                cboModell_Plass(4).Items.Add(CStr(i))
                cboModell_Plass(5).Items.Add(CStr(i))
            Else
                cboModell_Plass(0).Items.Add("+" & CStr(i))
                cboModell_Plass(1).Items.Add("+" & CStr(i))
                cboModell_Plass(2).Items.Add("+" & CStr(i))
                cboModell_Plass(3).Items.Add("+" & CStr(i))
                cboModell_Plass(4).Items.Add("+" & CStr(i))
                cboModell_Plass(5).Items.Add("+" & CStr(i))
            End If
        Next i
        ' Index 15 is "0" in this ascending order.
        cboModell_Plass(0).SelectedIndex = 15
        cboModell_Plass(1).SelectedIndex = 15
        cboModell_Plass(2).SelectedIndex = 15
        cboModell_Plass(3).SelectedIndex = 15
        cboModell_Plass(4).SelectedIndex = 15
        cboModell_Plass(5).SelectedIndex = 15

        ' ItemData 0..3 matches each entry's position. Its first entry reuses string 5913, which
        ' is also the first angle choice.
        cboRontgen_Res.Items.Add(New VB6.ListBoxItem(LoadResString(5913), 0)) 'Fjerntregradig
        cboRontgen_Res.Items.Add(New VB6.ListBoxItem(LoadResString(5945), 1)) 'Range 1-2
        cboRontgen_Res.Items.Add(New VB6.ListBoxItem(LoadResString(5946), 2)) 'Range 0-5-1.5
        cboRontgen_Res.Items.Add(New VB6.ListBoxItem(LoadResString(5947), 3)) '<0.5
        cboRontgen_Res.SelectedIndex = 0


        ' Cleared before blanking and loading, so those steps and the tab-specific loading after
        ' them run with bLoading False.
        bLoading = False
        BlankFelter()
        HentData()

        ' With a positive sID, kode chooses the tab index and the Hent_ method that fills it from
        ' sID. Two codes map to tab 0, and 12200 shares tab 2 with 29220. Any kode not listed
        ' leaves the tab unchanged and loads nothing more.
        If sID > 0 Then
            Select Case kode
                Case 29210, 29390 'GeneltKasus
                    ssTab.SelectedIndex = 0
                    Hent_Kasus(sID)
                Case 29221
                    ssTab.SelectedIndex = 1
                    Hent_Klinisk1(sID)
                Case 12200, 29220 'Diagfunks
                    ssTab.SelectedIndex = 2
                    Hent_Klinisk(sID)
                Case 29230
                    ssTab.SelectedIndex = 3
                    Hent_Modell(sID)
                Case 29240 'Røntgen
                    ssTab.SelectedIndex = 4
                    Hent_Rontgen(sID)
                Case 29250 'Profil
                    ssTab.SelectedIndex = 5
                    Hent_Profil(sID)
                Case 29260 'Funksjon
                    ssTab.SelectedIndex = 6
                    Hent_Funksjon(sID)
                Case 29270 'Diverse
                    ssTab.SelectedIndex = 7
                    Hent_Diverse(sID)
            End Select
        Else
            ' Without an sID, oID is taken directly as the tab index.
            ssTab.SelectedIndex = oID
        End If

        ' Kode 12200 reshapes the form after loading: new caption, only tab 2 kept, several
        ' clinical fields hidden and an OI dropdown shown.
        If kode = 12200 Then 'Oral Implantologi
            Me.Text = LoadResString(5953)
            ssTab.TabPages.Item(2).Text = ""
            ' Clears tab 2's caption and sets the tab header height to one twip converted to
            ' pixels.
            ssTab.ItemSize = New System.Drawing.Size(42, CInt(VB6.TwipsToPixelsY(1)))
            ' Hides every tab page except index 2.
            For i = 0 To ssTab.TabPages.Count - 1
                If i <> 2 Then
                    ssTab.TabPages.Item(i).Visible = False
                End If
            Next i

            ' Moves and enlarges text box 14 into the space left by the controls hidden below.
            txtKlinisk(14).Top = CInt(VB6.TwipsToPixelsY(240))
            txtKlinisk(14).Height = CInt(VB6.TwipsToPixelsY(4005))

            Frame5.Visible = False
            For i = 0 To 18
                chkKlinisk_Ovf(i).Visible = False
            Next i

            Label46.Visible = False
            Label47.Visible = False
            Label48.Visible = False
            Label49.Visible = False
            Label50.Visible = False
            For i = 0 To 3
                cboKlinisk_TannRel(i).Visible = False
            Next i

            Label66.Visible = False
            Label11.Visible = False
            cboKlinisk_LeppeSmile.Visible = False
            txtKlinisk(4).Visible = False

            cboKlinisk_Leppe.Visible = False
            Label13.Visible = False
            Label4.Visible = False
            cboKlinisk_Profil.Visible = False
            cboKlinisk_Periodontal.Visible = False
            txtKlinisk(5).Visible = False
            txtKlinisk(6).Visible = False

            OILabel.Visible = True
            OICbo.Visible = True

            ' Fixed scale 0..3, so the list has four entries.
            OICbo.Items.Add("0")
            OICbo.Items.Add("1")
            OICbo.Items.Add("2")
            OICbo.Items.Add("3")
            ' Gets the starting OI for GLBPID and today. The stored value is kept in OrgOI.
            OrgOI = THStatBas.SettOI(GLBPID, Today, "")
            ' Applied only when it is below the entry count (4). For example, a value of 5 leaves
            ' the dropdown with no selection.
            If OrgOI < OICbo.Items.Count Then
                OICbo.SelectedIndex = OrgOI
            End If


            ' When the third date box shows today's short date or is empty, cmdNew is hidden and
            ' cmdSave shown. For any other date, cmdSave is hidden and cmdNew keeps its current
            ' visibility.
            If cboDato(2).Text = VB6.Format(Now, "Short Date") Then
                cmdNew.Visible = False
                cmdSave.Visible = True
            ElseIf cboDato(2).Text = "" Then
                cmdNew.Visible = False
                cmdSave.Visible = True
            Else
                cmdSave.Visible = False
            End If
            ' Hidden in this mode whatever the date.
            cmdSave2.Visible = False
        End If


        ' Makes the 20 pLabel boxes read-only with at most 25 characters and takes them out of the
        ' tab order. Their background is set from an OLE system-colour value.
        For i = 0 To 19
            pLabel(i).BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
            pLabel(i).ReadOnly = True
            pLabel(i).TabStop = False
            pLabel(i).MaxLength = 25
        Next i
        ' Standard profile texts are set before SjekkProfilTekster runs against them.
        SettStandardProfilTekster()
        SjekkProfilTekster()
        ' Cleared only at the very end of loading.
        DoNothing = False
        ' Called only when oID is 5, and only after all the setup above has finished.
        If oID = 5 Then ActivateFacadIfInstalled()
    End Sub
    ''' <summary>
    ''' Converts the mouse event into VB6-style values and logs the form's top position in twips.
    ''' </summary>
    Private Sub frm_KjeveOrt_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' Integer division turns WinForms flags into VB6 codes. For example, Left (&H100000) gives
        ' 1 and Right (&H200000) gives 2; likewise Shift (&H10000) gives 1 for the modifier keys.
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        ' The only effect of this handler is writing the form's Top, in twips, to debug output.
        System.Diagnostics.Debug.WriteLine(CStr(VB6.PixelsToTwipsY(Me.Top)))
    End Sub
End Class
