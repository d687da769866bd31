' Dialog that reads a whole number from one text box into the shared GlbGebyr and then closes. The
' form is reached through a shared default instance. That instance is rebuilt whenever the
' previous one was disposed.
Option Strict Off
Option Explicit On
Imports OPUS.UI
Imports OPUS.UI.General
Imports System.Windows.Forms
Partial Friend Class PurrEnkeltGebyr
	Inherits OPUS.UI.General.frmBase
#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As PurrEnkeltGebyr
	Private Shared m_InitializingDefInstance As Boolean
	''' <summary>
	''' Creates the form lazily, and again after the previous one was disposed by closing.
	''' m_InitializingDefInstance is True only while that constructor runs.
	''' </summary>
	Public Shared Property DefInstance() As PurrEnkeltGebyr
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New PurrEnkeltGebyr()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As PurrEnkeltGebyr)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region
    ''' <summary>
    ''' Runs on each activation, so the box gets focus and selected text every time the dialog is
    ''' shown, and typing replaces the old value.
    ''' </summary>
    Private Sub PurrEnkeltGebyr_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Activated
        tGebyr.Focus()
        selText(tGebyr)
    End Sub
    Private Sub PurrEnkeltGebyr_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        ' The title text comes from string resource 4231.
        Me.Text = LoadResString(4231)
    End Sub
    Private Sub OKPB_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles OKPB.Click
        ' The text box allows at most three characters, so the value fits a Short. Empty or
        ' non-numeric text makes CShort throw; the dialog then stays open on the box.
        Try
            GlbGebyr = CShort(tGebyr.Text)
        Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
            tGebyr.Focus()
            selText(tGebyr)
            Exit Sub
        End Try
        Me.Close()
    End Sub
End Class
