' Looks up a person by personal number and lets the user apply the found details to a patient. The
' Load handler picks the mode from the form's Tag. In "Navet" mode, cmdSearch_Click asks an
' AnnouncementController for an Announcement and keeps it in announcementObject; otherwise it
' queries a COM person object. Either way the result is copied into labels. Filling lblLastName
' enables cmdUpdate, whose handler writes back either the stored Announcement or the label texts,
' reselects the patient through PasVelg, closes the form and starts the personalia view.
Partial Friend Class frmAnnouncementSearch
    Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' Set only by the Load handler, and read by both search and update to choose between the
	''' controller path and the COM path.
	''' </summary>
	Private isNavet As Boolean = False
    ''' <summary>
    ''' Reassigned only when a controller search actually runs, so it can still hold an earlier
    ''' result; cmdUpdate_Click acts on it only when it is not Nothing.
    ''' </summary>
    Private announcementObject As BusinessLogic.Entities.Announcement = Nothing
	
	Private Sub cmdSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSearch.Click
        Dim announcementController As BusinessLogic.Controllers.AnnouncementController
		
		Try
			
			' Labels are cleared first so a search with no hit leaves them empty, which also
			' disables cmdUpdate through lblLastName_TextChanged.
			lblPersonalNo.Text = ""
			lblFirstName.Text = ""
			lblLastName.Text = ""
			lblAddress.Text = ""
			lblPostalCode.Text = ""
			lblCity.Text = ""
			
			If isNavet = True Then
				
				Try
                    
                    If txtPersonalNo.Text <> "" Then
                        announcementController = New BusinessLogic.Controllers.AnnouncementController
                        ' When this returns Nothing the labels simply stay empty.
                        announcementObject = announcementController.GetAnnouncementByPersonalNo(txtPersonalNo.Text)
                        If Not announcementObject Is Nothing Then
                            lblPersonalNo.Text = announcementObject.PersonalNo
                            lblFirstName.Text = announcementObject.FirstName
                            lblLastName.Text = announcementObject.LastName
                            lblAddress.Text = announcementObject.Address1
                            ' Address1_2 is appended with no separator and Address2 after a comma,
                            ' so "Main St 1", "B" and "Apt 3" become "Main St 1B, Apt 3".
                            If announcementObject.Address1_2 <> "" Then
                                lblAddress.Text = lblAddress.Text & announcementObject.Address1_2
                            End If
                            If announcementObject.Address2 <> "" Then
                                lblAddress.Text = lblAddress.Text & ", " & announcementObject.Address2
                            End If
                            lblPostalCode.Text = announcementObject.PostalCode
                            lblCity.Text = announcementObject.City
                        End If
                    End If
                    
                Catch eKnockOff As Exception
                    If Not announcementController Is Nothing Then
                        ' The controller's web service is reset before the error is shown, so the
                        ' next search does not reuse its state.
                        announcementController.ResetNavetWebService()
                    End If
                    
                    UI.General.UserMessage.ShowError(eKnockOff.Message)
                    
				End Try
			Else
                Dim MP02 As Object = Nothing
                MP02 = New MINPERSONLib.Person
                    'Clear all Returnfields If any old values are present
                    MP02.opclear()
                    MP02.x_host = "http://registry.example/cgi/lookup.exe"

                    'Uid/pwd
                    MP02.user_id = "<user-id>"
                    MP02.user_psw = "<password>"

                    'Set Searchfields
                    MP02.personnr = txtPersonalNo.Text

                    'Execute search query
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    ' opfind runs the query and opnext moves to the first row; the loop stops when
                    ' personnr comes back empty, so with several rows the labels end up holding
                    ' the last one.
                    MP02.opfind()

                    MP02.opnext()

                    Do Until MP02.personnr = ""
                        lblPersonalNo.Text = MP02.personnr
                        lblFirstName.Text = MP02.namn_fornamn
                        lblLastName.Text = MP02.namn_efternamn
                        lblAddress.Text = MP02.folka_utadr2
                        lblPostalCode.Text = MP02.folka_postnum
                        lblCity.Text = MP02.folka_postort
                        MP02.opnext()
                    Loop
                    ' On a hit the input is cleared, and search is disabled until a new
                    ' 12-character number is typed.
                    If lblLastName.Text <> "" Then
                        txtPersonalNo.Text = ""
                        cmdSearch.Enabled = False
                    End If
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    MP02 = Nothing
			End If

        Catch eException As Exception
            ' Catches failures from the COM path as well as anything not handled by the inner Try.
            Dim frmMessage As String = "Error in cmdSearch_Click: "
            frmMessage &= String.Format("{0}{1}", vbCrLf, eException.Message)

            Trace.WriteLine(frmMessage)

            UI.General.UserMessage.ShowError(Me, frmMessage)
            Me.Refresh()
		End Try
	End Sub
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	
	Private Sub cmdUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpdate.Click
		Dim clsAnnouncement As New clsAnnouncement

		If isNavet = True Then
			Try
                If Not announcementObject Is Nothing Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    Dim opGlobal As OPUS.[Global].OpusGlobal = OPUS.[Global].OpusGlobal.Instance()

                    Dim announcementController As BusinessLogic.Controllers.AnnouncementController = New BusinessLogic.Controllers.AnnouncementController
                    ' The reason code is set on the entity before it is passed to
                    ' HandleSearchUpdate along with the active employee's ActorID and the active
                    ' user's UserID.
                    announcementObject.Reason = CType(MasterInfoType.Personuppgifter_uppdaterade, Short)
                    announcementController.HandleSearchUpdate(announcementObject, BusinessLogic.FindType.ID, opGlobal.ActiveEmployee.ActorID, opGlobal.ActiveUser.UserID)

                    ' The patient ID is resolved from the announcement's personal number and
                    ' handed to PasVelg with False.
                    PasVelg(clsAnnouncement.GetPatientIDFromPersonalNo(announcementObject.PersonalNo), False)
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                End If
			Catch eException As Exception
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				UI.General.UserMessage.ShowError(Me, eException.Message)
				' Leaving here skips Me.Close and StartPersonalia, so the form stays open after an
				' error.
				Exit Sub
			End Try
		Else
			
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Writes the label texts, including the combined address string, to the patient
            ' identified by pubCID, and passes the resulting value to PasVelg.
            PasVelg(clsAnnouncement.UpdatePatientFromMaster(pubCID, lblPersonalNo.Text, lblFirstName.Text, lblLastName.Text, lblAddress.Text, lblPostalCode.Text, lblCity.Text), False)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            clsAnnouncement = Nothing
        End If
        ' Reached in both modes, even when announcementObject was Nothing and nothing was updated.
        Me.Close()

        MainOpus.StartPersonalia()

    End Sub

    Private Sub frmAnnouncementSearch_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        cmdSearch.Enabled = False
        ' Any other Tag leaves isNavet False, which selects the COM lookup path.
        If Not IsNothing(Me.Tag) And Me.Tag = "Navet" Then
            Me.Text = "Avisering - Sök i Navet"
            isNavet = True
        End If
    End Sub
    Private Sub lblLastName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblLastName.TextChanged
        ' The last name label serves as the signal that a search found someone, so update is
        ' possible only after a hit.
        If (Not lblLastName.Text = "") Then
            cmdUpdate.Enabled = True
        Else
            cmdUpdate.Enabled = False
        End If
    End Sub


    Private Sub txtPersonalNo_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPersonalNo.TextChanged
        ' Together these bounds accept only a length of exactly 12 characters.
        If Len(txtPersonalNo.Text) > 11 And Len(txtPersonalNo.Text) < 13 Then
            cmdSearch.Enabled = True
        Else
            cmdSearch.Enabled = False
        End If
    End Sub
End Class
