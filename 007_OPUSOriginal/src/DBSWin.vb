Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Module DBSWin

    Const MaxLenName As Short = 30
    Const MaxLenNr As Short = 20

    Dim strIntegrationFile As String
    Dim strDBSWin As String

    Dim strID As String
    Dim strName As String
    Dim strFirstName As String
    Dim strBirthDate As String

    Dim strMsg As String


End Module
