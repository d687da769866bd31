' Left out: members moved unchanged out of JOURNAL1.11.vb; they wait for what stands nowhere: ISO3950.
Imports OPUS.Global
Imports OPUS.Global.OpusGlobal
Imports OPUS.Main
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Adapters
Imports OPUS.UI.General

Partial Module JOURNAL1
    Public Function Flater(ByVal tNr As Short, ByVal F1 As Boolean, ByVal F2 As Boolean, ByVal F3 As Boolean, ByVal F4 As Boolean, ByVal F5 As Boolean, Optional ByVal newSurfaceIndex As Integer = 0, Optional ByVal Code As Integer = 0) As String

        Dim ff As String = ""
        Dim sToothSurface As String = ""
        If OpusLang = OpusCountry.ISO3950 Then
            Return FlaterISO3950(tNr, F1, F2, F3, F4, F5, newSurfaceIndex)
        Else
            'Kontroller om ny løsning for flater skal benyttes
            If newSurfaceIndex >= 1024 Then

                ' Root-canal codes always return "r", whatever surfaces are marked or whatever
                ' newSurfaceIndex holds.
                If Code = 24400 Or Code = 12100 Or Code = 21500 Then 'Rotfylling pågår eller Rotfylling fullført
                    sToothSurface = "r"
                Else
                    sToothSurface = ToothSurfaceAdapter.GetSurfaceString(newSurfaceIndex, tNr)
                End If
                Return sToothSurface
            End If
            ' VB's And binds tighter than Or, so each test reads as (range A) Or (range B).
            ' Permanent and primary teeth of the same quadrant share one branch, e.g. 14–18 and
            ' 54–58.
            If tNr >= 14 And tNr <= 18 Or tNr >= 54 And tNr <= 58 Then 'Øvre molarer Utv. mesialt
                ' Letters are always appended in the fixed order of each branch, not in the order
                ' they were marked. For example, tooth 16 with F4 and F3 set gives "MO".
                If F4 Then 'Mesial
                    ff = ff & "M"
                End If
                If F3 Then 'Occlusal
                    ff = ff & "O"
                End If
                If F2 Then 'Distal
                    ff = ff & "D"
                End If
                If F1 Then 'Buccal
                    ff = ff & "B"
                End If
                If F5 Then 'Palatinal
                    ff = ff & "P"
                End If
            ElseIf tNr >= 11 And tNr <= 13 Or tNr >= 51 And tNr <= 53 Then 'Øvre fortenner Utv. mesialt
                If F4 Then 'Mesial
                    ff = ff & "M"
                End If
                If F2 Then 'Distal
                    ff = ff & "D"
                End If
                If F1 Then 'Buccal
                    ff = ff & "B"
                End If
                If F3 Then 'Incisalt
                    ff = ff & "I"
                End If
                If F5 Then 'Palatinal
                    ff = ff & "P"
                End If
            ElseIf tNr >= 21 And tNr <= 23 Or tNr >= 61 And tNr <= 63 Then 'Øvre fortenner Utv. distalt
                ' In the left-side quadrants (2x, 3x, 6x, 7x), F2 means mesial and F4 means
                ' distal, the reverse of the right side. For example, tooth 26 with F2 and F3 set
                ' gives "MO", and tooth 16 with the same flags gives "OD".
                If F2 Then 'Mesial
                    ff = ff & "M"
                End If
                If F4 Then 'Distal
                    ff = ff & "D"
                End If
                If F3 Then 'Incisalt
                    ff = ff & "I"
                End If
                If F1 Then 'Buccal
                    ff = ff & "B"
                End If
                If F5 Then 'Palatinal
                    ff = ff & "P"
                End If
            ElseIf tNr >= 24 And tNr <= 28 Or tNr >= 64 And tNr <= 68 Then 'Øvre molarer Utv. distalt
                If F2 Then 'Mesial
                    ff = ff & "M"
                End If
                If F3 Then 'Occlusal
                    ff = ff & "O"
                End If
                If F4 Then 'Distal
                    ff = ff & "D"
                End If
                If F1 Then 'Buccal
                    ff = ff & "B"
                End If
                If F5 Then 'Palatinal
                    ff = ff & "P"
                End If
            ElseIf tNr >= 44 And tNr <= 48 Or tNr >= 84 And tNr <= 88 Then 'Nedre molarer utvendig mesialt
                If F4 Then 'Mesial
                    ff = ff & "M"
                End If
                If F3 Then 'Occlusal
                    ff = ff & "O"
                End If
                If F2 Then 'Distal
                    ff = ff & "D"
                End If
                ' In the lower jaw F1 writes "L" and F5 writes "B", the reverse of the upper jaw's
                ' F1 "B" and F5 "P".
                If F1 Then 'Lingual
                    ff = ff & "L"
                End If
                If F5 Then 'Buccal
                    ff = ff & "B"
                End If
            ElseIf tNr >= 41 And tNr <= 43 Or tNr >= 81 And tNr <= 83 Then 'Nedre fortenner utvendig mesialt
                If F4 Then 'Mesial
                    ff = ff & "M"
                End If
                If F2 Then 'Distal
                    ff = ff & "D"
                End If
                If F3 Then 'Incisalt
                    ff = ff & "I"
                End If
                If F1 Then 'Lingual
                    ff = ff & "L"
                End If
                If F5 Then 'Buccal
                    ff = ff & "B"
                End If
            ElseIf tNr >= 31 And tNr <= 33 Or tNr >= 71 And tNr <= 73 Then 'Nedre fortenner utvendig distalt
                If F2 Then 'Mesial
                    ff = ff & "M"
                End If
                If F4 Then 'Distal
                    ff = ff & "D"
                End If
                If F3 Then 'Incisalt
                    ff = ff & "I"
                End If
                If F1 Then 'Lingual
                    ff = ff & "L"
                End If
                If F5 Then 'Buccal
                    ff = ff & "B"
                End If
            ElseIf tNr >= 34 And tNr <= 38 Or tNr >= 74 And tNr <= 78 Then 'Nedre molarer utvendig distalt
                If F2 Then 'Mesial
                    ff = ff & "M"
                End If
                If F3 Then 'Occlusal
                    ff = ff & "O"
                End If
                If F4 Then 'Distal
                    ff = ff & "D"
                End If
                If F1 Then 'Lingual
                    ff = ff & "L"
                End If
                If F5 Then 'Buccal
                    ff = ff & "B"
                End If
            End If
            ' Tooth numbers outside every range, such as 19 or 0, return "" even when surfaces are
            ' marked.
            Return ff

        End If
    End Function
End Module
