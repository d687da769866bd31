' Loads the FKassen rows for one FKID into the shared rs recordset, then tallies codes 34 and 35
' across each row's twelve code slots. If nothing matches, it warns and stops before counting.
Imports OPUS.UI.General

Partial Public Class rptTVR99
    Inherits DataDynamics.ActiveReports.ActiveReport
	
    Private Sub OpenRS(ByVal lngTVRID As Long, ByVal lngPid As Long)
        Dim strSQL As String
        Dim rsKasse As ADODB.Recordset
        Dim intFinnes As Integer
        Dim intFinnes35 As Integer
        ' A nonzero State means rs is still open from an earlier call.
        If rs.State Then
            rs.Close()
        End If
        ' A zero lngPid drops the PID filter.
        If lngPid Then
            strSQL = "SELECT * FROM FKassen WHERE PID = " & lngPid & " AND FKID=" & lngTVRID & " ORDER BY Side"
        Else
            strSQL = "SELECT * FROM FKassen WHERE FKID=" & lngTVRID & " ORDER BY Side"
        End If
        rs.Open(strSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        rs.ActiveConnection = Nothing

        If rs.EOF Then
            UserMessage.ShowWarning("TVR Saknas.")
            Exit Sub
        End If
        rsKasse = New ADODB.Recordset
        ' A separate forward-only pass over the same query does the counting, leaving rs
        ' untouched.
        rsKasse.Open(strSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rsKasse.EOF Then
            While Not rsKasse.EOF
                For i As Integer = 0 To 11
                    ' int34 and int35 are not reset here, so they add to whatever they held before
                    ' the call.
                    Select Case DataKonv.IkkeNullTall(rsKasse.Fields("dKode" & i).Value)
                        Case 34
                            If DataKonv.IkkeNull(rsKasse.Fields("dTann" & i).Value) <> "" Then
                                intFinnes = intFinnes + 1
                            End If
                            int34 = int34 + 1
                        Case 35
                            If DataKonv.IkkeNull(rsKasse.Fields("dTann" & i).Value) <> "" Then
                                intFinnes35 = intFinnes35 + 1
                            End If
                            int35 = int35 + 1
                    End Select
                Next i
                rsKasse.MoveNext()
            End While
        End If
        rsKasse.Close()
        rsKasse = Nothing
        ' A code with no filled dTann becomes 2: three empty code-34 slots give 2, while one
        ' filled slot keeps 3.
        If int34 > 0 And intFinnes = 0 Then
            int34 = 2
        End If
        If int35 > 0 And intFinnes35 = 0 Then
            int35 = 2
        End If

    End Sub

End Class
