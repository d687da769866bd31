''' <summary>
''' Dialog that turns the user's choice into flags on REGNSKAP and then closes itself. The OK
''' handler maps the checked option to a pair of GlbSpmHverGang and GlbBrukPurregebyr values and
''' clears GlbPurrAvbrutt. Cancel sets GlbPurrAvbrutt to -1 and zeroes both of the other flags. A
''' shared default instance is created lazily.
''' </summary>
Friend Class PurreGebyr
	Inherits OPUS.UI.General.frmBase

    Public Sub New()
        MyBase.New()
        ' The constructor stores itself as the default instance only while DefInstance is building
        ' it, or when this type declares the program's entry point.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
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

#Region "Upgrade Support "
    Private Shared m_vb6FormDefInstance As PurreGebyr
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As PurreGebyr
        Get
            ' A disposed form is replaced, so the property never hands out a dead instance.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' This flag lets the constructor store the new instance as the default itself.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New PurreGebyr()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As PurreGebyr)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click

        REGNSKAP.GlbSpmHverGang = 0
        REGNSKAP.GlbBrukPurregebyr = 0
        ' -1 marks the dialog as cancelled, and OK resets it to 0.
        REGNSKAP.GlbPurrAvbrutt = -1
        Me.Close()
    End Sub

    Private Sub PurreGebyr_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call Translate()
    End Sub

	Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click

        REGNSKAP.GlbPurrAvbrutt = 0

        ' If no option is checked, both flags keep their previous values.
        If IkkeOpt.Checked = True Then
			REGNSKAP.GlbSpmHverGang = 0
			REGNSKAP.GlbBrukPurregebyr = 0
		ElseIf EnkeltOpt.Checked = True Then 
			REGNSKAP.GlbSpmHverGang = -1
			REGNSKAP.GlbBrukPurregebyr = -1
		ElseIf AlleOpt.Checked = True Then 
			REGNSKAP.GlbSpmHverGang = 0
			REGNSKAP.GlbBrukPurregebyr = -1
		End If
		
		Me.Close()
	End Sub
	
	Private Sub Translate()
        ' A failing resource lookup or objWkr access skips only that caption.
        On Error Resume Next
        Me.Text = LoadResString(4231)
        EnkeltOpt.Text = LoadResString(4233)
        IkkeOpt.Text = LoadResString(4232)
        AlleOpt.Text = LoadResString(4234) & ": " & objWkr.StdGebyr & "/" & objWkr.StdInkassoGebyr
        AvbrytPB.Text = LoadResString(2)
        OKPB.Text = LoadResString(3)
    End Sub
End Class
