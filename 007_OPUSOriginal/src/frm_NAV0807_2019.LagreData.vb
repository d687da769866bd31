' Saves the form's inputs into one row of the NoNAV08072019 table through the ADO recordset in
' _rs. When ID is 0 a new row is added and stamped with the creation time and the active user,
' business, employee and customer; otherwise the row already held in _rs is overwritten. Each
' control is then copied into the column of the same name. Update commits the row, and a newly
' added row's key is passed to AddJournalRow. Any exception along the way goes to VisErr and is
' not rethrown.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frm_NAV0807_2019
    Inherits OPUS.UI.General.frmBase

    Private Sub LagreData()
        Try

            ' ID 0 marks an unsaved form. For any other ID this method relies on _rs already being
            ' open and positioned on the row being edited, since it never reopens or moves the
            ' recordset.
            If ID = 0 Then
                _rs = New ADODB.Recordset
                ' The filter on key 0 opens the table's columns in an updatable keyset cursor with
                ' optimistic locking, so AddNew can append a row without loading existing data.
                _rs.Open("SELECT * FROM NoNAV08072019 WHERE NoNAV08072019ID = 0", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                _rs.AddNew()
                ' The registration stamp and owner IDs are written only for new rows. Editing an
                ' existing row therefore keeps its original date and owners even if another user,
                ' business or customer is now active.
                _rs.Fields("RegDate").Value = Now
                _rs.Fields("User_ID").Value = _opusGlobal.ActiveUser.UserID
                _rs.Fields("Business_ID").Value = _opusGlobal.ActiveBusiness.ActorID
                _rs.Fields("Employee_ID").Value = _opusGlobal.ActiveEmployee.ActorID
                _rs.Fields("Patient_ID").Value = _opusGlobal.ActiveCustomer.ActorID
            End If

            ' The barcode is fetched again on every save, for new and edited rows alike.
            _rs.Fields("BarCode").Value = GetBarCode()
            _rs.Fields("Field_0").Value = DatoTilNull(Field_0)
            _rs.Fields("Field_1_1_1").Value = TilNull(Field_1_1_1.Text, "")
            _rs.Fields("Field_1_1_2").Value = TilNull(Field_1_1_2.Text, "")
            _rs.Fields("Field_1_2").Value = TilNull(Field_1_2.Text, "")
            _rs.Fields("Field_1_3").Value = TilNull(Field_1_3.Text, "")
            _rs.Fields("Field_1_4").Value = TilNull(Field_1_4.Text, "")
            _rs.Fields("Field_1_5").Value = TilNull(Field_1_5.Text, "")

            ' List selections are stored twice: the position of the selected item and, in the next
            ' column, its displayed text. With no item selected, SelectedItem is Nothing, so
            ' reading ItemString throws and the catch block reports it before Update is reached.
            _rs.Fields("Field_2_1").Value = Field_2_1.SelectedIndex
            _rs.Fields("Field_2_1_1").Value = CType(Field_2_1.SelectedItem, VB6.ListBoxItem).ItemString
            _rs.Fields("Field_2_2").Value = TilNull(Field_2_2.Text, "")
            _rs.Fields("Field_2_3").Value = TilNull(Field_2_3.Text, "")
            _rs.Fields("Field_2_4").Value = TilNull(Field_2_4.Text, "")

            _rs.Fields("Field_3_1_1").Value = Field_3_1_1.SelectedIndex
            _rs.Fields("Field_3_1_1_1").Value = CType(Field_3_1_1.SelectedItem, VB6.ListBoxItem).ItemString
            _rs.Fields("Field_3_1_2").Value = TilNull(Field_3_1_2.Text, "")
            _rs.Fields("Field_3_1_3").Value = TilNull(Field_3_1_3.Text, "")
            _rs.Fields("Field_3_2_1").Value = Field_3_2_1.SelectedIndex
            _rs.Fields("Field_3_2_1_1").Value = CType(Field_3_2_1.SelectedItem, VB6.ListBoxItem).ItemString
            _rs.Fields("Field_3_2_2").Value = TilNull(Field_3_2_2.Text, "")
            _rs.Fields("Field_3_2_3").Value = TilNull(Field_3_2_3.Text, "")

            _rs.Fields("Field_3_3_1").Value = Field_3_3_1.SelectedIndex
            _rs.Fields("Field_3_3_1_1").Value = CType(Field_3_3_1.SelectedItem, VB6.ListBoxItem).ItemString
            _rs.Fields("Field_3_3_2").Value = TilNull(Field_3_3_2.Text, "")
            ' Check boxes are written as their Boolean Checked state and are never null.
            _rs.Fields("Field_3_4").Value = Field_3_4.Checked
            _rs.Fields("Field_3_5").Value = Field_3_5.Checked
            ' The date controls are passed whole to DatoTilNull rather than their Text, unlike the
            ' text boxes handled with TilNull.
            _rs.Fields("Field_3_6").Value = DatoTilNull(Field_3_6)
            _rs.Fields("Field_3_7").Value = Field_3_7.Checked
            _rs.Fields("Field_4_1_1").Value = DatoTilNull(Field_4_1_1)
            _rs.Fields("Field_4_1_2").Value = DatoTilNull(Field_4_1_2)
            _rs.Fields("Field_4_1_3").Value = TilNull(Field_4_1_3.Text, "")
            _rs.Fields("Field_4_2_1").Value = DatoTilNull(Field_4_2_1)
            _rs.Fields("Field_4_2_2").Value = DatoTilNull(Field_4_2_2)
            _rs.Fields("Field_4_2_3").Value = TilNull(Field_4_2_3.Text, "")

            _rs.Fields("Field_4_2_4").Value = Field_4_2_4.Checked
            _rs.Fields("Field_4_3_1").Value = DatoTilNull(Field_4_3_1)
            _rs.Fields("Field_4_3_2").Value = DatoTilNull(Field_4_3_2)
            _rs.Fields("Field_4_3_3").Value = Field_4_3_3.Checked
            _rs.Fields("Field_4_3_4").Value = Field_4_3_4.Checked

            _rs.Fields("Field_4_4_1").Value = DatoTilNull(Field_4_4_1)
            _rs.Fields("Field_4_4_2").Value = DatoTilNull(Field_4_4_2)
            _rs.Fields("Field_4_4_3").Value = TilNull(Field_4_4_3.Text, "")

            _rs.Fields("Field_4_5_1").Value = DatoTilNull(Field_4_5_1)
            _rs.Fields("Field_4_5_2").Value = DatoTilNull(Field_4_5_2)

            _rs.Fields("Field_5_1").Value = Field_5_1.Checked
            _rs.Fields("Field_5_1_1").Value = TilNull(Field_5_1_1.Text, "")
            _rs.Fields("Field_7_1").Value = TilNull(Field_7_1.Text, "")
            _rs.Fields("Field_7_2").Value = TilNull(Field_7_2.Text, "")
            _rs.Fields("Field_7_3").Value = TilNull(Field_7_3.Text, "")
            _rs.Fields("Field_8_1").Value = Field_8_1.Checked
            _rs.Fields("Field_8_2").Value = TilNull(Field_8_2.Text, "")
            _rs.Fields("Field_9_1").Value = TilNull(Field_9_1.Text, "")
            _rs.Fields("Field_11_1").Value = DatoTilNull(Field_11_1)
            _rs.Fields("Field_11_2").Value = TilNull(Field_11_2.Text, "")
            _rs.Fields("Field_12_2").Value = TilNull(Field_12_2.Text, "")
            _rs.Fields("Field_12_4").Value = TilNull(Field_12_4.Text, "")
            _rs.Fields("Field_12_5").Value = TilNull(Field_12_5.Text, "")
            _rs.Fields("Field_12_6").Value = TilNull(Field_12_6.Text, "")


            _rs.Fields("Field_13_1_1").Value = Field_13_1_1.Checked
            _rs.Fields("Field_13_1_2").Value = Field_13_1_2.Checked
            _rs.Fields("Field_13_1_3").Value = Field_13_1_3.Checked
            _rs.Fields("Field_13_1_4").Value = Field_13_1_4.Checked
            _rs.Fields("Field_13_1_5").Value = Field_13_1_5.Checked
            _rs.Fields("Field_13_1_6").Value = Field_13_1_6.Checked
            _rs.Fields("Field_13_1_7").Value = Field_13_1_7.Checked
            ' The text in Field_13_1_8 only counts when Field_13_1_7 is ticked. Otherwise the
            ' column is set to DBNull, so leftover text in the box is discarded on save.
            If Field_13_1_7.Checked Then
                _rs.Fields("Field_13_1_8").Value = TilNull(Field_13_1_8.Text, "")
            Else
                _rs.Fields("Field_13_1_8").Value = System.DBNull.Value
            End If

            _rs.Fields("Field_13_2").Value = DatoTilNull(Field_13_2)
            _rs.Fields("Field_13_3").Value = TilNull(Field_13_3.Text, "")
            _rs.Fields("Field_13_4").Value = Field_13_4.Checked
            _rs.Fields("Field_13_5_1").Value = Field_13_5_1.Checked

            _rs.Fields("Field_13_5_2").Value = Field_13_5_2.Checked
            _rs.Fields("Field_13_5_3").Value = TilNull(Field_13_5_3.Text, "")
            _rs.Fields("Field_13_6").Value = DatoTilNull(Field_13_6)
            _rs.Fields("Field_13_7_1").Value = Field_13_7_1.Checked
            _rs.Fields("Field_13_7_2").Value = Field_13_7_2.Checked
            _rs.Fields("Field_13_8_1").Value = DatoTilNull(Field_13_8_1)
            _rs.Fields("Field_13_8_2").Value = DatoTilNull(Field_13_8_2)
            _rs.Fields("Field_13_9").Value = Field_13_9.Checked
            _rs.Fields("Field_13_10").Value = Field_13_10.Checked
            _rs.Fields("Field_13_11").Value = Field_13_11.Checked
            _rs.Fields("Field_13_12_1").Value = Field_13_12_1.Checked
            _rs.Fields("Field_13_12_2").Value = Field_13_12_2.Checked
            _rs.Fields("Field_13_13_1").Value = DatoTilNull(Field_13_13_1)
            _rs.Fields("Field_13_13_2").Value = DatoTilNull(Field_13_13_2)

            _rs.Fields("Field_13_14_1").Value = Field_13_14_1.Checked
            _rs.Fields("Field_13_14_2").Value = Field_13_14_2.Checked


            _rs.Fields("Field_13_15").Value = TilNull(Field_13_15.Text, "")
            ' Nothing reaches the database until this call. An exception in any earlier assignment
            ' leaves the pending changes in _rs uncommitted.
            _rs.Update()

            ' ID is not changed in this method, so this test matches the earlier one and only new
            ' rows get a journal entry. It uses the key read back from the row just updated,
            ' converted with CInt.
            If ID = 0 Then AddJournalRow(CInt(_rs.Fields("NoNAV08072019ID").Value))

        Catch ex As Exception
            ' The form and the method name are passed along with the exception. Because it is
            ' swallowed here, a caller cannot tell whether the save succeeded.
            VisErr(Me, ex, "frm_NAV0807_2019.LagreData")
        End Try

    End Sub

End Class
