Imports ADODB
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.Original.modDigitalNorrador.DicomLink
Imports OPUS.UI
Imports OPUS.UI.General
Imports OPUS.Global
''' <summary>
''' Sends the current patient to Viper over DDE and starts Viper first if no Viper window can be
''' activated.
''' </summary>
Partial Public Class clsViper
    ' Viper

    ' DDE Callback function
    Private Sub DdeCallback(ByVal uType As Integer, ByVal uFmt As Integer, _
    ByVal hConv As Integer, _
    ByVal hszString1 As Integer, ByVal hszString2 As Integer, _
    ByVal hData As Integer, ByVal dwData1 As Integer, _
    ByVal dwData2 As Integer)

    End Sub
End Class

''' <summary>
''' Hands the current patient to VixWin, either on the command line or, in the older method, through
''' DDE.
''' </summary>
Partial Public Class clsVixWin
    ' VixWin


    ' DDE Callback function
    Private Sub DdeCallback(ByVal uType As Integer, ByVal uFmt As Integer, _
    ByVal hConv As Integer, _
    ByVal hszString1 As Integer, ByVal hszString2 As Integer, _
    ByVal hData As Integer, ByVal dwData1 As Integer, _
    ByVal dwData2 As Integer)

    End Sub

End Class

Partial Public Class clsDexis
End Class
