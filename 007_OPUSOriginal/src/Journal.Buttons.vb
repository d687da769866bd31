' Handles the journal form's button clicks and its closing step, turning each click into a call on
' the form's own routines or on the shared global instance. Closing writes the form's view flags
' as settings in section 5000. Every start-button mouse-up goes through cmdStart_Action, and the
' two public menu openers reuse that path by simulating a right-click on _cmdStart_2. All the
' orthodontic buttons share one MouseUp handler that picks a journal code from the sender's name:
' a left click starts or inserts a line, and a right click passes the code on to
' TreatmentMakroSelected.
Imports Rallavik.BusinessLogic
Imports Opus.Global
Imports OPUS.UI.Components
Imports OPUS.UI.General

Partial Public Class Journal
	Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
#End Region 

#Region "Callbacks"

    'Dental-,Oral- og Kjeveortopedi

#End Region 
	
	
	Private Sub cmdTVR2008List_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTVR2008List.Click
        ' Opens the list with fixed arguments (False, an empty string, False), so the result does
        ' not depend on the form's state.
        OpusGlobal.Instance().OpenSeTVR2008List(eventSender, New OpenTVR008ListEventArgs(False, "", False))
    End Sub
		
	Private Sub Journal_Closed()
		' With On Error Resume Next, a failing SaveSetting is skipped and the remaining settings
		' are still written.
		On Error Resume Next
		
		' Denne rutinen bestemmer hvorvidt perioder skal vises i journal-modus.
		If expandRows Then
            OpusGlobal.Instance().Setting.SaveSetting(5000, 11, True)
		Else
            OpusGlobal.Instance().Setting.SaveSetting(5000, 11, False)
		End If
		
		' The flash flag is stored as True only if flashOn is set and bAutoChanged is not, so a
		' flash turned on automatically is saved as False.
		If flashOn And Not bAutoChanged Then
            OpusGlobal.Instance().Setting.SaveSetting(5000, 10, True)
		Else
            OpusGlobal.Instance().Setting.SaveSetting(5000, 10, False)
		End If
				
		' Key 13 is written only when GlbSuperBin is set; otherwise the stored value for that key
		' is left unchanged.
		If GlbSuperBin Then
            OpusGlobal.Instance().Setting.SaveSetting(5000, 13, chkEgenKlinikk.Checked)
			
		End If
		' Denne rutinen bestemmer hvorvidt journalen skal vises i uttvidet modus.
		If bUseJusterHori Then
			If expandCols Then
                OpusGlobal.Instance().Setting.SaveSetting(5000, 12, True)
			Else
                OpusGlobal.Instance().Setting.SaveSetting(5000, 12, False)
			End If
			
			If expandHalfCols Then
                OpusGlobal.Instance().Setting.SaveSetting(5000, 38, True)
			Else
                OpusGlobal.Instance().Setting.SaveSetting(5000, 38, False)
			End If
			
		End If
	End Sub




   

	Private Sub cmdPerio_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPerio.Click
        ' Logs the feature start before the chart opens, so the time StartPerio takes is included
        ' in the measurement.
        OPUS.BusinessLogic.PerformanceLogger.Instance.FeatureStarted("Open periodontic chart", "cmdPerio_Click")
		StartPerio(True, 0, Nothing, False, True, False, Nothing)
	End Sub

    Private Sub cmdStart_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles cmdStart.MouseUp
        If TypeOf sender Is OpusButton Then
            Dim button As OpusButton = CType(sender, OpusButton)
            Select Case button.Name
                Case "_cmdStart_10"
                    ' While the action runs, the button stays disabled so that further clicks on
                    ' it cannot start the action again; it is enabled once cmdStart_Action
                    ' returns.
                    _cmdStart_10.Enabled = False
                    cmdStart_Action(sender, e)
                    _cmdStart_10.Enabled = True
                Case Else
                    cmdStart_Action(sender, e)
            End Select
        Else
            ' Senders that are not an OpusButton still go through the same action, just without
            ' the disable guard.
            cmdStart_Action(sender, e)
        End If
    End Sub

    Private Sub ShowPrinterButtonPopUpMenu()
        ' Builds a right-button MouseEventArgs (one click at 0,1) and passes it through the normal
        ' mouse-up path for _cmdStart_2, so the popup shows exactly as it would for a real
        ' right-click.
        cmdStart_MouseUp(_cmdStart_2, New MouseEventArgs(Windows.Forms.MouseButtons.Right, 1, 0, 1, 0))
    End Sub

    Public Sub OpenCommunicationTemplates()
        ' Both public openers lead to the same popup, so they behave identically.
        ShowPrinterButtonPopUpMenu()
    End Sub

    Public Sub OpenExternalRemitanceResponse()
        ShowPrinterButtonPopUpMenu()
    End Sub

	''' <summary>
	''' One handler serves the MouseUp of all 22 cmdKjOrt buttons, and the sender's Name selects
	''' what happens, so renaming a button silently breaks its case.
	''' </summary>
	Private Sub cmdKjOrt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKjOrt5.MouseUp, cmdKjOrt4.MouseUp, cmdKjOrt3.MouseUp, cmdKjOrt2.MouseUp, cmdKjOrt1.MouseUp, cmdKjOrt0.MouseUp, cmdKjOrt20.MouseUp, cmdKjOrt6.MouseUp, cmdKjOrt14.MouseUp, cmdKjOrt19.MouseUp, cmdKjOrt17.MouseUp, cmdKjOrt18.MouseUp, cmdKjOrt16.MouseUp, cmdKjOrt15.MouseUp, cmdKjOrt13.MouseUp, cmdKjOrt12.MouseUp, cmdKjOrt11.MouseUp, cmdKjOrt21.MouseUp, cmdKjOrt10.MouseUp, cmdKjOrt9.MouseUp, cmdKjOrt8.MouseUp, cmdKjOrt7.MouseUp
		
		Dim eventArgs2 As MouseEventArgs
		Dim str As Object
		Dim index As Short
		Dim neste As Short
		Dim ctl As Object
		
		' Arguments of any other type are ignored, so neither branch runs.
		If TypeOf eventArgs Is MouseEventArgs Then
            eventArgs2 = DirectCast(eventArgs, MouseEventArgs)
			
			If eventArgs2.Button = System.Windows.Forms.MouseButtons.Left Then
				' eventSender is an Object, so Name is resolved late-bound and compared to the
				' case strings at run time.
				str = eventSender.Name
				Select Case str
					Case "cmdKjOrt0" 'Kjeveortopedi
                        index = 29210 
                        neste = 0

                        ' Whatever the variable names say, the first argument is always the 292x0
                        ' code and the second the small number. For example, cmdKjOrt1 passes
                        ' (29220, 2), while cmdKjOrt20 passes (29220, 1).
                        StartKjeveOrt(index, neste)
					Case "cmdKjOrt1"
                        neste = 29220
                        index = 2
                        StartKjeveOrt(neste, index)
					Case "cmdKjOrt2"
                        index = 29230
                        neste = 3
                        StartKjeveOrt(index, neste)
					Case "cmdKjOrt3"
                        neste = 29240
                        index = 4
                        StartKjeveOrt(neste, index)
					Case "cmdKjOrt4"
                        index = 29250
                        neste = 5
                        StartKjeveOrt(index, neste)
					Case "cmdKjOrt5"
                        neste = 29260
                        index = 6
                        StartKjeveOrt(neste, index)
					Case "cmdKjOrt6"
                        index = 29270
                        neste = 7
                        StartKjeveOrt(index, neste)
					Case "cmdKjOrt7"
                        InitNyJrLn(29300, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt8"
                        InitNyJrLn(29310, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt9"
                        InitNyJrLn(29320, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt10"
                        InitNyJrLn(29330, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt11"
						UserMessage.ShowInformation(Me, LoadResString(4007))
						' Exit Sub also skips the dental-form refresh that every other left-click
						' case gets.
						Exit Sub
					Case "cmdKjOrt12"
                        InitNyJrLn(29350, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt13"
                        ' When objNet.Utg1 equals 1, these five status menu items are hidden; any
                        ' other value shows them.
                        If objNet.Utg1 = 1 Then
                            Me.mIkkeInnkGrKap.Visible = False
                            Me.mIkkeInnkIflPlan.Visible = False
                            Me.mFerdig.Visible = False
                            Me.mIkkeMøtt.Visible = False
                            Me.mNeiTakk.Visible = False
                        Else
                            Me.mIkkeInnkGrKap.Visible = True
                            Me.mIkkeInnkIflPlan.Visible = True
                            Me.mFerdig.Visible = True
                            Me.mIkkeMøtt.Visible = True
                            Me.mNeiTakk.Visible = True
                        End If
						GLBLong = 0
                        Dim eksists As Boolean = False

                        ' The scan stops at the first record with Kode 22150. It leaves the shared
                        ' recordset moved away from its earlier position, either just after the
                        ' match or at EOF.
                        If objJr.rs.RecordCount > 0 Then
                            objJr.rs.MoveFirst()
                            While objJr.rs.EOF = False And eksists = False
                                If objJr.rs.Fields("Kode").Value() = 22150 Then 'Avview følgebrev.
                                    eksists = True
                                End If
                                objJr.rs.MoveNext()
                            End While
                        End If

                        If eksists Then
                            Me.mChangeRefDentist.Visible = True
                        Else
                            Me.mChangeRefDentist.Visible = False
                        End If

						' The menu opens at the button's top-right corner, because the x offset
						' equals the button's width.
						Me.mStatus.Show(CType(Me.cmdKjOrt13, System.Windows.Forms.Control), New System.Drawing.Point(Me.cmdKjOrt13.Width, 0))
						System.Windows.Forms.Application.DoEvents()
										
					Case "cmdKjOrt14"
                        InitNyJrLn(29391, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt15"
                        InitNyJrLn(29393, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt16"
                        InitNyJrLn(29394, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt17"
                        InitNyJrLn(29395, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt18"
                        InitNyJrLn(29396, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt19"
                        InitNyJrLn(29397, 0, False, 0, Nothing, 0, 1, Nothing)
					Case "cmdKjOrt20"
                        neste = 29220
                        index = 1

                        StartKjeveOrt(neste, index)
					Case "cmdKjOrt21"
                        InitNyJrLn(29387, 0, False, 0, Nothing, 0, 1, Nothing)
				End Select
				
				' This runs after every left-click case except cmdKjOrt11, and also when a name
				' matches no case.
				If Not newGraphics Then
					OpusGlobal.Instance().DoRefreshDentalForms(Me, True, False)
				End If
			ElseIf eventArgs2.Button = System.Windows.Forms.MouseButtons.Right Then
                Dim Vis As DisplayMode
								
                If Me.chkVis1_4.CheckState = System.Windows.Forms.CheckState.Checked Then
                    ' The chkVis1_4 checkbox decides whether the macro sees all entries or only
                    ' active ones.
                    Vis = DisplayMode.All
                Else
                    Vis = DisplayMode.OnlyActive
                End If
				
				Dim CodeCPR As Integer
				ctl = eventSender.Name
				Select Case ctl
					Case "cmdKjOrt7"
						CodeCPR = 29300
					Case "cmdKjOrt8"
						CodeCPR = 29310
					Case "cmdKjOrt9"
						CodeCPR = 29320
					Case "cmdKjOrt10"
						CodeCPR = 29330
					Case "cmdKjOrt11"
						' The right-click codes for cmdKjOrt11 (29340) and cmdKjOrt13 (29360) are
						' used only here, because their left clicks show a message or a menu
						' instead.
						CodeCPR = 29340
					Case "cmdKjOrt12"
						CodeCPR = 29350
					Case "cmdKjOrt13"
						CodeCPR = 29360
					Case "cmdKjOrt15"
						CodeCPR = 29393
					Case "cmdKjOrt16"
						CodeCPR = 29394
					Case "cmdKjOrt17"
						CodeCPR = 29395
					Case "cmdKjOrt18"
						CodeCPR = 29396
					Case "cmdKjOrt19"
						CodeCPR = 29397
					Case "cmdKjOrt21"
						CodeCPR = 29387
					Case Else
						' Buttons 0–6, 14 and 20 have no right-click action, so the handler exits
						' without calling the macro.
						Exit Sub
				End Select
                ' The array is code, 0, display mode, 0. For example, a right-click on cmdKjOrt8
                ' with the checkbox checked passes {29310, 0, DisplayMode.All, 0}, with the enum
                ' value converted to Integer.
                TreatmentMakroSelected(Me, New Integer() {CodeCPR, 0, Vis, 0})
			End If
		End If
	End Sub
End Class
