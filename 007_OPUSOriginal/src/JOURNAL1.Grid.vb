' JOURNAL1.IsPrintoutRecord, which Journal's grid fill (ProcessJournalRow) calls (the competing copy in
' JOURNAL1.DeleteAndRollBack.Competing.vb stays out with its file).
Option Strict Off
Option Explicit On
Imports OPUS.General
Imports System.Reflection
Imports OPUS.Global
Imports OPUS.BusinessLogic.Migrated.OPUS.General
Imports Microsoft.VisualBasic.Compatibility

Partial Module JOURNAL1

    ''' <summary>
    ''' Decides from the journal code whether a row is a printout, with language, contact type and
    ''' codeY weighing in only for the last two cases; any code not listed stays False.
    ''' </summary>
    Public Function IsPrintoutRecord(ByVal lngCode As Integer, Optional ByVal intContactType As Short = eContactType.eNormal, Optional ByVal codeY As Integer = 0) As Boolean

        Dim RecPrint As Boolean = False

        Select Case lngCode
            Case 22000 To 22999
                RecPrint = True
            Case 32100
                RecPrint = True
            Case 22804
                RecPrint = True
            Case 29370
                RecPrint = True
            Case 29390
                RecPrint = True
            Case 29398
                RecPrint = True
            Case 29388
                RecPrint = True
            Case 29389
                RecPrint = True
            Case 29399
                RecPrint = True
            Case 29392
                RecPrint = True
            Case 32001, 32005
                ' 32001 and 32005 count only outside Norwegian and Swedish, and not for a
                ' replacement-plan patient, whose contact type is stored negated (-32000), hence
                ' the minus.
                If OpusLang <> eLanguage.Norwegian And OpusLang <> eLanguage.Swedish Then
                    If intContactType <> -eContactType.eReplacePlan Then
                        RecPrint = True
                    End If
                End If
            ' Code 3100 with codeY 2 is a printout; with codeY 0 it is not.
            Case 3100
                'Extra print only if codeY (stk) > 0
                If codeY > 0 Then RecPrint = True
        End Select

        IsPrintoutRecord = RecPrint

    End Function


End Module
