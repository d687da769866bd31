' Form for viewing, setting and deleting the receipt status (ApprecStatus) of the response message
' tied to one payment record, working directly on an open ADO connection. The constructor stores
' the connection and payment ID, and Load calls HentData. HentData fills the payment number,
' message GUID and status options, and it is also called again after each edit to refresh them.
' The set handler writes status 1, 2 or 3 through the shared rsAppRec recordset, and the delete
' handler removes the response and link rows with direct SQL.
Imports ADODB
Imports OPUS.UI.General

Namespace GalbemexLink
Public Class frm_FakeAppRec

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Close()
    End Sub

#Region " Private Variables "

    Private Con As Connection
    Private FaktID As Long
    ''' <summary>
    ''' Shared by HentData and the set handler: after HentData it is either on the joined
    ''' link/response row or at EOF, and the set handler uses EOF to choose between inserting and
    ''' updating.
    ''' </summary>
    Private rsAppRec As Recordset

#End Region

#Region " Public RSInit "

    Public Sub New(ByVal _Con As Connection, ByVal _FaktID As Long)
        InitializeComponent()
        Con = _Con
        FaktID = _FaktID
    End Sub

    Private Sub frm_FakeAppRec_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HentData()
    End Sub

#End Region


#Region " Private HentData() "

    Private Sub HentData()
        ' Any pending edit is cancelled before the earlier recordset is closed, so a refresh
        ' starts from a fresh query.
        If rsAppRec IsNot Nothing AndAlso rsAppRec.State <> ObjectStateEnum.adStateClosed Then
            If rsAppRec.EditMode <> EditModeEnum.adEditNone Then rsAppRec.CancelUpdate()
            rsAppRec.Close()
        End If
        rsAppRec = New Recordset
        rsAppRec.Open("SELECT lnkBetalingEDI.*, NoNAVResponseMessage.ApprecStatus FROM lnkBetalingEDI INNER JOIN NoNAVResponseMessage ON lnkBetalingEDI.MessageGUID = NoNAVResponseMessage.RefToParentGUID WHERE (lnkBetalingEDI.BetalingID = " & FaktID & ")", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        ' No response row exists, so the options are cleared and delete is disabled. The GUID of
        ' the newest link row (highest ID) is still shown so that Set can create a response for
        ' it.
        If rsAppRec.EOF Then
            txtFaktNr.Text = FaktNrAvID(FaktID)
            txtGuid.Text = ""
            opt_Avvist.Checked = False
            opt_Feil.Checked = False
            opt_OK.Checked = False
            cmdApprecDelete.Enabled = False

            Dim rsTmp As New Recordset
            rsTmp.Open("SELECT ID, MessageGUID FROM lnkBetalingEDI WHERE (BetalingID = " & FaktID & ") ORDER BY ID DESC", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not rsTmp.EOF Then
                txtGuid.Text = mod_Misc.BStr(rsTmp.Fields("MessageGUID").Value)
            Else
                txtGuid.Text = ""
            End If
            rsTmp.Close()
        Else
            txtFaktNr.Text = FaktNrAvID(FaktID)
            txtGuid.Text = mod_Misc.BStr(rsAppRec.Fields("MessageGUID").Value)
            ' A null status becomes 0, which matches no case. The codes 1 OK, 2 Avvist and 3 Feil
            ' are the same ones the set handler writes.
            Select Case IIf(IsDBNull(rsAppRec.Fields("ApprecStatus").Value), 0, rsAppRec.Fields("ApprecStatus").Value)
                Case 1
                    opt_OK.Checked = True
                Case 2
                    opt_Avvist.Checked = True
                Case 3
                    opt_Feil.Checked = True
            End Select
            cmdApprecDelete.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns the payment's No column for the given ID, or 0 when no payment row has that ID.
    ''' </summary>
    Private Function FaktNrAvID(ByVal FaktId As Long) As Long
        Dim rs As New Recordset
        rs.Open("Select [No] From Betaling Where ID=" & FaktId, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            FaktNrAvID = rs.Fields("No").Value
        Else
            FaktNrAvID = 0
        End If
        rs.Close()
    End Function

#End Region

#Region " SLETT APPREC "

    Private Sub cmdApprecDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApprecDelete.Click
        Try
            Dim rsTmp As New Recordset
            rsTmp.Open("Select * From NoNAVResponseMessage Where RefToParentGUID='" & Replace(txtGuid.Text, "'", "''") & "'", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not rsTmp.EOF Then
                ' A response row with a non-null xmlMessage is refused with a message. Otherwise
                ' the response rows for the GUID and every link row for this payment are deleted.
                If Not IsDBNull(rsTmp.Fields("xmlMessage").Value) Then
                    UserMessage.ShowInformation("Man kan ikke slette en AppRec som er sendt fra HELFO.")
                Else
                    'Slett Apprec
                    Con.Execute("Delete From NoNAVResponseMessage Where RefToParentGUID='" & Replace(txtGuid.Text, "'", "''") & "'")
                    'Slett kobling til orginalmelding:
                    Con.Execute("Delete From lnkBetalingEDI Where BetalingID=" & FaktID)
                    'Oppfrisk:
                    HentData()
                End If
            End If
            rsTmp.Close()
        Catch ex As Exception
            UserMessage.ShowInformation(ex.Message)
        End Try
    End Sub

#End Region

#Region " SETT APPREC "

    Private Sub cmdApprecSett_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApprecSett.Click
        Try
            ' EOF here means HentData found no joined row. A new response row keyed by the shown
            ' GUID is added through a recordset opened on that table alone. Otherwise the joined
            ' row already open is updated in place.
            If rsAppRec.EOF Then
                'Legg til i rsAppRec
                rsAppRec.Close()
                rsAppRec = New Recordset
                rsAppRec.Open("Select * From NoNAVResponseMessage Where RefToParentGUID='" & Replace(txtGuid.Text, "'", "''") & "'", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                rsAppRec.AddNew()
                rsAppRec.Fields("RefToParentGUID").Value = txtGuid.Text
                rsAppRec.Fields("ExternalMessageTypeID").Value = "APPREC"
                rsAppRec.Fields("MessageDate").Value = Now()
            End If

            ' If no option is checked, ApprecStatus is left unchanged; on a new row it stays
            ' unset.
            If opt_OK.Checked Then
                rsAppRec.Fields("ApprecStatus").Value = 1
            ElseIf opt_Avvist.Checked Then
                rsAppRec.Fields("ApprecStatus").Value = 2
            ElseIf opt_Feil.Checked Then
                rsAppRec.Fields("ApprecStatus").Value = 3
            End If
            ' Commits the insert or the update. The refresh that follows repositions rsAppRec on
            ' the joined row.
            rsAppRec.Update()

            'Oppfrisk:
            HentData()
        Catch ex As Exception
            UserMessage.ShowInformation(ex.Message)
        End Try
    End Sub

#End Region


End Class
End Namespace
