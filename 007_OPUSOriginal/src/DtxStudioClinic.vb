Imports System.Text
Imports OPUS.UI.General
Imports OPUS.Global
Partial Public Class DtxStudioClinic


    Private Function GetFormattedDate(ByVal birthDate As Date) As String
        Return birthDate.ToString("yyyy-MM-dd")
    End Function

End Class
