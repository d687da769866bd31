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

    ''' <summary>
    ''' DBNull becomes 0; any other value is converted to Double (as 017's modGeneral.IfNullDouble).
    ''' </summary>
    Public Function IfNullDouble(ByRef Felt As Object) As Double
        If Not IsDBNull(Felt) Then Return CDbl(Felt) Else Return 0
    End Function


End Module
