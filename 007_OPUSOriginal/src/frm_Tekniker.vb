Imports OPUS.UI.General
Imports ADODB

Partial Friend Class frm_Tekniker
	Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
	' The designer's Dispose (stood in no piece): disposing the form disposes its components, the order timer among them.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents cboProvet As OPUS.UI.General.OpusDateTimePicker
	Friend WithEvents cboFerdig As OPUS.UI.General.OpusDateTimePicker
#End Region

	#Region "Definerer egenskaper"

	'Starter modul, del 1 av 3
	Public ID As Integer
	''' <summary>
	''' ID and these flags are public, so a caller can set them before the form is shown. Code in
	''' the form cannot assume they still hold their defaults of 0 and False.
	''' </summary>
	Public bUpdate As Boolean
	'Brukes bare til åpning ved innringing.
	Const RunFromOpus As Boolean = False

	'Deklarerer objekter
	Public IsDirty As Boolean
	''' <summary>
	''' Unlike IsDirty, this flag is private, so only this form's own code can change it.
	''' </summary>
	Private IsSavedOnce As Boolean
	Private rsS As Recordset
	''' <summary>
	''' Both recordsets start as Nothing. Any routine that can run before they are opened has to
	''' test for that first.
	''' </summary>
	Private rsJ As ADODB.Recordset

	'For returnering av teknikernummeret
	Private TilID As Integer

	'For lagring av tannemalje til teknikerrekvisisjonsbildet

	#End Region
End Class
