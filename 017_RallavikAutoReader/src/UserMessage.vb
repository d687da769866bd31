Imports System
Imports System.Windows.Forms

Module UserMessage

    ''' <summary>
    ''' Built once when the module is first used, and shared as the caption of all three dialogs.
    ''' </summary>
    Private _resOpusCaption As String = _
        String.Format("{0} {1}", Application.ProductName, Application.ProductVersion)

    ''' <summary>
    '''     Shows a information letting the user know that "something" has taken place.
    ''' </summary>
    ''' <param name="text">The text to show as information.</param>
    ''' <remarks></remarks>
    Public Sub ShowInformation(ByVal text As String)
        ' MessageBox.Show is modal; the calling thread waits until the user closes the dialog.
        MessageBox.Show(text, _
        _resOpusCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    '''     Shows a warning to the user,
    ''' </summary>
    ''' <param name="text">The text to show as warning.</param>
    ''' <remarks></remarks>
    Public Sub ShowWarning(ByVal text As String)
        MessageBox.Show(text, _
        _resOpusCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>
    '''     Shows an error, something went wrong, to the user.
    ''' </summary>
    ''' <param name="text">The text to show as error.</param>
    ''' <remarks></remarks>
    Public Sub ShowError(ByVal text As String)
        MessageBox.Show(text, _
        _resOpusCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

End Module
