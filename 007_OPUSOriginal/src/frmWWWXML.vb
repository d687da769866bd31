' Shows in the embedded browser the address held in strXML, set before loading.
Imports VB = Microsoft.VisualBasic
Public Class frmWWWXML
    Public strXML As String
    Private Sub frmWWWXML_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        WebBrowser1.Navigate(strXML)
    End Sub
End Class
