Option Strict Off
Option Explicit On
' frmTrygdRef's handlers that no other piece holds, each doing what its name and the form's code tell. A double click on a refund code puts it into the chosen list, as a double click on a diagnosis does (the
' text cut to 68 characters, as the load puts saved codes back; at most 19 lines, Takst0 to Takst18); a double click
' on a chosen diagnosis or code takes it out of its list again. Next, OK and the grid's KeyUp below.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmTrygdRef

    Private Sub RefLst_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RefLst.DoubleClick
        If RefLst.SelectedIndex = -1 Then Exit Sub
        If VRefLst.Items.Count < 19 Then
            VRefLst.Items.Add(New VB6.ListBoxItem(Strings.Left(VB6.GetItemString(RefLst, RefLst.SelectedIndex), 68), VB6.GetItemData(RefLst, RefLst.SelectedIndex)))
        Else
            OPUS.UI.General.UserMessage.ShowWarning(Me, "Du kan velge maksimum 19 takstlinjer")
        End If
    End Sub

    Private Sub VDiagLst_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VDiagLst.DoubleClick
        If VDiagLst.SelectedIndex <> -1 Then VDiagLst.Items.RemoveAt(VDiagLst.SelectedIndex)
    End Sub

    Private Sub VRefLst_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VRefLst.DoubleClick
        If VRefLst.SelectedIndex <> -1 Then VRefLst.Items.RemoveAt(VRefLst.SelectedIndex)
    End Sub

    ' Next: from the choice page (patient, diagnoses and refund codes) to the form page (dentist, patient status, own
    ' share, performed treatment), as the load shows a saved form that may not change. A new form's grid gets one row per
    ' chosen code, paired with the chosen diagnosis of the same place, the code in column 3 and the form's date in column
    ' 0, as the load puts saved rows (Takst k, Tid k) there.
    Private Sub NestePB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NestePB.Click
        If RefID = 0 AndAlso arrGrid.DataTable.Rows.Count = 0 Then
            For k As Integer = 0 To VRefLst.Items.Count - 1
                arrGrid.ReDim(0, k, 0, 8)
                arrGrid(k, 0) = VB6.Format(dJrDato, "Short Date")
                arrGrid(k, 3) = Trim(Strings.Left(VB6.GetItemString(VRefLst, k), 7))
            Next
        End If
        DiagLst.Visible = False
        VDiagLst.Visible = False
        RefLst.Visible = False
        VRefLst.Visible = False
        Frame2.Visible = True
        Frame3.Visible = True
        Frame4.Visible = True
        Frame5.Visible = True
        NestePB.Visible = False
    End Sub

    ' A key released in the grid works out each row's column 8 again (fee minus refund, a blank field counting 0), as the
    ' load fills it.
    Private Sub TDBGrid1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TDBGrid1.KeyUp
        For k As Integer = 0 To arrGrid.DataTable.Rows.Count - 1
            arrGrid(k, 8) = Val(DataKonv.IkkeNull(arrGrid(k, 4))) - Val(DataKonv.IkkeNull(arrGrid(k, 6)))
        Next
    End Sub

    ' OK saves the form into TRefSkjema, the row the load reads (a new one for the current patient, worker and clinic, as
    ' the load starts a new form): the insurance office, diagnosis, patient status, previous dentist, own-share fields and
    ' up to 19 treatment lines (IDJrDiag k the chosen diagnosis' journal row, Tid k date and time, Varighet k, Takst k,
    ' Hon k, Ref k from the grid's columns 0-4 and 6). A form that may not change (bAllowToChange) is only closed.
    Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
        If bAllowToChange Then
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = AdoCon
            cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
            cmd.CommandText = "SELECT * FROM TRefSkjema WHERE ID = ?"
            cmd.Parameters.Append(cmd.CreateParameter("ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , RefID))
            Dim RS As New ADODB.Recordset
            RS.Open(cmd, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If RS.EOF Then
                RS.AddNew()
                RS.Fields("PID").Value = GLBPID
                RS.Fields("BID").Value = pubWID
                RS.Fields("RID").Value = pubCID
            End If
            RS.Fields("TKNr").Value = IIf(sTKNr = "", System.DBNull.Value, sTKNr)
            RS.Fields("Diagnose").Value = txtDiagnose.Text
            RS.Fields("ICD10").Value = txtICD10.Text
            RS.Fields("NyPasient").Value = (chkStatus.CheckState = CheckState.Checked)
            RS.Fields("ForrigeTannlege").Value = txtForrigeTannlege.Text
            RS.Fields("DatoFrikort").Value = IIf(IsDate(txtEgenandelDato.Text), txtEgenandelDato.Text, System.DBNull.Value)
            RS.Fields("TrygdekontorFrikort").Value = txtEgenandelTK.Text
            Dim rows As Integer = arrGrid.DataTable.Rows.Count
            For k As Integer = 0 To 18
                Dim takst As String = If(k < rows, Trim(DataKonv.IkkeNull(arrGrid(k, 3))), "")
                If takst <> "" Then
                    Dim tid As String = Trim(DataKonv.IkkeNull(arrGrid(k, 0)) & " " & DataKonv.IkkeNull(arrGrid(k, 1)))
                    RS.Fields("Takst" & k).Value = Strings.Left(takst, 5)
                    RS.Fields("Tid" & k).Value = IIf(IsDate(tid), tid, System.DBNull.Value)
                    RS.Fields("Varighet" & k).Value = IIf(IsNumeric(arrGrid(k, 2)), arrGrid(k, 2), System.DBNull.Value)
                    RS.Fields("Hon" & k).Value = Val(DataKonv.IkkeNull(arrGrid(k, 4)))
                    RS.Fields("Ref" & k).Value = Val(DataKonv.IkkeNull(arrGrid(k, 6)))
                    RS.Fields("IDJrDiag" & k).Value = IIf(k < VDiagLst.Items.Count, VB6.GetItemData(VDiagLst, k), System.DBNull.Value)
                Else
                    For Each f As String In New String() {"Takst", "Tid", "Varighet", "Hon", "Ref", "IDJrDiag"}
                        RS.Fields(f & k).Value = System.DBNull.Value
                    Next
                End If
            Next
            RS.Update()
            RefID = RS.Fields("ID").Value
            RS.Close()
        End If
        Me.Close()
    End Sub

End Class
