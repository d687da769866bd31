' Builds a NoTrygd claim form for the settlement behind a journal entry, in a form-25 and a
' form-26 variant that differ only in which SkrivNoTrygdSkjema method they call. Each one resolves
' the entry's TVRID, reads the matching TKassen bill, finds the settlement's journal row with code
' 32000, 32001 or 22400, and passes that row on with a credit flag taken from KredittGuid. The
' BehandlerKrav handler is threaded through and returned on every path, so callers get it back
' whether or not a form was written, and failures only show a message.
Imports Rallavik.Core
Imports System
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports OPUS.UI.General
Imports Borland.Data.Provider
Imports ADODB
Imports MessageTools_v1
Imports Helfo.NoTrygd
Imports NoTrygd.InfoTrygdService
Imports RALLAVIK.GalbemexLink
Imports System.ServiceModel
Imports ChilkatSoft
Imports ClientCore
Imports System.Security.Cryptography.X509Certificates
Imports NoTrygd.Melding
Imports NoTrygd.Faktura
Imports RALLAVIK.Helfo.NoTrygd.JP

Namespace OPUS.Helfo


    Partial Public Class cls_HELFO

        ''' <summary>
        ''' The jrID argument is used only to find the settlement; the form is written for the
        ''' journal row found below, which overwrites jrID.
        ''' </summary>
        Public Function SkrivNoTrygdRegning25(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler
            On Error GoTo errHandler
            Dim sSQL As String
            Dim TvrID As Integer
            Dim rsTmp As ADODB.Recordset
            sSQL = "SELECT TVRID FROM Journal WHERE ID = " & jrID
            TvrID = BNum(sqlGetNumber(sSQL, True, Nothing))
            ' A TVRID lookup of 0 means the entry has no settlement, so nothing is written and the
            ' handler goes back untouched.
            If TvrID = 0 Then UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ") : Return BehandlerKrav

            rsTmp = New ADODB.Recordset
            sSQL = "SELECT * FROM TKassen WHERE ID = " & TvrID
            rsTmp.Open(sSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            If Not rsTmp.EOF Then
                ' Rows whose PID equals FinnTVRPID(-32000) are left out; if no row matches, jrID
                ' ends at 0 or less and no form is written even though the bill exists.
                sSQL = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TvrID & " AND PID <> " & FinnTVRPID(-32000)
                jrID = BNum(sqlGetNumber(sSQL, True, Nothing))
                If jrID > 0 Then
                    ' Bill type 0 gets no claim, and BehandlerKrav goes back unchanged.
                    If CInt(rsTmp.Fields("Regningtype").Value) = 0 Then rsTmp.Close() : Return BehandlerKrav
                    ' A non-null KredittGuid makes the last argument True, so the bill is handed
                    ' on as a credit; a null one passes False.
                    If Not IsDBNull(rsTmp.Fields("KredittGuid").Value) Then
                        BehandlerKrav = SkrivNoTrygdSkjema25(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                    Else
                        BehandlerKrav = SkrivNoTrygdSkjema25(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                    End If
                End If
            Else
                UserMessage.ShowError("Fant ikke tilhørende regning")
            End If
            ' Reached after a written form, a missing journal row or a missing bill; the
            ' bill-type-0 exit closes the recordset itself before returning.
            rsTmp.Close()
            rsTmp = Nothing
            SkrivNoTrygdRegning25 = BehandlerKrav
            Exit Function
' Any runtime error is shown here, and BehandlerKrav goes back.
errHandler:
            UserMessage.ShowError(Err.Description)
            LukkRecordset(rsTmp)
            SkrivNoTrygdRegning25 = BehandlerKrav
        End Function


        ''' <summary>
        ''' Same steps as SkrivNoTrygdRegning25, but the found journal row goes to
        ''' SkrivNoTrygdSkjema26.
        ''' </summary>
        Public Function SkrivNoTrygdRegning26(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False) As BehandlerKravHandler
            On Error GoTo errHandler
            Dim sSQL As String
            Dim TvrID As Integer
            Dim rsTmp As ADODB.Recordset
            sSQL = "SELECT TVRID FROM Journal WHERE ID = " & jrID
            TvrID = BNum(sqlGetNumber(sSQL, True, Nothing))
            If TvrID = 0 Then UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ") : Return BehandlerKrav

            rsTmp = New ADODB.Recordset
            sSQL = "SELECT * FROM TKassen WHERE ID = " & TvrID
            rsTmp.Open(sSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            If Not rsTmp.EOF Then
                sSQL = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TvrID & " AND PID <> " & FinnTVRPID(-32000)
                jrID = BNum(sqlGetNumber(sSQL, True, Nothing))
                If jrID > 0 Then
                    If CInt(rsTmp.Fields("Regningtype").Value) = 0 Then rsTmp.Close() : Return BehandlerKrav
                    ' As in the form-25 variant, the credit flag follows whether KredittGuid is
                    ' non-null.
                    If Not IsDBNull(rsTmp.Fields("KredittGuid").Value) Then
                        BehandlerKrav = SkrivNoTrygdSkjema26(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                    Else
                        BehandlerKrav = SkrivNoTrygdSkjema26(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                    End If
                End If
            Else
                UserMessage.ShowError("Fant ikke tilhørende regning")
            End If
            rsTmp.Close()
            rsTmp = Nothing
            SkrivNoTrygdRegning26 = BehandlerKrav
            Exit Function
errHandler:
            ' Runtime errors end here as in the form-25 variant: the message is shown, the
            ' recordset is closed with LukkRecordset, and the handler is returned as passed in or
            ' as last set.
            UserMessage.ShowError(Err.Description)
            LukkRecordset(rsTmp)
            SkrivNoTrygdRegning26 = BehandlerKrav
        End Function

    End Class
End Namespace
