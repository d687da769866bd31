''' <summary>
''' For 006's frmRemittanceResponse, which builds the journal's findings and treatments as text: the classic
''' program's resource strings and tooth-surface text, which stand in Friend modules (UpgradeSupport.LoadResString,
''' JOURNAL1.Flater), for the WPF screens.
''' </summary>
Public Class WPFHelperClass

    Public Shared Function CallLoadResString(ByVal resNo As Integer) As String
        Return UpgradeSupport.LoadResString(resNo)
    End Function

    Public Shared Function CallFlater(ByVal tNr As Short, ByVal F1 As Boolean, ByVal F2 As Boolean, ByVal F3 As Boolean, ByVal F4 As Boolean, ByVal F5 As Boolean, Optional ByVal newSurfaceIndex As Integer = 0, Optional ByVal Code As Integer = 0) As String
        Return JOURNAL1.Flater(tNr, F1, F2, F3, F4, F5, newSurfaceIndex, Code)
    End Function
End Class
