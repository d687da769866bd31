' Loads the settings panel for one of the external imaging programs the program links to, based on
' the selected index. UpdateTab first passes the outgoing selection to UpdateXRayLink, applies an
' index correction and stores the new selection. It then resets shared state: the patient ID
' warning flag, control visibility through MakeInvisible, and three optional setting groups. A
' Select Case on the index then turns on and fills only the controls that system needs. Values
' come from the GlbXRayLink entry at that index, and several systems reuse the same generic boxes
' for different stored fields.
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Partial Friend Class frmDigitalNorrador
    Inherits OPUS.UI.General.frmBase

#Region "UpdateTab"
    ''' <summary>
    ''' Rebuilds the panel from scratch on every call, so it can run both when the user changes
    ''' system and when the current one only needs refreshing. The order is fixed: save the outgoing
    ''' system, then reset, then load the incoming one, so the old system's values are never
    ''' overwritten by controls already filled for the new one.
    ''' </summary>
    Private Sub UpdateTab(ByVal idx As Integer)

        ' The correction is applied only when the selection changes. A call with the index already
        ' selected skips UpdateXRayLink and reloads the controls from GlbXRayLink at that same
        ' index, so unsaved edits in the boxes are replaced by the stored values.
        If m_lSelectedSystem <> idx Then
            ' The correction is taken from the raw index before it is changed. For example, if it
            ' returns 1 for idx 4, the stored selection and the Select Case below both use 5.
            ' GetIndexCorrectionReversed may return a non-integer type, which CInt rounds.
            Dim correction As Integer = CInt(GetIndexCorrectionReversed(idx))  ' screen system none = 100 but DB is just mapped to system + 1
            ' Receives the old m_lSelectedSystem, so this call must come before the assignment
            ' below. Moving it after would pass the new index instead of the one being left.
            UpdateXRayLink(m_lSelectedSystem)
            idx += correction                   ' going to view the selected one
            m_lSelectedSystem = idx

        End If


        ' Cleared for every system, so the flag stays true only when the case below for the newly
        ' shown system sets it again. Without this reset, a system that needs no warning would
        ' inherit the flag from the one shown before.
        _showPatientIdChangeWarning = False

        ' Runs before the per-system branches, which mostly only switch controls to Visible =
        ' True. Any hiding of the previous system's controls therefore has to happen here, or
        ' those controls stay on screen.
        MakeInvisible(idx)

        ' The three optional setting groups are switched off for every system. Only the matching
        ' cases (8 for DentalEye settings, 26 for Trio settings, 31 for Sectra settings) switch
        ' their group back on, which they must do after these calls.
        PrepareTrioSettings(False)
        PrepareDentalEyeSettings(False)
        PrepareSectraSettings(False)

        ' Branches on the corrected index. Values 29 and 30 are matched but do nothing, and any
        ' index outside 1 to 31 matches no case, leaving the panel in the reset state from above.
        Select Case idx

            ' Each case follows the same shape. It sets the frame caption from resource 5540 plus
            ' the system's display name, sets the browse dialog title and filter fields, shows the
            ' help label, then makes visible and loads the boxes that system uses.
            Case 1                              ' Kodak (Carestream)
                fraSettings.Text = LoadResString(5540) & " - Carestream"
                m_sExeDialogTitle = "Carestream " & LoadResString(5527)
                ' The filter uses the description|pattern pairs of Windows Forms file dialog
                ' filters, so the browse dialog offers only .exe files.
                m_sExeFilter = "Carestream (TW.exe)|*.exe"
                m_sDBDialogTitle = "Carestream " & LoadResString(5526)

                lbl.Visible = True

                lbl.Text = LoadResString(5530) & " Trophy Windows " & LoadResString(5531) & " 5.06." & vbCrLf & _
                           LoadResString(5530) & " Kodak Dental Software " & LoadResString(5531) & " 6.x."


                ' The patient ID choice is offered here only when OpusLang is exactly 4. The
                ' stored ID and Century values are still loaded only into the controls of that
                ' frame.
                If OpusLang = 4 Then
                    frmPasID.Visible = True
                    ' Only the exact string "PersNr" selects the second option button, and only
                    ' the exact text "True" ticks the century box. Any other stored value leaves
                    ' both controls as they were.
                    If GlbXRayLink(idx).ID = "PersNr" Then optPasID(1).Checked = True
                    If GlbXRayLink(idx).Century = "True" Then chkCentury.Checked = True
                End If

                lCmd.Visible = True
                tCmd.Visible = True
                lDB.Text = LoadResString(5533)
                lDB.Visible = True
                tDB.Visible = True

                ' The program path and database path boxes are loaded straight from the stored
                ' entry, with no validation at this point.
                tCmd.Text = GlbXRayLink(idx).Cmd
                tDB.Text = GlbXRayLink(idx).DB
                cmdAppPath.Visible = True
                cmdDbPath.Visible = True

            ' This system gets no program path or database boxes and no dialog titles, only a
            ' caption, a help label and, for some languages, the ID choice.
            Case 2                              ' Digora
                fraSettings.Text = LoadResString(5540) & " - Digora"

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & vbCrLf & " - Digora " & LoadResString(5531) & " 1.51" & vbCrLf & " - Digora " & LoadResString(5531) & " 2.5, rev 0"

                ' Om flera ID kan skrivas ut
                Select Case OpusLang
                    ' Case 1 To 4 is inclusive, so OpusLang values 1, 2, 3 and 4 show the ID
                    ' frame. Value 0 or any value above 4 leaves it hidden.
                    Case 1 To 4
                        frmPasID.Visible = True
                        If GlbXRayLink(idx).ID = "PersNr" Then optPasID(1).Checked = True
                        If GlbXRayLink(idx).Century = "True" Then chkCentury.Checked = True
                End Select

            Case 3                              ' Schick
                fraSettings.Text = LoadResString(5540) & " - Schick CDR"
                m_sExeDialogTitle = "Schick CDR " & LoadResString(5527)
                m_sExeFilter = "Schick CDR (CDR.exe/CDRDicom.exe)|*.exe"
                lbl.Visible = True

                lbl.Text = LoadResString(5530) & _
                           vbCrLf & " - Schick CDR " & LoadResString(5531) & " 1.73." & _
                           vbCrLf & " - Schick CDR DICOM " & LoadResString(5531) & " 3.5." & _
                           vbCrLf & " - Schick CDR DICOM " & LoadResString(5531) & " 4.1.1.110"

                lCmd.Visible = True
                tCmd.Visible = True
                tCmd.Text = GlbXRayLink(idx).Cmd
                cmdAppPath.Visible = True

                ' Om flera ID kan skrivas ut
                Select Case OpusLang
                    Case 1 To 4
                        frmPasID.Visible = True
                        If GlbXRayLink(idx).ID = "PersNr" Then optPasID(1).Checked = True
                        If GlbXRayLink(idx).Century = "True" Then chkCentury.Checked = True
                End Select

                ' Mode is stored as a single string that combines two controls. "Background"
                ' selects optMode(1) with preview off, and "BackgroundPreview" selects optMode(1)
                ' with preview on. Any other string leaves the mode buttons and the preview box
                ' untouched.
                fraMode.Visible = True

                If GlbXRayLink(idx).Mode = "Background" Then
                    optMode(1).Checked = True
                    chkPreview.CheckState = CheckState.Unchecked
                ElseIf GlbXRayLink(idx).Mode = "BackgroundPreview" Then
                    optMode(1).Checked = True
                    chkPreview.CheckState = CheckState.Checked
                End If

                linePreview1.Visible = True
                linePreview2.Visible = True
                chkPreview.Visible = True

            ' This case sets the patient ID warning flag, and unlike most others it uses the
            ' station box, loading Stn alongside the program and database paths.
            Case 4                              ' Sirona
                fraSettings.Text = LoadResString(5540) & " - Sirona Sidexis"
                m_sExeDialogTitle = "Sidexis " & LoadResString(5527)
                m_sExeFilter = "Sidexis (Sidexis.exe)|*.exe"
                m_sDBDialogTitle = "Sidexis " & LoadResString(5534)
                ' The description advertises .sdx, but the pattern is *.*, so the dialog lists
                ' every file.
                m_sDBFilter = "Sidexis " & LoadResString(5534) & "(*.sdx)|*.*"

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " Sidexis " & LoadResString(5531) & " 3.2."

                lCmd.Visible = True
                tCmd.Visible = True
                _showPatientIdChangeWarning = True

                ' Om flera ID kan skrivas ut
                If _settingShowBoxUniqueIDForSidexis Or OpusLang = 4 Then
                    frmPasID.Visible = True
                    If GlbXRayLink(idx).ID = "PersNr" Then optPasID(1).Checked = True
                    If GlbXRayLink(idx).Century = "True" Then chkCentury.Checked = True
                End If
                lDB.Text = LoadResString(5534)
                lDB.Visible = True
                tDB.Visible = True
                lStation.Visible = True
                tStation.Visible = True

                tCmd.Text = GlbXRayLink(idx).Cmd
                tDB.Text = GlbXRayLink(idx).DB
                tStation.Text = GlbXRayLink(idx).Stn
                cmdAppPath.Visible = True
                cmdDbPath.Visible = True

            Case 5                              ' Dent-A-View
                m_sExeDialogTitle = "Dent-A-View " & LoadResString(5527)
                m_sExeFilter = "Dent-A-View (DVControl.exe)|*.exe"
                m_sDBDialogTitle = "Dent-A-View " & LoadResString(5526)
                ' This is the only filter in the DB group whose pattern matches its description,
                ' limiting the dialog to .mdb files.
                m_sDBFilter = "Dent-A-View " & LoadResString(5526) & "(*.mdb)|*.mdb"
                fraSettings.Text = LoadResString(5540) & " - Dent-A-View"

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " Dent-A-View " & LoadResString(5531) & " 1.0."
                lCmd.Visible = True
                tCmd.Visible = True
                lDB.Text = LoadResString(5526) ' (*.mdb)"
                lDB.Visible = True
                tDB.Visible = True

                tCmd.Text = GlbXRayLink(idx).Cmd
                tDB.Text = GlbXRayLink(idx).DB
                cmdAppPath.Visible = True
                cmdDbPath.Visible = True

            Case 6                              ' Gendex VixWin
                fraSettings.Text = LoadResString(5540) & " - Gendex VixWin"
                m_sExeDialogTitle = "VixWin " & LoadResString(5527)
                m_sExeFilter = "VixWin (VixWin.exe)|*.exe"
                m_sDBDialogTitle = "VixWin " & LoadResString(5526)

                ' The ID frame is shown for every language in this case, unlike cases that gate it
                ' on OpusLang.
                frmPasID.Visible = True
                If GlbXRayLink(idx).ID = "PersNr" Then optPasID(1).Checked = True
                If GlbXRayLink(idx).Century = "True" Then chkCentury.Checked = True

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " VixWin " & LoadResString(5531) & " 3.6.4."
                lCmd.Visible = True
                tCmd.Visible = True
                lDB.Text = LoadResString(5533)  '"VupStart.ini -fil"
                lDB.Visible = True
                tDB.Visible = True

                tCmd.Text = GlbXRayLink(idx).Cmd
                tDB.Text = GlbXRayLink(idx).DB
                cmdAppPath.Visible = True
                cmdDbPath.Visible = True

                ' The image format box is shown only for this system. The eight entries are
                ' appended on each visit, and their order defines the positions that SelectedIndex
                ' refers to.
                lFormat.Visible = True
                cboFormat.Visible = True
                cboFormat.Items.Add("TIFF")
                cboFormat.Items.Add("TIFF LZW")
                cboFormat.Items.Add("JFIF 100%")
                cboFormat.Items.Add("JFIF 75%")
                cboFormat.Items.Add("JFIF 50%")
                cboFormat.Items.Add("JPEG 100%")
                cboFormat.Items.Add("JPEG 75%")
                cboFormat.Items.Add("JPEG 50%")

                ' The format is read from the VixWin entry, which UpdateXRayLink writes it back to.
                cboFormat.SelectedIndex = XRayLinkFormatIndex(GlbXRayLink(idx).ImgFormat)


                ' Entering patient ID via xml file instead of via activated patient search in external progam
                ' All ID must be 6 digits
                _showPatientIdChangeWarning = True

            ' Uses only a program path box, with no database path and no ID or mode options.
            Case 7                              ' Vipersoft
                fraSettings.Text = LoadResString(5540) & " - Vipersoft"
                m_sExeDialogTitle = "Vipersoft " & LoadResString(5527)
                m_sExeFilter = "Vipersoft (Viper.exe)|*.exe"


                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " Vipersoft " & LoadResString(5531) & " 1.2."
                lCmd.Visible = True
                tCmd.Visible = True
                tCmd.Text = GlbXRayLink(idx).Cmd
                cmdAppPath.Visible = True

            ' The command box and its browse button stay hidden, but tCmd.Text is still loaded, so
            ' the stored Cmd value is kept in the control.
            Case 8                              ' DentalEye
                fraSettings.Text = LoadResString(5540) & " - DentalEye"
                m_sExeDialogTitle = "DentalEye " & LoadResString(5527)
                m_sExeFilter = "DentalEye (DentEye.exe)|*.exe"

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " DentalEye " & LoadResString(5531) & " 3.1"
                lCmd.Visible = False
                tCmd.Visible = False
                tCmd.Text = GlbXRayLink(idx).Cmd
                cmdAppPath.Visible = False
                fraMode.Visible = True
                chkPreview.Visible = True
                PrepareDentalEyeSettings(True)

                ' This case pairs Background with "BackgroundChange" rather than
                ' "BackgroundPreview" for the preview variant. The stored string is therefore
                ' specific to each system and cannot be shared between cases.
                If GlbXRayLink(idx).Mode = "Background" Then
                    optMode(1).Checked = True
                    chkPreview.Checked = False
                ElseIf GlbXRayLink(idx).Mode = "BackgroundChange" Then
                    optMode(1).Checked = True
                    chkPreview.Checked = True
                End If

                ' ManualStart is assigned directly, so it clears as well as ticks the box, unlike
                ' the string checks above that only ever tick.
                chkManualStart.Checked = GlbXRayLink(idx).ManualStart

            ' Only the "Background" mode string is recognised here, so this system has no preview
            ' variant.
            Case 9                              ' Dental Vision
                fraSettings.Text = LoadResString(5540) & " - Dental Vision"
                m_sExeDialogTitle = "Dental Vision " & LoadResString(5527)
                m_sExeFilter = "Dental Vision (DentalVision.exe)|*.exe"
                m_sDBDialogTitle = "Dental Vision " & LoadResString(5532)
                m_sDBFilter = "Dental Vision " & LoadResString(5532) & "(*.int)|*.*"

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " Dental Vision " & LoadResString(5531) & " 3.11."
                lCmd.Visible = True
                tCmd.Visible = True
                lDB.Text = LoadResString(5532) '"INI-fil"
                lDB.Visible = True
                tDB.Visible = True

                tCmd.Text = GlbXRayLink(idx).Cmd
                tDB.Text = GlbXRayLink(idx).DB
                tStation.Text = GlbXRayLink(idx).Stn
                cmdAppPath.Visible = True
                cmdDbPath.Visible = True

                fraMode.Visible = True
                If GlbXRayLink(idx).Mode = "Background" Then optMode(1).Checked = True

            ' The path box holds a DLL rather than an executable, and the label and filter are
            ' changed to match.
            Case 10                             ' Planmeca
                fraSettings.Text = LoadResString(5540) & " - Planmeca Romexis/Dimaxis"
                m_sExeDialogTitle = "Romexis/Dimaxis PMBridge DLL"
                m_sExeFilter = "PMBridge DLL (PMBridge.dll)|*.dll"

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " Dimaxis " & LoadResString(5531) & " 4.5.2 samt mot Romexis."
                lCmd.Text = "PMBridge DLL"
                lCmd.Visible = True
                tCmd.Visible = True
                tCmd.Text = GlbXRayLink(idx).Cmd
                cmdAppPath.Visible = True

                ' Om flera ID kan skrivas ut
                If OpusLang = 1 Then
                    chkCentury.Visible = True
                    chkHyphen.Visible = True
                End If

                Select Case OpusLang
                    ' Case 0 To 4 includes OpusLang 0, which no other gated case does. Here
                    ' Century and Hyphen are assigned directly, so stored false values clear the
                    ' boxes instead of being ignored.
                    Case 0 To 4
                        frmPasID.Visible = True
                        If GlbXRayLink(idx).ID = "PersNr" Then optPasID(1).Checked = True
                        chkCentury.Checked = GlbXRayLink(idx).Century = "True"
                        chkHyphen.Checked = GlbXRayLink(idx).Hyphen
                End Select

                ' PersNr must be static when writing WorkFile.xml
                If OpusLang = 0 Then _showPatientIdChangeWarning = True

                ' List modes
                fraMode.Visible = True

                ' Uses the same Mode string mapping as case 3, so these two systems share the
                ' "BackgroundPreview" spelling.
                If GlbXRayLink(idx).Mode = "Background" Then
                    optMode(1).Checked = True
                    chkPreview.CheckState = CheckState.Unchecked
                ElseIf GlbXRayLink(idx).Mode = "BackgroundPreview" Then
                    optMode(1).Checked = True
                    chkPreview.CheckState = CheckState.Checked
                End If

                linePreview1.Visible = True
                linePreview2.Visible = True
                chkPreview.Visible = True

                ' Easypack or OpusX login
                chkLogin.Visible = True
                ' For this system the login choice is kept in the Stn field, so SetChkLogin
                ' receives the station value rather than a dedicated setting.
                SetChkLogin(GlbXRayLink(idx).Stn)

                ' DefaultSettings
                DefaulFilepathNewPC(True)

            ' Offers only a program path and the background mode option.
            Case 11                             ' XRayVision
                fraSettings.Text = LoadResString(5540) & " - XRayVision Assistant"
                m_sExeDialogTitle = "XRayVision Assistant " & LoadResString(5527)
                m_sExeFilter = "XVAssistant (XVAssistant.exe)|*.exe"

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " XRayVision Assistant " & LoadResString(5531) & " 3.1"
                lCmd.Visible = True
                tCmd.Visible = True
                tCmd.Text = GlbXRayLink(idx).Cmd
                cmdAppPath.Visible = True

                ' List modes
                fraMode.Visible = True

                If GlbXRayLink(idx).Mode = "Background" Then optMode(1).Checked = True

            ' The ID frame is offered only for OpusLang 4. The database box here holds the file
            ' chosen through the *.* filter set above.
            Case 12                             ' DBSWin
                fraSettings.Text = LoadResString(5540) & " - Dürr DBSWin"
                m_sExeDialogTitle = "DBSWin " & LoadResString(5527)
                m_sExeFilter = "DBSWin (DBSWin.exe)|*.exe"
                m_sDBDialogTitle = "DBSWin " & LoadResString(5532)
                m_sDBFilter = "DBSWin " & LoadResString(5532) & "(*.txt)|*.*"

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " DBSWin " & LoadResString(5531) & " 2.0."
                ' Om flera ID kan skrivas ut
                Select Case OpusLang
                    Case 4
                        frmPasID.Visible = True
                        If GlbXRayLink(idx).ID = "PersNr" Then optPasID(1).Checked = True
                        If GlbXRayLink(idx).Century = "True" Then chkCentury.Checked = True
                End Select

                lCmd.Visible = True
                tCmd.Visible = True
                lDB.Text = LoadResString(5532)
                lDB.Visible = True
                tDB.Visible = True

                tCmd.Text = GlbXRayLink(idx).Cmd
                tDB.Text = GlbXRayLink(idx).DB
                tStation.Text = GlbXRayLink(idx).Stn
                cmdAppPath.Visible = True
                cmdDbPath.Visible = True

            ' The database box is relabelled with a folder caption, so DB holds a transfer folder
            ' path rather than a database file.
            Case 13                             ' CliniView
                fraSettings.Text = LoadResString(5540) & " - Instrumentarium CliniView/Scanora"
                m_sExeDialogTitle = "CliniView/Scanora " & LoadResString(5527)
                m_sExeFilter = "CliniView/Scanora (CliniView.exe/Scanora.exe)|*.exe"

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " CliniView " & LoadResString(5531) & " R 2.00." & Environment.NewLine
                lbl.Text += LoadResString(5530) & " Scanora " & LoadResString(5531) & " R 5.0.2" & Environment.NewLine
                lCmd.Visible = True
                tCmd.Visible = True
                tCmd.Text = GlbXRayLink(idx).Cmd
                cmdAppPath.Visible = True

                ' CliniView system is using file system as data access
                lDB.Text = ProjectResources.CFGDGRTG_TransferFolder_Text
                lDB.Visible = True
                tDB.Text = GlbXRayLink(idx).DB
                tDB.Visible = True
                cmdDbPath.Visible = True

                ' Xml-file forces us to use personal id and century
                frmPasID.Visible = True
                ' The ID frame and the century box are shown for every language, because the file
                ' this link writes needs the personal ID and century.
                If GlbXRayLink(idx).ID = "PersNr" Then optPasID(1).Checked = True
                If GlbXRayLink(idx).Century = "True" Then chkCentury.Checked = True
                chkCentury.Visible = True

            ' The path box holds the link DLL rather than an executable.
            Case 14                             ' VisiQuick
                fraSettings.Text = LoadResString(5540) & " - VisiQuick/CygnusMedia"
                m_sExeDialogTitle = "VQDDE32.DLL"
                m_sExeFilter = "Link DLL (vqdde32.dll)|*.dll"

                lbl.Visible = True
                ' 2007-01-22 Cygnus version 3.02030 seems to be unreliable
                lbl.Text = LoadResString(5530) & " VQDDE DLL " & LoadResString(5531) & " 2.00"
                lCmd.Text = "VQDDE DLL"
                lCmd.Visible = True
                tCmd.Visible = True
                tCmd.Text = GlbXRayLink(idx).Cmd
                cmdAppPath.Visible = True

                ' Om flera ID kan skrivas ut
                Select Case OpusLang
                    Case 1 To 4
                        frmPasID.Visible = True
                        If GlbXRayLink(idx).ID = "PersNr" Then optPasID(1).Checked = True
                        If GlbXRayLink(idx).Century = "True" Then chkCentury.Checked = True
                End Select

                ' List modes
                fraMode.Visible = True
                If GlbXRayLink(idx).Mode = "Background" Then optMode(1).Checked = True

                ' chkLogin is reused for this system with a different caption, and its state is
                ' stored in Stn. Only the exact text "EnhancedSecurity" ticks it; any other
                ' station value clears it.
                chkLogin.Text = "Enhanced security"
                chkLogin.Visible = True
                chkLogin.Checked = GlbXRayLink(idx).Stn = "EnhancedSecurity"

            ' Only the caption and help label are set, so no settings are editable for this
            ' system.
            Case 15                             ' Onyx Ceph
                fraSettings.Text = LoadResString(5540) & " - Onyx Ceph"

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " Onyx Ceph " & LoadResString(5531) & " 2.5.2."

            ' The command box names the program that opens OpusData.xml, and the DB box names the
            ' folder it is written to.
            Case 16                             ' Custom link
                fraSettings.Text = LoadResString(5540) & " - Custom link"
                m_sExeDialogTitle = "Custom link " & LoadResString(5527)
                ' The filter lists several pairs, one per script or program type plus a final *.*
                ' pair, so the dialog lets the user choose among them.
                m_sExeFilter = "Exe|*.exe|Com|*.com|Cmd|*.cmd|Bat|*.bat|VBScript|*.vbs|JScript|*.js|Java|*.java|*|*.*"
                m_sDBDialogTitle = "Xml file folder (default 'temp')"

                lbl.Visible = True
                lbl.Text = "Custom link to dental imaging system. Uses OpusData.xml as mailslot."

                lCmd.Text = "Open OpusData.xml with:"
                lCmd.Visible = True
                tCmd.Visible = True

                cmdAppPath.Visible = True
                cmdDbPath.Visible = True

                tCmd.Text = GlbXRayLink(idx).Cmd

                lDB.Text = "Folder for OpusData.xml:"
                lDB.Visible = True
                tDB.Visible = True
                tDB.Text = GlbXRayLink(idx).DB

                ' The station ID and station IP rows are shown for this system. tIpAddress is
                ' shown but not loaded from the entry here.
                lStation.Visible = True
                tStation.Visible = True
                lStation.Text = "Station ID:"
                tStation.Text = GlbXRayLink(idx).Stn

                lIpAddress.Visible = True
                tIpAddress.Visible = True
                lIpAddress.Text = "Station IP:"
                cmdIpAddress.Visible = True

                fraMode.Visible = True
                If GlbXRayLink(idx).Mode = "Background" Then optMode(1).Checked = True

                ' Easyflow and ImageBank
                frmPasID.Visible = True
                ' The century and hyphen boxes are made visible only for OpusLang 1, while their
                ' checked states are always loaded from the entry, as in case 10.
                If OpusLang = 1 Then
                    chkCentury.Visible = True
                    chkHyphen.Visible = True
                End If
                If GlbXRayLink(idx).ID = "PersNr" Then optPasID(1).Checked = True
                chkCentury.Checked = (GlbXRayLink(idx).Century = "True")
                chkHyphen.Checked = GlbXRayLink(idx).Hyphen

            ' Mirrors case 16, but loads Century only when it is the exact text "True" and never
            ' touches the hyphen box.
            Case 17                             ' ImageBank
                fraSettings.Text = LoadResString(5540) & " - ImageBank"
                m_sExeDialogTitle = "ImageBank " & LoadResString(5527)
                m_sExeFilter = "ImageBank Link Program (Iblink.exe)|*.exe"
                m_sDBDialogTitle = "OpusData.xml file folder (default 'temp')"

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " ImageBank " & LoadResString(5531) & " 1.0"

                lCmd.Text = "Open OpusData.xml with:"
                lCmd.Visible = True
                tCmd.Visible = True

                cmdAppPath.Visible = True
                cmdDbPath.Visible = True

                tCmd.Text = GlbXRayLink(idx).Cmd

                lDB.Text = "Folder for OpusData.xml:"
                lDB.Visible = True
                tDB.Visible = True

                tDB.Text = GlbXRayLink(idx).DB

                lStation.Visible = True
                tStation.Visible = True
                lStation.Text = "Station ID:"
                tStation.Text = GlbXRayLink(idx).Stn

                lIpAddress.Visible = True
                tIpAddress.Visible = True
                lIpAddress.Text = "Station IP:"
                cmdIpAddress.Visible = True

                fraMode.Visible = True
                If GlbXRayLink(idx).Mode = "Background" Then optMode(1).Checked = True

                ' Om flera ID kan skrivas ut
                frmPasID.Visible = True
                If GlbXRayLink(idx).ID = "PersNr" Then optPasID(1).Checked = True
                If GlbXRayLink(idx).Century = "True" Then chkCentury.Checked = True

            ' Offers only a program path box.
            Case 18                             ' Anthos
                fraSettings.Text = LoadResString(5540) & " - Anthos Image"
                m_sExeDialogTitle = "Anthos Image " & LoadResString(5527)
                m_sExeFilter = "Image (Image.exe)|*.exe"

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " Anthos Image " & LoadResString(5531) & " 1.7"
                lCmd.Visible = True
                tCmd.Visible = True
                tCmd.Text = GlbXRayLink(idx).Cmd
                cmdAppPath.Visible = True

            ' The DB box holds the work list location and the station box is filled from Stn,
            ' although this case does not make the station row visible.
            Case 19                             ' Facad
                fraSettings.Text = LoadResString(5540) & " - Facad"
                m_sExeDialogTitle = "Facad Plugin Patient " & LoadResString(5527)
                m_sExeFilter = "FacadPluginPatient (FacadPluginPatient.exe)|*.exe"

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " Facad " & LoadResString(5531) & " 2.1"
                lCmd.Text = "FacadPluginPatient"
                lCmd.Visible = True
                tCmd.Visible = True
                lDB.Text = LoadResString(5542) & " Facad WorkList"
                lDB.Visible = True
                tDB.Visible = True
                tCmd.Text = GlbXRayLink(idx).Cmd
                tDB.Text = GlbXRayLink(idx).DB
                cmdAppPath.Visible = True
                cmdDbPath.Visible = True
                ' Om flera ID kan skrivas ut
                Select Case OpusLang
                    ' The ID frame is offered only when OpusLang is exactly 1.
                    Case 1
                        frmPasID.Visible = True
                        If GlbXRayLink(idx).ID = "PersNr" Then optPasID(1).Checked = True
                        If GlbXRayLink(idx).Century = "True" Then chkCentury.Checked = True
                End Select

                ' Check value in <TwainCapabilityCap>
                FacadOutputMapSetting(True)

                tStation.Text = GlbXRayLink(idx).Stn

            ' Offers a program path and a database path, with no ID or mode options.
            Case 20                             ' QuickVision
                fraSettings.Text = LoadResString(5540) & " - QuickVision"
                m_sExeDialogTitle = "QuickVision " & LoadResString(5527)
                m_sExeFilter = "QuickVision (mj32.exe)|*.exe"
                m_sDBDialogTitle = "QuickVision " & LoadResString(5526)

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " Owandy QuickVision " & LoadResString(5531) & " 3.15."
                lCmd.Visible = True
                tCmd.Visible = True
                lDB.Text = LoadResString(5526)
                lDB.Visible = True
                tDB.Visible = True
                tCmd.Text = GlbXRayLink(idx).Cmd
                tDB.Text = GlbXRayLink(idx).DB
                cmdAppPath.Visible = True
                cmdDbPath.Visible = True

            ' The DB box holds the path of the integration ini file named in the label.
            Case 21                             ' Sopro
                fraSettings.Text = LoadResString(5540) & " - Sopro Imaging"
                m_sExeDialogTitle = "Sopro " & LoadResString(5527)
                m_sExeFilter = "Sopro Imaging (Sopro Imaging.exe)|*.exe"

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " Sopro Imaging " & LoadResString(5531) & " 1.40" & _
                           vbCrLf & "Integration Type SI"
                lCmd.Visible = True
                tCmd.Visible = True
                lDB.Text = LoadResString(5542) & " SI.ini"
                lDB.Visible = True
                tDB.Visible = True
                tCmd.Text = GlbXRayLink(idx).Cmd
                tDB.Text = GlbXRayLink(idx).DB
                cmdAppPath.Visible = True
                cmdDbPath.Visible = True

            ' The stored ID and Century values are loaded for OpusLang 1 or 4, but this case does
            ' not make the ID frame itself visible.
            Case 22                             ' Dexis
                fraSettings.Text = LoadResString(5540) & " - Dexis"
                m_sExeDialogTitle = "Dexis " & LoadResString(5527)
                m_sExeFilter = "Dexis (Dexis.exe)|*.exe"
                m_sDBDialogTitle = "Dexis " & LoadResString(5532)
                m_sDBFilter = "Dexis " & LoadResString(5532) & "(*.txt)|*.*"

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " Dexis " & LoadResString(5531) & " 7.0.4"
                Select Case OpusLang
                    Case 1, 4
                        If GlbXRayLink(idx).ID = "PersNr" Then optPasID(1).Checked = True
                        If GlbXRayLink(idx).Century = "True" Then chkCentury.Checked = True
                End Select
                lCmd.Visible = True
                tCmd.Visible = True
                lDB.Text = LoadResString(5532) '"INI-file"
                lDB.Visible = True
                tDB.Visible = True

                tCmd.Text = GlbXRayLink(idx).Cmd
                tDB.Text = GlbXRayLink(idx).DB

                cmdAppPath.Visible = True
                cmdDbPath.Visible = True

            ' Every control in this case is left hidden, yet tDB.Text is still loaded so the
            ' stored DB value stays in the box.
            Case 23                             ' Mediadent
                fraSettings.Text = LoadResString(5540) & " - Mediadent"
                m_sDBDialogTitle = "Mediadent " & LoadResString(5533)

                lbl.Visible = False
                lbl.Text = LoadResString(5530) & " Mediadent " & LoadResString(5531) & " 2.16."
                lCmd.Visible = False
                tCmd.Visible = False
                lDB.Text = LoadResString(5533)
                lDB.Visible = False
                tDB.Visible = False
                tDB.Text = GlbXRayLink(idx).DB
                cmdAppPath.Visible = False

            ' Offers a program path and a patient data path box.
            Case 24                             ' Ortho Analyzer
                fraSettings.Text = LoadResString(5540) & " - Ortho Analyzer"
                m_sDBDialogTitle = "Ortho Analyzer " & LoadResString(5533)

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " Ortho Analyzer " & LoadResString(5531) & " 2008-1 beta, build 1.1.0.8"
                lCmd.Visible = True
                tCmd.Visible = True
                lDB.Text = LoadResString(5542) & " pasientdata"
                lDB.Visible = True
                tDB.Visible = True
                tCmd.Text = GlbXRayLink(idx).Cmd
                tDB.Text = GlbXRayLink(idx).DB
                cmdAppPath.Visible = True
                cmdDbPath.Visible = True

            ' The database row and its browse button are hidden, but tDB.Text is still loaded from
            ' the entry, so the stored value is kept.
            Case 25                             ' RayMage
                fraSettings.Text = LoadResString(5540) & " - RayMage"
                m_sDBDialogTitle = "RayMage " & LoadResString(5533)

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " RayMage " & LoadResString(5531)
                lCmd.Visible = True
                tCmd.Visible = True
                lDB.Visible = False
                tDB.Visible = False
                tCmd.Text = GlbXRayLink(idx).Cmd
                tDB.Text = GlbXRayLink(idx).DB
                cmdAppPath.Visible = True
                cmdDbPath.Visible = False

            ' The generic boxes are reused under new captions. tDB holds the user name, the format
            ' label captions tIpAddress as the password, and the station box holds the server.
            Case 26                             ' Trios
                PrepareTrioSettings(True)
                fraSettings.Text = LoadResString(5540) & " - Trios"

                lCmd.Visible = True
                tCmd.Visible = True
                cmdAppPath.Visible = True
                lDB.Text = OPUS.UI.General.Properties.Resources.ResText_User
                lDB.Visible = True
                tDB.Visible = True
                lFormat.Text = OPUS.UI.General.Properties.Resources.ResText_Password
                lFormat.Visible = True
                lStation.Text = OPUS.UI.General.Properties.Resources.ResText_Server
                lStation.Visible = True
                tStation.Visible = True
                tIpAddress.Visible = True
                chkLogin.Text = "Use anonymized patient. All patient will be 'Anonymous Patient'."
                chkLogin.Visible = True
                ' Unlike case 10, the anonymised-patient choice is read from the ID field rather
                ' than from Stn.
                SetChkLogin(GlbXRayLink(idx).ID)

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " 3Shape Dental Desktop, build 1.7.27.6"
                tCmd.Text = GlbXRayLink(idx).Cmd
                tDB.Text = GlbXRayLink(idx).Username
                ' The password is stored encrypted in the entry and shown decrypted in tIpAddress.
                ' The two must stay in step with whatever writes the field back.
                tIpAddress.Text = DecryptPassword(GlbXRayLink(idx).Password)
                tStation.Text = GlbXRayLink(idx).Stn

            ' Offers only a program path, and no help label is set.
            Case 27                             ' Dental Studio
                fraSettings.Text = LoadResString(5540) & " - Dental Studio"
                m_sExeDialogTitle = "Dental Studio " & LoadResString(5527)
                m_sExeFilter = "EXE file (AutoStart.exe)|*.exe"

                lCmd.Visible = True
                tCmd.Visible = True
                tCmd.Text = GlbXRayLink(idx).Cmd
                cmdAppPath.Visible = True

            Case 28                             ' DTX Studio

                fraSettings.Text = LoadResString(5540) & " - DTX Studio Clinic"
                m_sExeDialogTitle = "DTX Studio Receiver application " & LoadResString(5527)
                m_sExeFilter = "EXE file (DTXsync.exe)|*.exe"
                lCmd.Visible = True
                tCmd.Visible = True
                tCmd.Text = GlbXRayLink(idx).Cmd
                cmdAppPath.Visible = True
                ' Only the ID option is loaded; the century box is not set for this system.
                frmPasID.Visible = True
                If GlbXRayLink(idx).ID = "PersNr" Then optPasID(1).Checked = True

            ' Both values are accepted but configure nothing, so the panel keeps only the reset
            ' state from before the Select.
            Case 29, 30

            ' Uses the same password-in-tIpAddress and server-in-station layout as case 26, but
            ' without user name or program path boxes.
            Case 31                             ' Sectra
                PrepareSectraSettings(True)
                fraSettings.Text = LoadResString(5540) & " - Sectra"
                lFormat.Text = OPUS.UI.General.Properties.Resources.ResText_Password
                lFormat.Visible = True
                lStation.Text = OPUS.UI.General.Properties.Resources.ResText_Server
                lStation.Visible = True
                tStation.Visible = True
                tIpAddress.Visible = True

                lbl.Visible = True
                lbl.Text = LoadResString(5530) & " Sectra Viewer, build 23.1.10.4570"
                tIpAddress.Text = DecryptPassword(GlbXRayLink(idx).Password)
                tStation.Text = GlbXRayLink(idx).Stn
                chkLogin.Text = "AD login"
                chkLogin.Visible = True
                ' ADLogin is assigned directly, so a stored false clears the box.
                chkLogin.Checked = GlbXRayLink(idx).ADLogin

        End Select

    End Sub
#End Region
End Class
