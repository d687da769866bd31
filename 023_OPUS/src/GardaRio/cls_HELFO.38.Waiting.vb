' Left-out piece of cls_HELFO.38.vb: its members that do not compile yet, moved here unchanged (the reason is in the project file).
Imports OPUS.UI.GUI
Imports OPUS.UI

Namespace GalbemexLink
Partial Public Class cls_HELFO
    Public Sub ShowHumanApprec(ByVal _ID As Long, ByVal _type As AppRecSource, Optional ByVal _CodeX As Integer = 0)
        Dim Rs As New ADODB.Recordset
        Select Case _type
            Case AppRecSource.BehandlerKrav

                ' A treatment claim is found through its payment row. Its message GUID is the
                ' parent reference on the agency response.
                Rs.Open("SELECT NoNAVResponseMessage.NoNAVResponseMessageGUID FROM lnkBetalingEDI " & _
                        "INNER JOIN NoNAVResponseMessage ON lnkBetalingEDI.MessageGUID = NoNAVResponseMessage.RefToParentGUID " & _
                        "WHERE (lnkBetalingEDI.BetalingID = " & _ID & ")", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Case AppRecSource.Sykemelding
                ' _CodeX picks the sick-note table. 0 reads NoNAV0807 and 2019 reads
                ' NoNAV08072019, and the key column is named after each table.
                Select Case _CodeX
                    Case 0
                        Rs.Open("SELECT NoNAVResponseMessage.NoNAVResponseMessageGUID FROM NoNAV0807 " & _
                                "INNER JOIN NoNAVResponseMessage ON NoNAV0807.MsgId = NoNAVResponseMessage.RefToParentGUID " & _
                                "WHERE (NoNAV0807.NoNAV0807ID = " & _ID & ")", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    Case 2019
                        Rs.Open("SELECT NoNAVResponseMessage.NoNAVResponseMessageGUID FROM NoNAV08072019 " & _
                                "INNER JOIN NoNAVResponseMessage ON NoNAV08072019.MsgId = NoNAVResponseMessage.RefToParentGUID " & _
                                "WHERE (NoNAV08072019.NoNAV08072019ID = " & _ID & ")", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                End Select

        End Select
        ' When the agency has no response stored, no form opens and the method returns without a
        ' message.
        If Not Rs.EOF Then
            ' The cast works only while both AppRecSource enums keep the same numbers:
            ' BehandlerKrav 0 and Sykemelding 1.
            Dim frm As New frmViewHuman(Con, CType(_type, frmViewHuman.AppRecSource))
            ' If a claim or sick note has several responses, only the first row returned is shown.
            frm._Guid = CStr(Rs("NoNAVResponseMessageGUID").Value)
            frm._TVRID = 0
            ' The dialog is modal, so this call blocks until the user closes the receipt.
            frm.ShowDialog()
        End If
    End Sub

End Class
End Namespace
