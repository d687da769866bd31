Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of modPerio.vb; PrintPerio and PrintParod wait for clsPerio's print members (clsPerio.Forms.vb). s7-k: StartPerio builds again in modPerio.vb.
' Re-checked s7-T (with today's forms in): 2 wait, none compiles yet; first errors: PrintPerio: BC30456 'PrintEpicriseVisualTeeth' is not a member of 'clsPerio'; PrintParod: BC30456 'PrintParod' is not a member of 'clsPerio'.
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Partial Module modPerio

    Public Function PrintPerio(ByVal PID As Integer, Optional ByVal bShowFurc1525 As Boolean = True, Optional ByVal bViseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = Nothing) As String

        On Error Resume Next

        PrintPerio = ""
        Dim rec As New Recordset
        Dim sSQL As String
        Dim bCont As Boolean
        Dim lSPID As Integer
        Dim dLsTime As Date
        Dim bRTB As Boolean
        Dim lRTB As Integer
        Dim bSp As Boolean
        Dim i As Integer

        sSQL = "SELECT * FROM Journal WHERE PID = " & GLBPID & " ORDER BY Dato DESC"
        rec.Open(sSQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)


        If Not rec.EOF Then
            ' Walks the journal newest first. The first 22151 or 22150 row with a positive RefTBID
            ' fixes lRTB. The loop stops at the newest 22150 row with a positive RefTBID, whose
            ' date becomes the lower bound for the 27000 search.
            While Not bCont
                If rec.Fields("kode").Value = 22151 Then 'Perioscore, RefTBId = Endo
                    If rec.Fields("RefTBID").Value > 0 Then
                        If Not bRTB Then
                            bRTB = True
                            lRTB = CInt(rec.Fields("RefTBID").Value)
                        End If
                    End If
                ElseIf rec.Fields("kode").Value = 22150 Then 'Perio med endo
                    If rec.Fields("RefTBID").Value > 0 Then
                        lSPID = CInt(rec.Fields("ID").Value)
                        dLsTime = CDate(rec.Fields("Dato").Value)
                        If Not bRTB Then
                            bRTB = True
                            lRTB = CInt(rec.Fields("RefTBID").Value)
                        End If
                        bCont = True
                        Exit While
                    End If
                End If
                rec.MoveNext()
                ' Reaching the end without such a 22150 row warns and returns "", so nothing is
                ' printed.
                If rec.EOF Then
                    UserMessage.ShowWarning(LoadResString(3901))
                    Exit Function
                End If
            End While
        Else
            UserMessage.ShowWarning(LoadResString(3901))
            Exit Function
        End If

        Dim bFoundSp As Boolean
        Dim lSp As New System.Collections.ArrayList

        If bCont Then
            ' "Dato >" is strict, so a 27000 row with exactly the same timestamp as the 22150 row
            ' is not picked up. Rows come oldest first, so they are printed in journal order.
            sSQL = "SELECT * FROM Journal WHERE PID = " & GLBPID & " AND Dato > '" & VB6.Format(dLsTime, "mm-dd-yyyy") & " " & VB6.Format(dLsTime, "hh:mm:ss") & "' and Kode = " & 27000 & " ORDER BY Dato"
            If rec.State <> ADODB.ObjectStateEnum.adStateClosed Then rec.Close()
            rec.Open(sSQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            bCont = False

            If Not rec.EOF Then

                While Not rec.EOF
                    lSPID = CInt(rec.Fields("ID").Value)
                    dLsTime = CDate(rec.Fields("Dato").Value)
                    ' Each 27000 row's RefTBID is the perio ID to print.
                    prnPerioID = CInt(rec.Fields("RefTBID").Value)
                    bFoundSp = True
                    lSp.Add(prnPerioID)
                    rec.MoveNext()
                End While

            End If

        End If

        Dim objPerio As clsPerio

        If bFoundSp Then
            For i = 0 To lSp.Count - 1
                prnPerioID = CInt(lSp(i))
                objPerio = New clsPerio
                ' Only opEpicriseVisualTeeth uses the visual-teeth layout. Any other print type
                ' prints the ordinary epicrisis.
                Select Case ParodPrintType
                    Case clsUOPeriodontal.EnumParodPrintType.opEpicriseVisualTeeth
                        objPerio.PrintEpicriseVisualTeeth(prnPerioID, lRTB, bShowFurc1525, bViseu, varIntMissingTeeth)
                    Case Else
                        objPerio.PrintEpikrise(prnPerioID, lRTB, bShowFurc1525, bViseu, varIntMissingTeeth)
                End Select

                GLBLong = prnPerioID
                GLBLongEndo = lRTB
                ' Every pass looks up the same lRTB, so the returned name is the same on each
                ' pass. It stays "" when no 27000 row follows.
                PrintPerio = FinnSpesialist(lRTB)
                objPerio.Flush()
                objPerio = Nothing
            Next

        End If

        If rec.State <> ADODB.ObjectStateEnum.adStateClosed Then rec.Close()
        rec = Nothing

        CheckLogOutState()

    End Function

    Public Sub PrintParod(Optional ByVal lngPerioID As Integer = -1, Optional ByVal bShowFurc1525 As Boolean = True, Optional ByVal bViseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = Nothing)

        Dim objPerio As New clsPerio
        objPerio.PrintParod(lngPerioID, bShowFurc1525, bViseu, varIntMissingTeeth)
        objPerio.Flush()

        CheckLogOutState()

    End Sub

End Module
