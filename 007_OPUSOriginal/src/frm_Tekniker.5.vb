Option Compare Text
Imports ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class frm_Tekniker
    Inherits OPUS.UI.General.frmBase



    ''' <summary>
    ''' This returns "" for anything that is not a date. Otherwise it returns the short date with
    ''' every slash replaced by a dot, so dd/MM/yyyy becomes dd.MM.yyyy. Cultures that already use
    ''' dots or dashes pass through unchanged.
    ''' </summary>
    Public Function dFormat(ByRef Dato As Object) As String
        On Error Resume Next
        If IsDate(Dato) Then
            dFormat = VB6.Format(Dato, "Short Date")
            dFormat = Replace(dFormat, "/", ".")
        Else
            dFormat = ""
        End If
    End Function

End Class
