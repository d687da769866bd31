''' <summary>
''' Collects a motivation text and exposes it trimmed through MotivationText, so callers can read it
''' after the form closes. Load translates captions and enables OK only when the box holds
''' non-whitespace text; the count label and error marker are first set on the next text change.
''' Each change shows the trimmed length over MaxLength (for example, "  hi " with a MaxLength of
''' 200 gives "2/200"), flags the box when that length is 0, and re-evaluates OK. Clicking OK closes
''' the form only if that check still passes.
''' </summary>
Public Class frmMotivation

#Region " Class Variables "

    Private _journalId As Int32

#End Region

#Region " Properties "

    Public Property MotivationText() As String
        Get
            Return txtMotivation.Text.Trim
        End Get
        Set(ByVal value As String)
            txtMotivation.Text = value
        End Set
    End Property


#End Region

#Region " Constructor "

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region " Events "

    Private Sub frmMotivation_Load(sender As Object, e As EventArgs) Handles Me.Load
        Translate()

        ' Set ok button
        cmdOK.Enabled = ValidateFields()
    End Sub

#End Region

#Region " Methods "

    Public Overrides Sub Translate()
        Me.Text = ProjectResources.frmMotivation_Text
        cmdOK.Text = ProjectResources.str2009
    End Sub

    Private Sub UpdateCharCount()
        Dim currentCharCount As Int32 = txtMotivation.Text.Trim.Length
        Dim maxCharCount As Int32 = txtMotivation.MaxLength
        Me.lblCharCount.Text = String.Format("{0}/{1}", currentCharCount, maxCharCount)

        If currentCharCount > 0 Then
            ' Empty error provider
            ErrorProvider.SetError(txtMotivation, String.Empty)
        ElseIf currentCharCount = 0 Then
            ' Error provider
            ErrorProvider.SetError(txtMotivation, ProjectResources.frmMotivation_EmptyText)
        End If

        ' Set ok button
        cmdOK.Enabled = ValidateFields()
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        If ValidateFields() Then Me.Close()
    End Sub

    Private Sub txtMotivation_TextChanged(sender As Object, e As EventArgs) Handles txtMotivation.TextChanged
        UpdateCharCount()
    End Sub

    Private Function ValidateFields() As Boolean
        Return Not String.IsNullOrWhiteSpace(txtMotivation.Text)
    End Function

#End Region

End Class
