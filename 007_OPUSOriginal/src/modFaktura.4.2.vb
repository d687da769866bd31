Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports OPUS.[Global]
Imports log4net
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module modFaktura



    Private Function GetPrefixP(ByVal rs As ADODB.Recordset) As String
        GetPrefixP = ""
        ' Returns "P-" only when PL is True, and an empty string otherwise.
        If rs.Fields("PL").Value = True Then GetPrefixP = "P-"
    End Function

End Module
