Option Strict Off
Option Explicit On

Imports OPUS.UI.General

Partial Module modGeneral

    ''' <summary>
    ''' DBNull becomes an empty string; any other value is converted to String by late binding.
    ''' </summary>
    Public Function IfNullString(ByRef Felt As Object) As String
        If Not IsDBNull(Felt) Then
            IfNullString = Felt
        Else
            IfNullString = ""
        End If
    End Function


End Module
