' Shows a progress bar whose upper limit is stored in a field and copied to the bar only when the
' form loads, while the current value is read and written on the bar directly.
Option Strict Off
Option Explicit On

Partial Public Class frmProgress

    <System.Diagnostics.DebuggerStepThrough()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Translate()
    End Sub

    ''' <summary>
    ''' Setting Maximum after the form has loaded no longer reaches the bar.
    ''' </summary>
    Private _maximum As Integer = 0
#Region "Field Maximum"
    Public Property Maximum() As Integer
        Get
            Return _maximum
        End Get
        Set(ByVal value As Integer)
            _maximum = value
        End Set
    End Property
#End Region

#Region "Field Value"
    Public Property Value() As Integer
        Get
            Return prbProgress.Value
        End Get
        Set(ByVal value As Integer)
            ' The value must lie within the bar's range, or the ProgressBar throws.
            prbProgress.Value = value
        End Set
    End Property
#End Region

    Private Sub frmProgress_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        prbProgress.Maximum = _maximum
    End Sub

    Public Overrides Sub Translate()
        Try
            Me.Text = My.Resources.str276
        Catch ex As Exception
            ' A failed resource lookup is only traced, and the window title stays unchanged.
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
    End Sub

End Class
