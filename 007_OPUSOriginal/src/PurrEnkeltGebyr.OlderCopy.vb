' Reads one whole number typed into tGebyr into the shared GlbGebyr and closes only when the
' conversion succeeds. A default instance is kept in m_vb6FormDefInstance, and DefInstance creates
' it lazily.
Imports OPUS.UI.General
Imports OPUS.Main
Partial Friend Class PurrEnkeltGebyr

    Public Sub New()
        MyBase.New()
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
        FakturaL.Text = LoadResString(1070)
        Me.Text = LoadResString(4231)
        Label1.Text = GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound)
    End Sub

#Region "Upgrade Support "
    Public Shared Property DefInstance() As PurrEnkeltGebyr
        Get
            ' A disposed form is replaced by a new instance rather than returned.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag tells the constructor to store itself as the default during this
                ' creation.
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

    Private Sub PurrEnkeltGebyr_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        tGebyr.Focus()
        selText(tGebyr)

    End Sub

    Private Sub PurrEnkeltGebyr_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = LoadResString(4231)

    End Sub

    Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click

        Try
            ' CShort rounds "12.6" to 13; empty or non-numeric text throws InvalidCastException
            ' and "40000" throws OverflowException, and both leave the form open with GlbGebyr
            ' unchanged.
            GlbGebyr = CShort(tGebyr.Text)
        Catch ex As InvalidCastException
            tGebyr.Focus()
            selText(tGebyr)
            Exit Sub
        Catch ex As OverflowException
            tGebyr.Focus()
            selText(tGebyr)
            Exit Sub
        End Try
        Me.Close()
    End Sub
End Class
