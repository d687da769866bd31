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
        OpusGlobal.Instance().OpenSeTVR2008List(eventSender, New OpenTVR008ListEventArgs(False, "", False))
    End Sub
		
	Private Sub Journal_Closed()
		' A failing SaveSetting must not stop the rest, so each later setting is still attempted.
		On Error Resume Next
		
		' Denne rutinen bestemmer hvorvidt perioder skal vises i journal-modus.
		If expandRows Then
            OpusGlobal.Instance().Setting.SaveSetting(5000, 11, True)
		Else
            OpusGlobal.Instance().Setting.SaveSetting(5000, 11, False)
		End If
		
		' Setting 10 is saved True only if the flash was not switched on automatically.
		If flashOn And Not bAutoChanged Then
            OpusGlobal.Instance().Setting.SaveSetting(5000, 10, True)
		Else
            OpusGlobal.Instance().Setting.SaveSetting(5000, 10, False)
		End If
				
		' Without GlbSuperBin, setting 13 is not written and keeps its earlier value.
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
        OPUS.BusinessLogic.PerformanceLogger.Instance.FeatureStarted("Open periodontic chart", "cmdPerio_Click")
		StartPerio(True, 0, Nothing, False, True, False, Nothing)
	End Sub

    Private Sub cmdStart_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles cmdStart.MouseUp
        If TypeOf sender Is OpusButton Then
            Dim button As OpusButton = CType(sender, OpusButton)
            Select Case button.Name
                Case "_cmdStart_10"
                    ' _cmdStart_10 stays disabled while its action runs, so it cannot be started
                    ' again until the action returns.
                    _cmdStart_10.Enabled = False
                    cmdStart_Action(sender, e)
                    _cmdStart_10.Enabled = True
                Case Else
                    cmdStart_Action(sender, e)
            End Select
        Else
            ' Senders that are not OpusButton go straight to the action.
            cmdStart_Action(sender, e)
        End If
    End Sub

    Private Sub ShowPrinterButtonPopUpMenu()
        ' This fakes a right mouse-up with one click at x = 0, y = 1. The name _cmdStart_2 falls
        ' to Case Else, so the button is not disabled.
        cmdStart_MouseUp(_cmdStart_2, New MouseEventArgs(Windows.Forms.MouseButtons.Right, 1, 0, 1, 0))
    End Sub

    Public Sub OpenCommunicationTemplates()
        ' Both public entry points open the same menu, the one shown for a right click on
        ' _cmdStart_2.
        ShowPrinterButtonPopUpMenu()
    End Sub

    Public Sub OpenExternalRemitanceResponse()
        ShowPrinterButtonPopUpMenu()
    End Sub
End Class
