' Handles the form's save buttons and text-picker buttons. The profile-label save asks for
' confirmation and locks the 20 label boxes whatever the answer. It writes the record only on Yes.
' The text pickers open frm_KjOrtTekster with a code, then append the shared kjoStr to a text box
' and reset it. Both save buttons pick a save routine by the selected tab. cmdSave may also add a
' journal row and then closes the form, while cmdSave2 reloads and stays open.
Option Strict Off
Option Explicit On
Imports ADODB
Imports OPUS.UI.General

Partial Friend Class frm_KjeveOrt
    Inherits OPUS.UI.General.frmBase
    Public WithEvents cmdProfil_Lagre As OPUS.UI.General.OpusButton
    Public WithEvents cmdProfil_SettStandard As OPUS.UI.General.OpusButton

	Private Sub cmdProfil_Lagre_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProfil_Lagre.Click
		Dim pI As Short
        ' Both branches lock the 20 boxes in the same way, and only a Yes answer writes anything.
        If UserMessage.ShowQuestion(Me, LoadResString(5911)) = System.Windows.Forms.DialogResult.Yes Then
            For pI = 0 To 19
                pLabel(pI).BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                pLabel(pI).ReadOnly = True
                pLabel(pI).TabStop = False
                pLabel(pI).MaxLength = 25
            Next pI
			' This runs before rs_PTekster.Update, so whatever it sets goes into that write. The
			' standard texts and the check follow the write.
			SettProfilTekster()
            rs_PTekster.Update()
			
            SettStandardProfilTekster()
            SjekkProfilTekster()
        Else
            For pI = 0 To 19
                pLabel(pI).BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                pLabel(pI).ReadOnly = True
                pLabel(pI).TabStop = False
                pLabel(pI).MaxLength = 25
            Next pI
        End If

        ' These buttons are hidden after either answer, which ends editing.
        cmdProfil_Lagre.Visible = False
        cmdProfil_SettStandard.Visible = False

	End Sub
	Private Sub cmdProfil_SettStandard_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProfil_SettStandard.Click
        If UserMessage.ShowQuestion(Me, LoadResString(5912)) = System.Windows.Forms.DialogResult.Yes Then
            SettStandardProfilTekster()
        End If
    End Sub
    Private Sub cmdProfil_Tekster_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProfil_Tekster.Click
        ' Any error in the dialog or in appending is skipped silently.
        On Error Resume Next
        Dim frm_kOT As New frm_KjOrtTekster
        frm_kOT.Kode = 29250
		frm_kOT.ShowDialog()
		frm_kOT.Dispose()
		' An empty kjoStr leaves the box unchanged. Otherwise the text is added on a new line, and
		' kjoStr is cleared so the next dialog starts empty.
		If Len(kjoStr) > 0 Then
			If txtProfil(20).Text = "" Then
				txtProfil(20).Text = kjoStr
			Else
				txtProfil(20).Text = txtProfil(20).Text & vbCrLf & kjoStr
			End If
			kjoStr = ""
		End If
	End Sub
	Private Sub cmdRontgen_Tekster_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRontgen_Tekster.Click
        On Error Resume Next
        Dim frm_kOT As New frm_KjOrtTekster
        ' This works like the profile picker, but with code 29240 and txtRontgen(7).
        frm_kOT.Kode = 29240
		frm_kOT.ShowDialog()
		frm_kOT.Dispose()
		If Len(kjoStr) > 0 Then
			If txtRontgen(7).Text = "" Then
				txtRontgen(7).Text = kjoStr
			Else
				txtRontgen(7).Text = txtRontgen(7).Text & vbCrLf & kjoStr
			End If
			kjoStr = ""
		End If
	End Sub
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		
		' Tab indexes 0 to 7 each pick a save routine. Any other index saves nothing, but the code
		' below still runs.
		Select Case ssTab.SelectedIndex
			Case 0 'kasus
				Call Lagre_Kasus()
			Case 1 'klinisk
				Call Lagre_Klinisk1()
			Case 2 'klinisk
				Call Lagre_Klinisk()
			Case 3 'modell
				Call Lagre_Modell()
			Case 4 'rontgen
				Call Lagre_Rontgen()
			Case 5 'profil
				Call Lagre_Profil()
			Case 6 'funksjon
				Call Lagre_Funksjon()
			Case 7 'diverse
				Call Lagre_Diverse()
			Case Else
		End Select
		
		' A journal row is added only when kode is 12200 and the combo index differs from OrgOI.
		' For example, index 3 gives kode 4103 and Tekst made of resource 955 followed by " 3".
		If kode = 12200 And Not ((OICbo.SelectedIndex = OrgOI)) Then
			objJr.rs.AddNew()
			objJr.rs.Fields("BID").Value = pubWID
			objJr.rs.Fields("RID").Value = pubCID
			objJr.rs.Fields("Dato").Value = Now
			objJr.rs.Fields("kode").Value = 4100 + CShort(OICbo.SelectedIndex)
			objJr.rs.Fields("Tekst").Value = LoadResString(955) & " " & CStr(CShort(OICbo.SelectedIndex))
			objJr.rs.Fields("Status").Value = "U"
			objJr.rs.Fields("PID").Value = GLBPID
			objJr.rs.Fields("Fakturert").Value = True
			objJr.rs.Update()
		End If
		Me.Close()
	End Sub
	Private Sub cmdSave2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave2.Click
		Select Case ssTab.SelectedIndex
			Case 0 'kasus
				Call Lagre_Kasus()
			Case 1 'klinisk
				Call Lagre_Klinisk1()
			Case 2 'klinisk
				Call Lagre_Klinisk()
			Case 3 'modell
				Call Lagre_Modell()
			Case 4 'rontgen
				Call Lagre_Rontgen()
			Case 5 'profil
				Call Lagre_Profil()
			Case 6 'funksjon
				Call Lagre_Funksjon()
			Case 7 'diverse
				Call Lagre_Diverse()
			Case Else
		End Select
		' The fields are cleared and reloaded, and the current tab's date list is reset to its
		' first entry; no journal row is written here.
		Me.BlankFelter()
		Me.HentData()
		Me.cboDato(ssTab.SelectedIndex).SelectedIndex = 0
		IsSaved = True
	End Sub
End Class
