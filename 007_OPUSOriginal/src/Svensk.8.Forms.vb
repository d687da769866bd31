Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of Svensk.8.vb; they wait for members of left-out code SetMakulerat.
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: DeleteReversedATB32005: BC30451 'SetMakulerat' is not declared.
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.Global

Partial Module Svensk
    Public Function DeleteReversedATB32005(ByVal lngOrgID As Integer, ByVal lngRestoredID As Integer, ByVal lngJrRestoredID As Integer, ByVal lngKode As Integer, ByVal strOrgText As String, ByVal bSignerad As Boolean) As Boolean
        Dim rs As New Recordset

        Dim txt = ""
        Dim JrRestoredID = 0
        Dim OrgKode = 0
        Dim JrOrg_ID = 0
        Dim JrRestored_ID = 0
        Dim ReSettConn As Connection

        Dim SQLString As String

        Dim RefTBID As Integer = -1
        Dim pid0 As Integer = FinnTVRPID(-oKodeTVRSluttRakning)

        SQLString = "Select ID, RefTBID " & _
                     "FROM Journal WHERE ID = " & lngOrgID

        rs.Open(SQLString, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        If Not rs.EOF Then
            RefTBID = rs.Fields("RefTBID").Value
        End If
        rs.Close()

        SQLString = "SELECT * FROM JRRestored " & _
                    "WHERE JrOrg_ID = (SELECT ID FROM Journal " & _
                    "WHERE OrgKode = 32005 AND InsuranceSystem = 200807 " & _
                    "AND RefTBID = " & RefTBID & " AND PID = " & pid0 & ")"

        rs.Open(SQLString, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            txt = rs.Fields("OrgText").Value
            JrRestoredID = rs.Fields("JrRestoredID").Value
            OrgKode = rs.Fields("OrgKode").Value
            JrOrg_ID = rs.Fields("JrOrg_ID").Value
            JrRestored_ID = rs.Fields("JrRestored_ID").Value
        End If

        rs.Close()
        rs = Nothing

        ReSettConn = New Connection
        ReSettConn.ConnectionString = AdoCon.ConnectionString
        ReSettConn.Open()

        ReSettConn.BeginTrans()

        ReSettConn.Execute("UPDATE Journal SET OrgKode = NULL, " & _
                            "Tekst = '" & Replace(strOrgText, "'", "''") & "', " & _
                            "Kode = " & lngKode & " " & _
                            "WHERE ID = " & lngOrgID)


        If Not bSignerad Then

            ReSettConn.Execute("DELETE FROM Journal WHERE ID = " & lngRestoredID)
        Else
            SetMakulerat(lngRestoredID, ReSettConn)

        End If


        ReSettConn.Execute("DELETE FROM JrRestored WHERE JrRestoredID = " & lngJrRestoredID)

        ReSettConn.Execute("UPDATE Journal SET OrgKode = NULL, " & _
                           "Tekst = '" & Replace(txt, "'", "''") & "', " & _
                           "Kode = " & OrgKode & " " & _
                           "WHERE ID = " & JrOrg_ID)
        If Not bSignerad Then

            ReSettConn.Execute("DELETE FROM Journal WHERE ID = " & JrRestored_ID)
        Else
            SetMakulerat(JrRestored_ID, ReSettConn)

        End If
        ReSettConn.Execute("DELETE FROM JrRestored WHERE JrRestoredID = " & JrRestoredID)

        ReSettConn.Execute("UPDATE SeDentalCareContractMessage SET Active = 1 WHERE SeDentalCareContractMessageID = " & RefTBID)

        ReSettConn.CommitTrans()
        ReSettConn.Close()
        Return True
    End Function
End Module
