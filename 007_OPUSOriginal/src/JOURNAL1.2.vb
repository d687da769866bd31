Option Strict Off
Option Explicit On

Imports OPUS.General
Imports System.Reflection
Imports OPUS.Global
Imports OPUS.BusinessLogic.Migrated.OPUS.General
Imports Microsoft.VisualBasic.Compatibility

Partial Public Module JOURNAL1
    ''' <summary>
    ''' The first index is the tooth number and the second is surface 1-5.
    ''' </summary>
    Public TArr(,) As Boolean



    ''' <summary>
    ''' Returns False for any code not listed here. Code 29400 counts only when OpusLang is 2.
    ''' </summary>
    Public Function RateUsesNoOf(ByVal lngKode As Integer) As Boolean
        Select Case lngKode
            Case 24100, 25200, 25500, 29393, 29350, 29330, 29394, 29395, 29396
                RateUsesNoOf = True
            Case 29400
                If OpusLang = 2 Then
                    RateUsesNoOf = True
                End If
            Case 24000, 24001, 24200, 24300, 25000
                RateUsesNoOf = True
        End Select
    End Function


    Public Function NoOfSurfaces(ByVal rs As ADODB.Recordset) As Short
        '   Returns the No of surfaces that a treatment concerns

        Dim lngSur As Short
        Dim i As Short

        On Error Resume Next

        For i = 1 To 5
            ' The surface flags are read from the fields Fl1 to Fl5 of the current record.
            If IkkeNullBool(rs.Fields("Fl" & CStr(i)).Value) Then lngSur += 1
        Next i

        ' A treatment with no surfaces ticked still counts as one surface, and all five ticked
        ' counts as four. The result is therefore always 1-4.
        If lngSur = 0 Then
            NoOfSurfaces = 1
        ElseIf lngSur = 5 Then
            NoOfSurfaces = 4
        Else ' 1-4 flater
            NoOfSurfaces = lngSur
        End If

    End Function



End Module
