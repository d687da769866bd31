' Shows the local machine's host name and IP addresses, and on confirmation returns the name and
' chosen address through MainOpus.GLBString and GLBString2; cancelling closes without setting
' them.
Option Strict Off
Option Explicit On

Imports System.Net
Friend Class frmGetHost
	Inherits OPUS.UI.General.frmBase
#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmGetHost
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As frmGetHost
		Get
			' Recreates the shared instance when none exists or the last one was disposed, so a
			' closed form is never reused.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmGetHost
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmGetHost)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 
	
	Private Sub GetHost()
		
        Dim j As Short
        Dim h As System.Net.IPHostEntry
		
		h = Dns.GetHostEntry(Dns.GetHostName())
		
		Text1.Text = h.HostName
		
		For j = 0 To h.AddressList.Length - 1
			Combo1.Items.Add(h.AddressList(j).ToString)
		Next 
		
        ' Preselects the first address so Combo1.Text is not empty on confirmation, unless no
        ' address was resolved.
        If Combo1.Items.Count > 0 Then Combo1.SelectedIndex = 0

	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	
	Private Sub frmGetHost_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		GetHost()
	End Sub
	
	
	Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click

		MainOpus.GLBString = Text1.Text
		MainOpus.GLBString2 = Combo1.Text
		Me.Close()
	End Sub
End Class
