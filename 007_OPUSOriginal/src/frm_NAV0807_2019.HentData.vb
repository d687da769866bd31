' Loads one saved record from the NoNAV08072019 table into this form's controls and then decides
' whether the form may still be saved. HentData opens the row whose NoNAV08072019ID equals ID and
' copies each column into the control with the same name. Text columns go through
' DataKonv.IkkeNull, check boxes through DataKonv.IkkeNullBool, date pickers through
' SetDatePicker, and combo boxes through CInt. It then asks Helfo.Sykemelding for the record's
' status for 2019 and turns off both save buttons when that status is Sendt or OK.
Partial Friend Class frm_NAV0807_2019
	Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Every step runs inside one Try, so the first failing column stops the rest of the form from
    ''' filling and goes to VisErr; the controls already set keep their new values.
    ''' </summary>
    Private Sub HentData()
        Try

            ' _rs is a field of the form, so this recordset replaces any earlier one and stays
            ' reachable by the rest of the class after this method returns.
            _rs = New ADODB.Recordset
            ' A keyset cursor with optimistic locking opens the row as updatable rather than
            ' read-only. ID is joined straight into the SQL text, so it must hold a numeric key.
            _rs.Open("SELECT * FROM NoNAV08072019 WHERE NoNAV08072019ID = " & ID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            ' When no row matches, the method returns with the controls untouched and skips the
            ' status check, so the save buttons keep whatever state they had.
            If _rs.EOF Then
                Exit Sub
            End If

            ' Date pickers get the raw column value, which may be a database null, and
            ' SetDatePicker decides how to show it.
            SetDatePicker(Field_0, _rs.Fields("Field_0").Value)
            ' Text boxes take the value returned by DataKonv.IkkeNull rather than the raw column
            ' value.
            Field_1_1_1.Text = DataKonv.IkkeNull(_rs.Fields("Field_1_1_1").Value)
            Field_1_1_2.Text = DataKonv.IkkeNull(_rs.Fields("Field_1_1_2").Value)
            Field_1_2.Text = DataKonv.IkkeNull(_rs.Fields("Field_1_2").Value)
            Field_1_3.Text = DataKonv.IkkeNull(_rs.Fields("Field_1_3").Value)
            Field_1_4.Text = DataKonv.IkkeNull(_rs.Fields("Field_1_4").Value)
            Field_1_5.Text = DataKonv.IkkeNull(_rs.Fields("Field_1_5").Value)
            ' Combo boxes use the stored number as a zero-based index through CInt, with no null
            ' wrapper. For a list of three items, stored 0 to 2 selects an item and -1 clears the
            ' selection. A stored 3 throws an out-of-range error, and a database null fails in
            ' CInt. Either way the Catch reports it and the remaining controls stay unfilled.
            Field_2_1.SelectedIndex = CInt(_rs.Fields("Field_2_1").Value)
            Field_2_2.Text = DataKonv.IkkeNull(_rs.Fields("Field_2_2").Value)
            Field_2_3.Text = DataKonv.IkkeNull(_rs.Fields("Field_2_3").Value)
            Field_2_4.Text = DataKonv.IkkeNull(_rs.Fields("Field_2_4").Value)
            Field_3_1_1.SelectedIndex = CInt(_rs.Fields("Field_3_1_1").Value)
            Field_3_1_2.Text = DataKonv.IkkeNull(_rs.Fields("Field_3_1_2").Value)
            Field_3_1_3.Text = DataKonv.IkkeNull(_rs.Fields("Field_3_1_3").Value)
            Field_3_2_1.SelectedIndex = CInt(_rs.Fields("Field_3_2_1").Value)
            Field_3_2_2.Text = DataKonv.IkkeNull(_rs.Fields("Field_3_2_2").Value)
            Field_3_2_3.Text = DataKonv.IkkeNull(_rs.Fields("Field_3_2_3").Value)
            Field_3_3_1.SelectedIndex = CInt(_rs.Fields("Field_3_3_1").Value)
            Field_3_3_2.Text = DataKonv.IkkeNull(_rs.Fields("Field_3_3_2").Value)
            ' Check boxes take the Boolean returned by DataKonv.IkkeNullBool.
            Field_3_4.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_3_4").Value)
            Field_3_5.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_3_5").Value)
            SetDatePicker(Field_3_6, _rs.Fields("Field_3_6").Value)
            Field_3_7.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_3_7").Value)
            SetDatePicker(Field_4_1_1, _rs.Fields("Field_4_1_1").Value)
            SetDatePicker(Field_4_1_2, _rs.Fields("Field_4_1_2").Value)
            Field_4_1_3.Text = DataKonv.IkkeNull(_rs.Fields("Field_4_1_3").Value)
            SetDatePicker(Field_4_2_1, _rs.Fields("Field_4_2_1").Value)
            SetDatePicker(Field_4_2_2, _rs.Fields("Field_4_2_2").Value)
            Field_4_2_3.Text = DataKonv.IkkeNull(_rs.Fields("Field_4_2_3").Value)
            Field_4_2_4.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_4_2_4").Value)
            SetDatePicker(Field_4_3_1, _rs.Fields("Field_4_3_1").Value)
            SetDatePicker(Field_4_3_2, _rs.Fields("Field_4_3_2").Value)
            Field_4_3_3.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_4_3_3").Value)
            Field_4_3_4.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_4_3_4").Value)
            SetDatePicker(Field_4_4_1, _rs.Fields("Field_4_4_1").Value)
            SetDatePicker(Field_4_4_2, _rs.Fields("Field_4_4_2").Value)
            Field_4_4_3.Text = DataKonv.IkkeNull(_rs.Fields("Field_4_4_3").Value)
            SetDatePicker(Field_4_5_1, _rs.Fields("Field_4_5_1").Value)
            SetDatePicker(Field_4_5_2, _rs.Fields("Field_4_5_2").Value)
            ' Field_5_1 is a check box and Field_5_1_1 beside it is text, so the two are filled by
            ' different converters.
            Field_5_1.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_5_1").Value)
            Field_5_1_1.Text = DataKonv.IkkeNull(_rs.Fields("Field_5_1_1").Value)
            Field_7_1.Text = DataKonv.IkkeNull(_rs.Fields("Field_7_1").Value)
            Field_7_2.Text = DataKonv.IkkeNull(_rs.Fields("Field_7_2").Value)
            Field_7_3.Text = DataKonv.IkkeNull(_rs.Fields("Field_7_3").Value)
            Field_8_1.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_8_1").Value)
            Field_8_2.Text = DataKonv.IkkeNull(_rs.Fields("Field_8_2").Value)
            Field_9_1.Text = DataKonv.IkkeNull(_rs.Fields("Field_9_1").Value)
            SetDatePicker(Field_11_1, _rs.Fields("Field_11_1").Value)
            Field_11_2.Text = DataKonv.IkkeNull(_rs.Fields("Field_11_2").Value)
            Field_12_2.Text = DataKonv.IkkeNull(_rs.Fields("Field_12_2").Value)
            Field_12_4.Text = DataKonv.IkkeNull(_rs.Fields("Field_12_4").Value)
            Field_12_5.Text = DataKonv.IkkeNull(_rs.Fields("Field_12_5").Value)
            Field_12_6.Text = DataKonv.IkkeNull(_rs.Fields("Field_12_6").Value)
            Field_13_1_1.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_13_1_1").Value)
            Field_13_1_2.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_13_1_2").Value)
            Field_13_1_3.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_13_1_3").Value)
            Field_13_1_4.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_13_1_4").Value)
            Field_13_1_5.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_13_1_5").Value)
            Field_13_1_6.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_13_1_6").Value)
            Field_13_1_7.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_13_1_7").Value)
            Field_13_1_8.Text = DataKonv.IkkeNull(_rs.Fields("Field_13_1_8").Value)
            SetDatePicker(Field_13_2, _rs.Fields("Field_13_2").Value)
            Field_13_3.Text = DataKonv.IkkeNull(_rs.Fields("Field_13_3").Value)
            Field_13_4.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_13_4").Value)
            Field_13_5_1.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_13_5_1").Value)
            Field_13_5_2.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_13_5_2").Value)
            Field_13_5_3.Text = DataKonv.IkkeNull(_rs.Fields("Field_13_5_3").Value)
            SetDatePicker(Field_13_6, _rs.Fields("Field_13_6").Value)
            Field_13_7_1.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_13_7_1").Value)
            Field_13_7_2.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_13_7_2").Value)
            SetDatePicker(Field_13_8_1, _rs.Fields("Field_13_8_1").Value)
            SetDatePicker(Field_13_8_2, _rs.Fields("Field_13_8_2").Value)
            Field_13_9.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_13_9").Value)
            Field_13_10.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_13_10").Value)
            Field_13_11.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_13_11").Value)
            Field_13_12_1.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_13_12_1").Value)
            Field_13_12_2.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_13_12_2").Value)
            SetDatePicker(Field_13_13_1, _rs.Fields("Field_13_13_1").Value)
            SetDatePicker(Field_13_13_2, _rs.Fields("Field_13_13_2").Value)
            Field_13_14_1.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_13_14_1").Value)
            Field_13_14_2.Checked = DataKonv.IkkeNullBool(_rs.Fields("Field_13_14_2").Value)
            Field_13_15.Text = DataKonv.IkkeNull(_rs.Fields("Field_13_15").Value)

            ' The status lookup uses the key read back from the row, not ID, and shares AdoCon
            ' with the recordset.
            Dim s As AppRecStatus
            s = New Helfo.Sykemelding(AdoCon).SjekkStatus(CInt(_rs.Fields("NoNAV08072019ID").Value), 2019)

            ' Or evaluates both comparisons, which is harmless here. Only Sendt and OK lock the
            ' form. Any other status leaves both buttons as they were, because this method never
            ' turns them back on.
            If s = AppRecStatus.Sendt _
                Or s = AppRecStatus.OK Then
                cmdOK.Enabled = False
                cmdOKSend.Enabled = False
            End If

        Catch ex As Exception
            ' The text passed to VisErr names this form and method, so a reported error can be
            ' traced to the load step.
            VisErr(Me, ex, "frm_NAV0807_2019.HentData")

        End Try

    End Sub

End Class
