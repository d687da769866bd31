Option Strict Off
Option Explicit On
' Journal's new line (InitNyJrLn) puts the marked
' teeth into the line editor's tooth list, opens the examination forms and prints the Finnish SV3 form.
Partial Module JOURNAL1

    ' A tooth's marked surfaces hold both crown surfaces (bits below 1024, the five surfaces) and root surfaces (bits 1024
    ' and up, ToothSurfaceAdapter's): the two parts are handed back, each for a line of its own.
    Public Function IsCombiSelectionSurfaceAndRoot(ByVal surfaceIndex As Integer, ByRef crownIndex As Integer, ByRef rootIndex As Integer) As Boolean
        crownIndex = surfaceIndex And 1023
        rootIndex = surfaceIndex And Not 1023
        Return crownIndex <> 0 AndAlso rootIndex <> 0
    End Function

    ' One tooth of the new line in the editor's tooth list: its name and surfaces (Flater) as the line shows them, the five
    ' marked surfaces (TArr) as the old surface string SaveData reads ("2" marks FLn) and the surface index it stores. The
    ' surfaces count only for codes at the surface level (Tannivå 3); a root part (isCombi, 1024 and up) has no crown
    ' surfaces.
    Public Sub AddComboBoxToothItem(ByVal tooth As Short, ByVal form As frmJrLinje, ByVal level As Short, ByVal surfaceIndex As Integer, ByVal isCombi As Boolean)
        Dim markedSurfaces(5) As Boolean
        Dim oldSurface As String = ""
        Dim surfaces As String = ""
        If level = 3 Then
            If Not (isCombi AndAlso surfaceIndex >= 1024) Then
                For n As Short = 1 To 5
                    markedSurfaces(n) = TArr(tooth, n)
                    oldSurface = oldSurface & IIf(markedSurfaces(n), "2", "0")
                Next
            End If
            surfaces = Flater(tooth, markedSurfaces(1), markedSurfaces(2), markedSurfaces(3), markedSurfaces(4), markedSurfaces(5), surfaceIndex, form.GrpCode)
        Else
            surfaceIndex = 0
        End If
        form.cboTn.Items.Add(New frmJrLinje.comboItemMarkedTeeth(Trim(GetToothName(tooth) & " " & surfaces) & " ", oldSurface, surfaceIndex))
    End Sub

    ' The Finnish SV3 examination form just saved, printed as the journal's SV3 print menu prints it (Swedish reports when
    ' the program speaks Swedish).
    Public Sub PrintKelaSV3(ByVal examinationFormId As Integer)
        modFinsk.PrintSv3Reports(examinationFormId, Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName.Equals("sv"), Nothing, Nothing)
    End Sub

End Module

' The examination form Journal's new line opens for code 22250: a new specific examination, which the forms' constructors
' take as form ID 0 ("0 starts a new report").
Public Enum ExaminationFormType
    UNDERSOKNADSPECIFIK = 0
End Enum
