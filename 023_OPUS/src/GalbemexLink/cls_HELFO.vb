' Holds the shared state of the cls_HELFO partial class and checks whether any settlement on an
' invoice must be stopped because of a patient's EEA coverage. The ADO connection Con is used by
' every query in the class, including those in SkrivNoTrygdSkjema09. IsBlockedForEea also refills
' eeaClaimContents with the content of the selected EEA document for each settlement it checks.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Collections.Generic
Imports System.Linq
Imports System.Xml

Imports System.Xml.Serialization
Imports OPUS.Fakturabasen
Imports OPUS.BusinessLogic.Helpers
Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.DA.ADO


Namespace GalbemexLink
Partial Public Class cls_HELFO

    Private Const file_behandlerkrav As String = "Behandlerkrav-2007-09-20-eksempel-fysio.xml"
    Private Const file_behandlerkravoutput As String = "BehandlerKrav__msghead_create_output.xml"


    Dim pubCID As Long
    Dim pubWID As Long
    ''' <summary>
    ''' The open ADO connection that every recordset in the class is opened on; it must be set
    ''' before any claim method runs.
    ''' </summary>
    Dim Con As ADODB.Connection

    Dim KravType As String
    Dim BID As Long
    Dim PID As Long
    Dim RID As Long
    Dim RefGuid As String

    Dim rsFakt As ADODB.Recordset     ' P201
    Dim rsTVRID As ADODB.Recordset     ' P301

    Dim SumKrav As Double
    Dim FraDato As DateTime
    Dim TilDato As DateTime

    Private _opusSettings As OPUS.Global.OpusSetting
    Private _galbemexSettings As OPUS.General.GroupSetting

    ''' <summary>
    ''' Returns True, after showing one error that lists every blocked claim, when the coverage lock
    ''' is active and at least one EEA patient on invoice faktID has a block reason; otherwise
    ''' returns False. issql is appended to the inner Journal filter as raw SQL, so it has to begin
    ''' with a connective such as AND.
    ''' </summary>
    Private Function IsBlockedForEea(faktID As Integer, issql As String) As Boolean
        ' eeaClaimContents is refilled on every call, keyed by settlement ID, even when the method
        ' then returns True.
        eeaClaimContents.Clear()
        Dim tvrpid As Int32 = FinnTVRPID(-32000)
        ' Selects settlements that share a fee code with a Journal row of the invoice, have no
        ' KredittGuid and a non-zero Regningtype, and hold a row coded 32000, 32001 or 22400; rows
        ' belonging to patient tvrpid are left out. BehDato is the earliest treatment date, and
        ' Dato is the date of the first such coded row by ID, used as the fallback.
        Dim sql As String = "SELECT TKassen.ID, TKassen.PID, Patient.BirthDate, Patient.PersonalNo, Patient.HasDNumber, Patient.LastName, Patient.FirstName, Patient.CustomerNo, " & _
             "(SELECT MIN(b.BehDato) FROM Journal b WHERE b.TVRID = TKassen.ID) AS BehDato, " & _
             "(SELECT TOP 1 s.Dato FROM Journal s WHERE s.TVRID = TKassen.ID AND s.Kode IN (32000, 32001, 22400) AND s.PID <> " & tvrpid & " ORDER BY s.ID) AS Dato " & _
             "FROM TKassen INNER JOIN Patient ON Patient.ActorID = TKassen.PID " & _
             "WHERE TKassen.ID IN (SELECT Journal.TVRID FROM Journal INNER JOIN Journal AS Journal_1 ON Journal.TVRID = Journal_1.TVRID WHERE Journal_1.FaktID = " & faktID & _
             " AND Journal_1.Kode = Journal.Kode AND Journal.PID <> " & tvrpid & issql & ") " & _
             "AND TKassen.KredittGuid IS NULL AND TKassen.Regningtype <> 0 " & _
             "AND EXISTS (SELECT 1 FROM Journal s WHERE s.TVRID = TKassen.ID AND s.Kode IN (32000, 32001, 22400) AND s.PID <> " & tvrpid & ")"
        Dim prbs As New List(Of EeaClaimFailure)
        Dim openDocumentsForPatients As New Dictionary(Of Integer, IList(Of EeaDocument))
        Dim rs As New ADODB.Recordset
        rs.Open(sql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        While Not rs.EOF
            Dim birthDate As DateTime? = Nothing
            If IsDate(rs.Fields("BirthDate").Value) Then birthDate = rs.Fields("BirthDate").Value
            Dim eeaStatus As EeaIdStatus = EeaIdStatusRule.FromPatient(birthDate, BStr(rs.Fields("PersonalNo").Value), rs.Fields("HasDNumber").Value <> 0)
            If eeaStatus = EeaIdStatus.Eea Then
                Dim treatmentDate As DateTime = If(IsDBNull(rs.Fields("BehDato").Value), rs.Fields("Dato").Value, rs.Fields("BehDato").Value)
                Dim patientId As Integer = CInt(rs.Fields("PID").Value)
                ' Open documents are fetched once per patient and cached, so a patient with
                ' several settlements needs only one lookup.
                If Not openDocumentsForPatients.ContainsKey(patientId) Then
                    openDocumentsForPatients(patientId) = (New OPUS.BusinessLogic.DA.ADO.NoPatientEeaDocumentAccessor).GetOpenDocuments(patientId)
                End If
                Dim selected = EeaClaimRules.SelectDocument(eeaStatus, openDocumentsForPatients(patientId), treatmentDate)
                If selected.Document IsNot Nothing Then
                    eeaClaimContents(CLng(BNum(rs.Fields("ID").Value))) = EeaClaimRules.GetContent(selected.Document, eeaStatus)
                End If
                ' Document content is stored even without a lock; block reasons are collected only
                ' while IsCoverageLockActive holds for today.
                If EeaRules.IsCoverageLockActive(eeaStatus, Date.Today) Then
                    Dim reason = EeaClaimRules.GetBlockReason(eeaStatus, openDocumentsForPatients(patientId), treatmentDate, Date.Today)
                    If reason IsNot Nothing Then
                        prbs.Add(New EeaClaimFailure With {.PatientName = LTStrTrim(rs.Fields("LastName").Value) & " " & LTStrTrim(rs.Fields("FirstName").Value),
                                                           .PatientNo = BStr(rs.Fields("CustomerNo").Value),
                                                           .TreatmentDate = treatmentDate, .Reason = reason})
                    End If
                End If
            End If
            rs.MoveNext()
        End While
        rs.Close()
        If prbs.Count = 0 Then Return False

        ' Restores the default cursor before the modal message, which lists name, customer number,
        ' treatment date (formatted dd.MM.yyyy) and reason for each blocked claim.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Global.OPUS.UI.General.UserMessage.ShowError(OPUS.BusinessLogic.Helpers.EeaMessages.ForClaimBlock(prbs, "dd.MM.yyyy"))
        Return True
    End Function


End Class
End Namespace
