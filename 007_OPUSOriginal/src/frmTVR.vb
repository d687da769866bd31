Option Strict Off
Option Explicit On

Imports OPUS.UI.General

Friend Class frmTVR
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' Sets the button captions from string resources, and is called from the Load handler; with On
	''' Error Resume Next, a failed lookup skips only that caption and the next one is still set.
	''' </summary>
	Public Overrides Sub Translate()

        On Error Resume Next
        cmdOK.Text = LoadResString(3)
		cmdCancel.Text = LoadResString(2)
		
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Try
            ' Clears both type options on _frmFKassen before closing, so cancelling leaves no type
            ' selected there.
            _frmFKassen.optTVRType(0).Checked = False
            _frmFKassen.optTVRType(1).Checked = False
            Me.Close()
        Catch exc As Exception
            Call VisErr(Me, exc, "frmTVR.cmdCancel_Click")
        End Try
    End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Try
            ' If neither option is checked, the user is told to choose and the form stays open.
            If optTVRType0.Checked = False And optTVRType1.Checked = False Then
                UserMessage.ShowInformation(Me, "Du måste välja delräkning eller sluträkning")
                Exit Sub
            End If

            ' Copies the choice to _frmFKassen: optTVRType0 maps to index 0, anything else to
            ' index 1.
            If optTVRType0.Checked Then
                _frmFKassen.optTVRType(0).Checked = True
            Else
                _frmFKassen.optTVRType(1).Checked = True
            End If
            Me.Close()
        Catch exc As Exception
            Call VisErr(Me, exc, "frmTVR.cmdOK_Click")
        End Try

	End Sub
	
	Private Sub frmTVR_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Translate()

        Catch exc As Exception
            Call VisErr(Me, exc, "frmTVR_Load")
        End Try
	End Sub
	
	''' <summary>
	''' Handles both option buttons, but acts only when the raising button is now checked and
	''' optTVRType1 is checked.
	''' </summary>
	Private Sub optTVRType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optTVRType0.CheckedChanged, optTVRType1.CheckedChanged

        Try
            If eventSender.Checked AndAlso optTVRType1.Checked Then
                ' When SlutBehOK fails, intFordelning of -1 selects the first warning and any
                ' other value selects the second.
                If Not SlutBehOK(True, intFordelning) Then
                    If intFordelning = -1 Then
                        UserMessage.ShowWarning(Me, "Det finns journalrader med en annan typ av fördelning som inte ingår i en del- eller sluträkning. " & Chr(13) & Chr(10) & "Sluträkning kan inte debiteras.")
                    Else
                        UserMessage.ShowWarning(Me, "Det finns osignerade eller ofakturerade journalrader. " & Chr(13) & Chr(10) & "Sluträkning kan inte debiteras.")
                    End If
                    ' Reverts the selection to optTVRType0, which raises this handler again for
                    ' that button.
                    optTVRType0.Checked = True
                End If
            End If
        Catch exc As Exception
            Call VisErr(Me, exc, "frmTVR.optTVRType_CheckedChanged")
        End Try
	End Sub
End Class
