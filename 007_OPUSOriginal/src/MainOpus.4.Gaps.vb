Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of MainOpus.4.vb; they wait for members of left-out code IsXrayLabb; what stands nowhere: Kassa, Pasient.
Imports ADODB
Imports OPUS.UI
Imports OPUS.UI.General
Imports OPUS.[Global]
Imports OPUS.Data.Main
Imports Rallavik.BusinessLogic
Imports ActiveReports
Imports OPUS.LIS
Imports OPUS.GalbemexLink
Imports OPUS.Kassa
Imports VBA = Microsoft.VisualBasic.Compatibility
Imports System.Drawing.Printing
Imports System.Linq

Partial Module MainOpus
    Public Sub StartHentPas()
        OpenSearchWindow(Nothing, ActorType.Pasient, True, True, SearchType.Normal)

    End Sub

    Public Sub CheckExaminationPurpose()
        Dim sSQL As String

        Dim rs As Object = New ADODB.Recordset
        Dim KodeTekst As String
        ' Only rows with no ExaminationPurpose yet are read, so an answered row is not asked
        ' again. Rows that are not X-ray lab codes stay empty and come back on every run.
        sSQL = "SELECT PID, Kode, CodeX,Fakturert, ExaminationPurpose, Fordeling,FKHon, Tekst, TakstIDText,Fordeling,betID, KretsID, Dato FROM Journal WHERE PID = " & GLBPID & " AND Kode = 25500 AND CodeX = 1 AND Fakturert = 0 AND Fordeling = 2 AND betID is NULL AND KretsID is NULL AND ExaminationPurpose is NULL  ORDER BY Dato"

        rs.Open(sSQL, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            While Not rs.EOF
                KodeTekst = DataKonv.IkkeNull(rs.Fields("TakstIDText").Value)

                If IsXrayLabb(KodeTekst) Then
                    'For bare røntgenlabber.. vis spørsmålet da om det er diagnsotisk eller ikke.. 
                    If UserMessage.ShowQuestion(String.Format(My.Resources.ProjectResources.DefineExaminationPurpose, rs.Fields("Tekst").Value, Format(rs.Fields("dato").Value, "Short Date"), Format(rs.Fields("dato").Value, "Short Time"))) = DialogResult.Yes Then
                        rs.Fields("ExaminationPurpose").Value = 1
                    Else
                        ' Answering "not diagnostic" moves the row to Fordeling 1 with no FKHon,
                        ' which takes it out of the Fordeling = 2 selection.
                        rs.Fields("ExaminationPurpose").Value = 0
                        rs.Fields("Fordeling").Value = "1"
                        rs.Fields("FKHon").Value = "0"
                    End If
                End If
                rs.Update()
                rs.MoveNext()
            End While
        End If
        rs.Close()

    End Sub
End Module
