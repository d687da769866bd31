Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Friend Module DentalVision


    Const MaxLenName As Short = 32
    Const MaxLenNr As Short = 20

    Dim strIntegrationFile As String
    Dim strDentalVision As String

    Dim strIDNr As String
    Dim strNr As String
    Dim strName As String
    Dim strVorn As String
    Dim strStr As String
    Dim strPlz As String
    Dim strOrt As String
    Dim strGeb As String
    Dim strLand As String
    Dim strTeleHome As String
    Dim strTeleWork As String
    Dim strTelefax As String
    Dim strSocialID As String

    Dim strGroup As String

    Dim strSex As New VB6.FixedLengthString(1)

    Public Declare Function DVActivate Lib "dvapi32.dll" () As Integer
    Public Declare Function DVBgActivate Lib "dvapi32.dll" () As Integer


    ''' <summary>
    ''' Only 1157 gets its own text; any other number is shown as "Returned #n".
    ''' </summary>
    Private Function ErrString(ByVal lngErrorNumber As Integer) As String

        Select Case lngErrorNumber
            Case 1157
                ErrString = "One of the library files needed to run this application cannot be found."
            Case Else
                ErrString = "Returned #" & lngErrorNumber
        End Select

    End Function

End Module
