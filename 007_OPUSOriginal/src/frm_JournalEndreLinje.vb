' Edits one Journal row picked by ID. Load opens an updatable recordset on that row, fills the
' coverage combo for the row's insurance system and copies the stored values into the controls.
' Every change handler sets IsDirty. OK writes the controls back and calls Update only when
' IsDirty is set, and otherwise just closes. ID must be set before the form loads, and the
' recordset stays open until OK or Cancel closes it.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frm_JournalEndreLinje
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be above zero before the form loads; otherwise Load closes the form at once.
    ''' </summary>
    Public ID As Integer
    ''' <summary>
    ''' Opened in Load on the single row for ID and kept open so OK can write to that same row.
    ''' </summary>
    Private rs As ADODB.Recordset
    Public InsuranceSystem As Norsk.OpusNInsuranceSystem
    ''' <summary>
    ''' Set by every control's change handler and reset at the end of Load, so only user edits count
    ''' as changes.
    ''' </summary>
    Private IsDirty As Boolean

    Private Sub cboDekning_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDekning.TextChanged
        IsDirty = True
    End Sub

    Private Sub cboDekning_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDekning.SelectedIndexChanged
        IsDirty = True
    End Sub

    Private Sub chkDirekte_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDirekte.CheckStateChanged
        IsDirty = True
    End Sub

    Private Sub chkFrikort_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFrikort.CheckStateChanged
        IsDirty = True
    End Sub


    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        ' Errors from Close are ignored, for example when Load never opened rs because ID was 0.
        On Error Resume Next

        rs.Close()
        rs = Nothing

        ' Unload the form
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        If IsDirty Then
            If Not rs.EOF Then
                'OK!
                If cboDekning.SelectedIndex >= 0 Then
                    ' Stores the selected entry's ItemData, not its index; with no selection
                    ' Fordeling keeps its old value.
                    rs.Fields("Fordeling").Value = VB6.GetItemData(cboDekning, cboDekning.SelectedIndex)
                End If
                ' Direkte decides which column gets the txtDKSFU amount: FKHon with Debitering
                ' "D", or FKHon1 with Debitering cleared.
                If chkDirekte.CheckState = 1 Then
                    ' Direkte!
                    rs.Fields("Debitering").Value = "D"
                    rs.Fields("FKHon").Value = BNum(txtDKSFU.Text)
                    rs.Fields("FKHon1").Value = System.DBNull.Value
                Else
                    rs.Fields("Debitering").Value = System.DBNull.Value
                    rs.Fields("FKHon").Value = System.DBNull.Value
                    rs.Fields("FKHon1").Value = BNum(txtDKSFU.Text)
                End If
                ' Frikort overrides only Debitering. With both boxes checked the row gets "F" and
                ' the amount in FKHon, which Load reads back as Direkte checked because FKHon is
                ' nonzero.
                If chkFrikort.CheckState = 1 Then
                    rs.Fields("Debitering").Value = "F"
                End If
                rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text)
                'HONORAR
                rs.Fields("Hon").Value = BNum(tBel.Text)
                rs.Fields("TakstIDRef").Value = BStr(txtRefTakstVerdi.Text)
                rs.Fields("RefHon").Value = BNum(txtRefHon.Text)
                rs.Fields("RefBel").Value = BNum(txtRefBel.Text)
                rs.Update()
                rs.Close()
                rs = Nothing
                Me.Close()
            End If
        Else
            'Ikke forandret, gå ut.
            Me.Close()
        End If

    End Sub

    Private Sub frm_JournalEndreLinje_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim c As Short
        '
        If ID > 0 Then
            rs = New ADODB.Recordset

            ' The integer ID is concatenated into the query. A keyset cursor with optimistic
            ' locking lets Update write the row back.
            rs.Open("Select * From Journal Where ID=" & ID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)


            If Not rs.EOF Then
                'OK!
                InsuranceSystem = BNum(rs.Fields("InsuranceSystem").Value)
                'oversetter til numerisk (indeksert) form...
                Norsk.FillcboNODekning(cboDekning, InsuranceSystem)
                'Skal opp med fordeling
                For c = 0 To (cboDekning.Items.Count - 1)
                    ' Picks the combo entry whose ItemData equals the stored Fordeling. If none
                    ' matches, nothing is selected.
                    If VB6.GetItemData(cboDekning, c) = BNum(rs.Fields("Fordeling").Value) Then
                        cboDekning.SelectedIndex = c
                        Exit For
                    End If
                Next

                ' Debitering values other than "F" and "D" leave both check boxes in their
                ' designer state.
                Select Case BStr(rs.Fields("Debitering").Value)
                    Case "F"
                        If (BNum(rs.Fields("FKHon").Value) = 0) Then
                            chkDirekte.CheckState = 0
                        Else
                            chkDirekte.CheckState = 1
                        End If
                        chkFrikort.CheckState = 1
                    Case "D"
                        chkDirekte.CheckState = 1
                End Select
                '
                If chkDirekte.CheckState = 1 Then
                    ' Reads txtDKSFU from the same column that OK writes for the current Direkte
                    ' state.
                    txtDKSFU.Text = BNum(rs.Fields("FKHon").Value)
                Else
                    txtDKSFU.Text = BNum(rs.Fields("FKHon1").Value)
                End If
                txtDKdanmark.Text = BNum(rs.Fields("FKHon2").Value)
                'HONORAR
                tBel.Text = BNum(rs.Fields("Hon").Value)
                txtRefTakstVerdi.Text = BStr(rs.Fields("TakstIDRef").Value)
                txtRefHon.Text = BNum(rs.Fields("RefHon").Value)
                txtRefBel.Text = BNum(rs.Fields("RefBel").Value)
                ' Filling the controls above fires their change handlers, so the flag is cleared
                ' only after all of them are set.
                IsDirty = False

            Else
                ' No row exists for this ID, so there is nothing to edit.
                Me.Close()
            End If
        Else
            'OK???
            Me.Close()
        End If

    End Sub

    Private Sub tBel_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tBel.TextChanged
        IsDirty = True
    End Sub

    Private Sub txtDKdanmark_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDKdanmark.TextChanged
        IsDirty = True
    End Sub

    Private Sub txtDKSFU_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDKSFU.TextChanged
        IsDirty = True
    End Sub

    Private Sub txtRefBel_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRefBel.TextChanged
        IsDirty = True
    End Sub

    Private Sub txtRefHon_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRefHon.TextChanged
        IsDirty = True
    End Sub

    ''' <summary>
    ''' Like the other handlers, it only marks the form as changed. The values are read and saved in
    ''' cmdOK_Click.
    ''' </summary>
    Private Sub txtRefTakstVerdi_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRefTakstVerdi.TextChanged
        IsDirty = True
    End Sub
End Class
