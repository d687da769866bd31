' Saves the prescription being edited on the Reseptutskrift form to the Utskrifter table, with the
' source of the values and the target columns chosen by the database country. For Finland, Sweden
' and Norway it reads the form's _prescr1 and _prescr2 objects. For each one it opens a keyset
' recordset on the row with that object's ID, appends a row when the ID is 0, writes the fields
' and returns the saved row's ID through receiptID. Denmark instead copies text boxes into the
' recordset _receiptDS, which the form holds, and that recordset must already be on the row to
' save. In Sweden and Norway a newly appended row is then passed to
' AddNewPrescriptionToCurrentList with its new ID.
Imports VB = Microsoft.VisualBasic
Imports log4net
Imports OPUS.FuncHelpers
Imports OPUS.Kassa
Imports OPUS.Main
Imports OPUS.UI.General
Imports OPUS.UI.Main

Partial Friend Class Reseptutskrift
    Inherits frmBase

#Region "Fields"
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Writes at most one row per prescription and reports the last written ID through the ByRef
    ''' receiptID. If nothing is written, receiptID keeps the value the caller passed in. That
    ''' happens for a blank name, a country other than the four below, a Finland scroll value other
    ''' than 1 or 2, or a nonzero ID with no matching row.
    ''' </summary>
    Private Sub UpdateToSource(ByRef receiptID As Integer)
        ' Reused for every save below. Each branch opens, closes and clears it before the next
        ' one, so no two recordsets are open at once.
        Dim rs As ADODB.Recordset = Nothing

        Select Case _opusDbCountry
            Case OpusCountry.Finland
                ' In Finland the scroll bar picks which prescription is saved, so only one is
                ' written per call. A value of 1 means _prescr1 and 2 means _prescr2.
                Select Case scrollMedicament.Value
                    Case 1
                        ' A prescription whose name is blank or only spaces counts as empty, and
                        ' nothing is saved for it.
                        If Trim(_prescr1.Name_Renamed) <> "" Then
                            ' The special layout is used when the prescription is flagged Special
                            ' or when _newSpecialReg is set. So a prescription newly registered as
                            ' special is stored as special even while its own flag is still False.
                            If _prescr1.Special Or _newSpecialReg Then
                                rs = New ADODB.Recordset
                                rs.Open("SELECT * FROM Utskrifter WHERE ID = " & _prescr1.ID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                                ' ID 0 marks a prescription not yet stored. AddNew then puts the
                                ' recordset on a fresh row, so the EOF check below passes and the
                                ' fields fill that new row.
                                If _prescr1.ID = 0 Then
                                    rs.AddNew()
                                End If

                                ' For a nonzero ID this is False only when no row has that ID. In
                                ' that case nothing is written and receiptID is left unchanged.
                                If Not rs.EOF Then
                                    rs.Fields("SavedName").Value = TilNull(_prescr1.SavedName, "")
                                    rs.Fields("IndeksTekst").Value = TilNull(_prescr1.Name_Renamed, "")
                                    rs.Fields("TekstLinje1").Value = TilNull(_prescr1.Type, "")
                                    rs.Fields("TekstLinje4").Value = TilNull(_prescr1.Description, "")
                                    rs.Fields("TekstLinje5").Value = TilNull(_prescr1.Times, "")
                                    rs.Fields("TekstLinje6").Value = TilNull(_prescr1.Interval, "")
                                    ' Stored as True rather than copied from Special, because this
                                    ' branch also runs for _newSpecialReg when Special itself may
                                    ' be False.
                                    rs.Fields("PrescrSpecial").Value = True
                                    ' In this layout strength and quantity go to the four Prescr
                                    ' columns, and TekstLinje2 and TekstLinje3 are not written.
                                    rs.Fields("PrescrStrengthNumbers").Value = _prescr1.SpecStrengthNumbers
                                    rs.Fields("PrescrStrengthText").Value = _prescr1.SpecStrengthText
                                    rs.Fields("PrescrQuantityNumbers").Value = _prescr1.SpecQuantityNumbers
                                    rs.Fields("PrescrQuantityText").Value = _prescr1.SpecQuantityText
                                    rs.Fields("TekstKode").Value = "Resept"
                                    rs.Update()
                                    ' Read after Update, so an appended row returns the key stored
                                    ' for it rather than the 0 that the prescription object still
                                    ' carries.
                                    receiptID = rs.Fields("ID").Value
                                End If

                                ' Closed on both paths, including when nothing was written.
                                rs.Close()
                                rs = Nothing
                            Else
                                rs = New ADODB.Recordset
                                rs.Open("SELECT * FROM Utskrifter WHERE ID = " & _prescr1.ID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                                If _prescr1.ID = 0 Then
                                    rs.AddNew()
                                End If

                                If Not rs.EOF Then
                                    rs.Fields("SavedName").Value = TilNull(_prescr1.SavedName, "")
                                    rs.Fields("IndeksTekst").Value = TilNull(_prescr1.Name_Renamed, "")
                                    rs.Fields("TekstLinje1").Value = TilNull(_prescr1.Type, "")
                                    ' The ordinary layout keeps strength and amount as free text
                                    ' in TekstLinje2 and TekstLinje3 and leaves the Prescr columns
                                    ' untouched.
                                    rs.Fields("TekstLinje2").Value = TilNull(_prescr1.Strength, "")
                                    rs.Fields("TekstLinje3").Value = TilNull(_prescr1.Amount, "")
                                    rs.Fields("TekstLinje4").Value = TilNull(_prescr1.Description, "")
                                    rs.Fields("TekstLinje5").Value = TilNull(_prescr1.Times, "")
                                    rs.Fields("TekstLinje6").Value = TilNull(_prescr1.Interval, "")
                                    rs.Fields("TekstKode").Value = "Resept"
                                    rs.Update()
                                    receiptID = rs.Fields("ID").Value
                                End If

                                rs.Close()
                                rs = Nothing
                            End If
                        End If
                    Case 2
                        If Trim(_prescr2.Name_Renamed) <> "" Then
                            ' Unlike _prescr1, the second prescription takes the special layout
                            ' only from its own Special flag; _newSpecialReg is not checked here.
                            If _prescr2.Special Then
                                rs = New ADODB.Recordset
                                rs.Open("SELECT * FROM Utskrifter WHERE ID = " & _prescr2.ID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                                If _prescr2.ID = 0 Then
                                    rs.AddNew()
                                End If

                                If Not rs.EOF Then
                                    rs.Fields("SavedName").Value = TilNull(_prescr2.SavedName, "")
                                    rs.Fields("IndeksTekst").Value = TilNull(_prescr2.Name_Renamed, "")
                                    rs.Fields("TekstLinje1").Value = TilNull(_prescr2.Type, "")
                                    ' This special branch writes TekstLinje2 and TekstLinje3 as
                                    ' well as the four Prescr columns, so both forms of strength
                                    ' and amount are stored for the second prescription.
                                    rs.Fields("TekstLinje2").Value = TilNull(_prescr2.Strength, "")
                                    rs.Fields("TekstLinje3").Value = TilNull(_prescr2.Amount, "")
                                    rs.Fields("TekstLinje4").Value = TilNull(_prescr2.Description, "")
                                    rs.Fields("TekstLinje5").Value = TilNull(_prescr2.Times, "")
                                    rs.Fields("TekstLinje6").Value = TilNull(_prescr2.Interval, "")
                                    ' Special is always True inside this branch, so this stores
                                    ' True.
                                    rs.Fields("PrescrSpecial").Value = _prescr2.Special
                                    rs.Fields("PrescrStrengthNumbers").Value = _prescr2.SpecStrengthNumbers
                                    rs.Fields("PrescrStrengthText").Value = _prescr2.SpecStrengthText
                                    rs.Fields("PrescrQuantityNumbers").Value = _prescr2.SpecQuantityNumbers
                                    rs.Fields("PrescrQuantityText").Value = _prescr2.SpecQuantityText
                                    rs.Fields("TekstKode").Value = "Resept"
                                    rs.Update()
                                    receiptID = rs.Fields("ID").Value
                                End If

                                rs.Close()
                                rs = Nothing
                            Else
                                rs = New ADODB.Recordset
                                rs.Open("SELECT * FROM Utskrifter WHERE ID = " & _prescr2.ID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                                If _prescr2.ID = 0 Then
                                    rs.AddNew()
                                End If

                                If Not rs.EOF Then
                                    rs.Fields("SavedName").Value = TilNull(_prescr2.SavedName, "")
                                    rs.Fields("IndeksTekst").Value = TilNull(_prescr2.Name_Renamed, "")
                                    rs.Fields("TekstLinje1").Value = TilNull(_prescr2.Type, "")
                                    rs.Fields("TekstLinje2").Value = TilNull(_prescr2.Strength, "")
                                    rs.Fields("TekstLinje3").Value = TilNull(_prescr2.Amount, "")
                                    rs.Fields("TekstLinje4").Value = TilNull(_prescr2.Description, "")
                                    rs.Fields("TekstLinje5").Value = TilNull(_prescr2.Times, "")
                                    rs.Fields("TekstLinje6").Value = TilNull(_prescr2.Interval, "")
                                    rs.Fields("TekstKode").Value = "Resept"
                                    rs.Update()
                                    receiptID = rs.Fields("ID").Value
                                End If

                                rs.Close()
                                rs = Nothing
                            End If
                        End If
                End Select
            ' Denmark does not use the prescription objects. The text boxes map to columns by
            ' index: 5 to SavedName, 4 to IndeksTekst, and 0 to 3 to TekstLinje1 to TekstLinje4.
            ' _receiptDS must already be positioned on the row to save before this call.
            Case OpusCountry.Denmark
                _receiptDS.Fields("SavedName").Value = TilNull(txtArrayDenmark(5).Text, "")
                _receiptDS.Fields("IndeksTekst").Value = TilNull(txtArrayDenmark(4).Text, "")
                _receiptDS.Fields("TekstLinje1").Value = TilNull(txtArrayDenmark(0).Text, "")
                _receiptDS.Fields("TekstLinje2").Value = TilNull(txtArrayDenmark(1).Text, "")
                _receiptDS.Fields("TekstLinje3").Value = TilNull(txtArrayDenmark(2).Text, "")
                _receiptDS.Fields("TekstLinje4").Value = TilNull(txtArrayDenmark(3).Text, "")
                _receiptDS.Fields("TekstKode").Value = "Resept"
                ' The shared recordset is updated in place and not closed, so it stays open after
                ' this method returns. The ID read back is returned to the caller.
                _receiptDS.Update()
                receiptID = _receiptDS.Fields("ID").Value

            ' Sweden saves only _prescr1 and uses its own mapping: patient weight, SF text and
            ' description go to TekstLinje1, TekstLinje4 and TekstLinje5. No strength or amount
            ' columns are written.
            Case OpusCountry.Sweden
                If Trim(_prescr1.Name_Renamed) <> "" Then
                    rs = New ADODB.Recordset
                    rs.Open("SELECT * FROM Utskrifter WHERE ID = " & _prescr1.ID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                    If _prescr1.ID = 0 Then
                        rs.AddNew()
                    End If

                    If Not rs.EOF Then
                        rs.Fields("SavedName").Value = TilNull(_prescr1.SavedName, "")
                        rs.Fields("IndeksTekst").Value = TilNull(_prescr1.Name_Renamed, "")
                        rs.Fields("TekstLinje1").Value = TilNull(_prescr1.PatWeight, "")
                        rs.Fields("TekstLinje4").Value = TilNull(_prescr1.SFText, "")
                        rs.Fields("TekstLinje5").Value = TilNull(_prescr1.Description, "")
                        rs.Fields("Type1").Value = TilNull(_prescr1.TypeOfUse, "")
                        ' Derived from the SF value. For example, SF 2 stores True, while SF 0 or
                        ' any negative value stores False.
                        rs.Fields("YesNo1").Value = _prescr1.SF > 0
                        ' These four fields are assigned without TilNull and stored as the
                        ' prescription holds them.
                        rs.Fields("FiReasonType").Value = _prescr1.FiReasonType
                        rs.Fields("FiReasonOtherCause").Value = _prescr1.FiReasonOtherCause
                        rs.Fields("FiAboutType").Value = _prescr1.FiAboutType
                        rs.Fields("FiAboutProhibitionOfRenewal").Value = _prescr1.FiAboutProhibitionOfRenewal
                        rs.Fields("TekstKode").Value = "Resept"
                        rs.Update()
                        receiptID = rs.Fields("ID").Value
                    End If

                    rs.Close()
                    rs = Nothing

                    ' This method never changes _prescr1.ID, so it still shows whether the row was
                    ' just appended. Only in that case is the new receiptID passed on, after the
                    ' recordset has been closed.
                    If _prescr1.ID = 0 Then
                        Call AddNewPrescriptionToCurrentList(receiptID)
                    End If
                End If
            ' Norway saves both prescriptions in turn. Each one is skipped on its own if its name
            ' is blank, and each newly appended row is passed to AddNewPrescriptionToCurrentList.
            Case OpusCountry.Norway
                If Trim(_prescr1.Name_Renamed) <> "" Then
                    rs = New ADODB.Recordset
                    rs.Open("SELECT * FROM Utskrifter WHERE ID = " & _prescr1.ID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                    If _prescr1.ID = 0 Then
                        rs.AddNew()
                    End If

                    If Not rs.EOF Then
                        rs.Fields("SavedName").Value = TilNull(_prescr1.SavedName, "")
                        rs.Fields("IndeksTekst").Value = TilNull(_prescr1.Name_Renamed, "")
                        rs.Fields("TekstLinje1").Value = TilNull(_prescr1.Type, "")
                        rs.Fields("TekstLinje2").Value = TilNull(_prescr1.Strength, "")
                        rs.Fields("TekstLinje3").Value = TilNull(_prescr1.Amount, "")
                        rs.Fields("TekstLinje4").Value = TilNull(_prescr1.Description, "")
                        ' Here the special strength and quantity values go through TilNull with an
                        ' empty default, whereas the Finland branches assign them directly.
                        rs.Fields("PrescrQuantityNumbers").Value = TilNull(_prescr1.SpecQuantityNumbers, "")
                        rs.Fields("PrescrQuantityText").Value = TilNull(_prescr1.SpecQuantityText, "")
                        rs.Fields("PrescrStrengthNumbers").Value = TilNull(_prescr1.SpecStrengthNumbers, "")
                        rs.Fields("PrescrStrengthText").Value = TilNull(_prescr1.SpecStrengthText, "")
                        rs.Fields("TekstKode").Value = "Resept"
                        rs.Update()
                        receiptID = rs.Fields("ID").Value
                    End If

                    rs.Close()
                    rs = Nothing

                    If _prescr1.ID = 0 Then
                        Call AddNewPrescriptionToCurrentList(receiptID)
                    End If
                End If

                ' Runs after the first prescription, so when both names are filled receiptID ends
                ' up holding the second prescription's ID. For example, saving two new
                ' prescriptions adds both to the list but reports only the second new key to the
                ' caller.
                If Trim(_prescr2.Name_Renamed) <> "" Then
                    rs = New ADODB.Recordset
                    rs.Open("SELECT * FROM Utskrifter WHERE ID = " & _prescr2.ID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                    If _prescr2.ID = 0 Then
                        rs.AddNew()
                    End If

                    If Not rs.EOF Then
                        rs.Fields("SavedName").Value = TilNull(_prescr2.SavedName, "")
                        rs.Fields("IndeksTekst").Value = TilNull(_prescr2.Name_Renamed, "")
                        rs.Fields("TekstLinje1").Value = TilNull(_prescr2.Type, "")
                        rs.Fields("TekstLinje2").Value = TilNull(_prescr2.Strength, "")
                        rs.Fields("TekstLinje3").Value = TilNull(_prescr2.Amount, "")
                        rs.Fields("TekstLinje4").Value = TilNull(_prescr2.Description, "")
                        rs.Fields("PrescrQuantityNumbers").Value = TilNull(_prescr2.SpecQuantityNumbers, "")
                        rs.Fields("PrescrQuantityText").Value = TilNull(_prescr2.SpecQuantityText, "")
                        rs.Fields("PrescrStrengthNumbers").Value = TilNull(_prescr2.SpecStrengthNumbers, "")
                        rs.Fields("PrescrStrengthText").Value = TilNull(_prescr2.SpecStrengthText, "")
                        rs.Fields("TekstKode").Value = "Resept"
                        rs.Update()
                        receiptID = rs.Fields("ID").Value
                    End If

                    rs.Close()
                    rs = Nothing

                    If _prescr2.ID = 0 Then
                        Call AddNewPrescriptionToCurrentList(receiptID)
                    End If
                End If
        End Select
    End Sub
#End Region

#Region "Properties"
#End Region
End Class
