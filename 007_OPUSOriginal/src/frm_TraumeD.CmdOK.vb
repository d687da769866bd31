' Handles the trauma form's Print and OK buttons. OK saves the form record, then rebuilds the
' tooth-deviation journal rows linked to it. The record is edited in place or added as new, and a
' new record also gets a visible journal entry. All dental forms are then refreshed and the form
' closes. On any error a message is shown and the form stays open.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frm_TraumeD
    Inherits UI.General.frmBase

    Private Sub cmdPrint_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdPrint.Click
        PrintSkjema()
    End Sub


    Private Sub cmdOK_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdOK.Click
        Dim I As Short
        Dim ck As SnomedCTStat

        'OK pressed, update tables
        On Error GoTo ErrHandler

        ' Dates are compared as short-date values so the time of day is ignored. A record with ID
        ' above zero saved today is updated in place; an older record or ID 0 makes a new record.
        If ID > 0 And CDate(VB6.Format(UDato.Value, "Short Date")) = CDate(VB6.Format(Today, "short date")) Then
            Lagre2()
            rs.Update()
        Else
            rs.AddNew()
            Lagre2()

            rs.Fields("BID").Value = pubWID
            rs.Fields("PID").Value = GLBPID
            rs.Fields("RID").Value = pubCID
            rs.Fields("Dato").Value = Now
            rs.Update()

            objJr.rs.AddNew()

            objJr.rs.Fields("BID").Value = pubWID
            objJr.rs.Fields("PID").Value = GLBPID
            objJr.rs.Fields("RID").Value = pubCID
            objJr.rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance.ActiveUser.UserID
            objJr.rs.Fields("Dato").Value = Now
            objJr.rs.Fields("kode").Value = CShort(12101) 'traumedok
            objJr.rs.Fields("Status").Value = "T"
            objJr.rs.Fields("Fakturert").Value = 0
            ' The form record's ID is read after its Update, and stored in RefTBID to link this
            ' journal entry to it.
            objJr.rs.Fields("RefTBID").Value = rs.Fields("ID").Value
            objJr.rs.Fields("Tekst").Value = LoadResString(5771)
            objJr.rs.Update()

            ck = New SnomedCTStat(UpgradeSupport.AdoCon)
            ck.Snomed_UpdateStatFromID((objJr.rs.Fields("ID").Value), False, False)


        End If
        'Slett eksisterende tannavvik for dette skjema:
        Dim SqlStrJour As String = "DELETE FROM Journal WHERE Kode = " & 12100 & " AND RefTBID = " & rs.Fields("ID").Value
        ' Existing code-12100 rows for this record are deleted first, so saving again replaces the
        ' tooth rows instead of duplicating them.
        Dim Rowcount As Integer = 0
        sqlExecute(SqlStrJour, Rowcount, True)

        ' Six tooth boxes are checked, indexes 0 to 5; non-numeric or invalid entries are skipped
        ' without a message.
        For I = 0 To 5
            If IsNumeric(Tann.Item(I).Text) Then
                If ValidTooth(Tann.Item(I).Text) Then

                    objJr.rs.AddNew()

                    objJr.rs.Fields("BID").Value = pubWID
                    objJr.rs.Fields("PID").Value = GLBPID
                    objJr.rs.Fields("RID").Value = pubCID
                    objJr.rs.Fields("Dato").Value = Now
                    objJr.rs.Fields("Status").Value = "D"
                    objJr.rs.Fields("Skjult").Value = -1
                    objJr.rs.Fields("RefTBID").Value = rs.Fields("ID").Value
                    objJr.rs.Fields("Fakturert").Value = True
                    objJr.rs.Fields("Tann").Value = GetToothNr(Tann.Item(I).Text)
                    objJr.rs.Fields("Tekst").Value = LoadResString(5772)
                    objJr.rs.Fields("kode").Value = CShort(12100)
                    objJr.rs.Update()

                End If
            End If
        Next I
        Global.OPUS.Global.OpusGlobal.Instance.DoRefreshDentalForms(Nothing, False, False)
        MyBase.Close()
        Exit Sub
' Rows already written before the error are not undone.
ErrHandler:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
    End Sub
End Class
