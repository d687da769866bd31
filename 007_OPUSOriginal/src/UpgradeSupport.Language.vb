' pubLanguage (frmTannlegevakt.GetPatGruppe compares it, upper-cased, with "NORSK"): the name of the language whose
' index OpusLang gives (Denmark 0, Norway 1, Sweden 2, Finland 3, Holland 4).
Partial Module UpgradeSupport
    Public ReadOnly Property pubLanguage() As String
        Get
            Select Case OpusLang
                Case 0
                    Return "Dansk"
                Case 1
                    Return "Norsk"
                Case 2
                    Return "Svenska"
                Case 3
                    Return "Suomi"
                Case 4
                    Return "Nederlands"
                Case Else
                    Return "English"
            End Select
        End Get
    End Property
End Module
