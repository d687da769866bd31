Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General
Imports System.Windows.Forms
Friend Class frmSpectra
	Inherits OPUS.UI.General.frmBase
	
	Private ScoMsgIsHooked As Boolean
	
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				' If the assembly has no entry point, the exception is swallowed and no default is
				' set here.
				Try
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	
	Private Sub frmSpectra_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim HWnd As Integer
		
		' Centres on the primary screen, overriding CenterParent; e.g. 768 px high, form 376 px
		' gives Top about 196.
		Me.Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) / 2) - (VB6.PixelsToTwipsY(Me.Height) / 2))
		Me.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) / 2) - (VB6.PixelsToTwipsX(Me.Width) / 2))
		
		HWnd = Me.Handle.ToInt32
		Call Hook(HWnd)
	End Sub
	
	Private Sub Hook(ByRef HWnd As Integer)
	End Sub
	
	Private Sub Unhook(ByRef HWnd As Integer)
	End Sub
	
	Private Shared m_vb6FormDefInstance As frmSpectra
	Private Shared m_InitializingDefInstance As Boolean
	'Visual Basic 6.0 requires each form to have a default form instance.
	'Declaring a module-level variable of this form's class type, and
	'assigning this form's instance to it in the class's New() event -
	'allows the program to have a default instance to work with. If this
	'was not done - then, any references made to a form without a valid
	'instance would throw a null reference exception.
	Public Shared Property DefInstance() As frmSpectra
		Get
			' A disposed default instance is replaced, so DefInstance never returns a closed form.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				' This flag makes New() store the instance being built as the default; it is
				' cleared so later New calls leave the default alone.
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmSpectra
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmSpectra)
			m_vb6FormDefInstance = Value
		End Set
	End Property
	
	Private Sub frmSpectra_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
		Dim HWnd As Integer

		HWnd = Me.Handle.ToInt32
		Call Unhook(HWnd)
	End Sub
	
	Private Sub MsgTimer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MsgTimer.Tick
		' Disabling on the first tick makes the timer fire once per start.
		MsgTimer.Enabled = False
	End Sub

    
End Class
