' Left out: members moved unchanged out of frmSplitAmount.vb; they wait for left-out module code (modCAT.RegCAT in modCAT.Forms.vb) and what stands nowhere (GetAutoReadSettings).
' Re-checked s7-T (with today's forms in): 2 wait, none compiles yet; first errors: RegFaktBet: BC30451 'GetAutoReadSettings' is not declared; cmdPay_Click: BC30451 'RegFaktBet' is not declared.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General
Imports Rallavik.AutoReader.modDividePayment

Partial Class frmSplitAmount
    Private Sub RegFaktBet(ByRef dblAmount As Double)
        On Error GoTo RegFaktBet_Error

        Dim rsReg As ADODB.Recordset
        Dim strStatus As String
        Dim NewBetID As Integer
        Dim bFirstPay As Boolean
        Dim lngCatID As Integer

        rsReg = New ADODB.Recordset
        ' The filter id = -1 is used only to get an updatable recordset with Journal's columns to
        ' AddNew into.
        Call rsReg.Open("SELECT * FROM Journal WHERE id = -1", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        rsReg.AddNew()

        ' While True, an error cancels the pending new row.
        bFirstPay = True
        rsReg.Fields("Fakturert").Value = True
        rsReg.Fields("BID").Value = pubWID
        rsReg.Fields("RID").Value = pubCID
        rsReg.Fields("Dato").Value = Now
        rsReg.Fields("RefDato").Value = cboDate1.Value
        ' The payment is stored as a negative Hon.
        rsReg.Fields("Hon").Value = dblAmount * -1
        rsReg.Fields("Status").Value = "U"
        rsReg.Fields("PID").Value = lngPid
        rsReg.Fields("FaktID").Value = lngPaymentID

        ' The checked option picks the code: opt(0) 2200, opt(1) 2300, opt(2) 2000, opt(3) 2100.
        ' The last two also draw a new receipt number from HentOgSettNr.
        Select Case True
            Case opt(0).Checked
                rsReg.Fields("Tekst").Value = LoadResString(4265) & " " & strInvoice & ",  " & VB6.Format(cboDate1.Value, "Short Date")
                rsReg.Fields("Kode").Value = 2200
            Case opt(1).Checked
                rsReg.Fields("Tekst").Value = LoadResString(4267) & " " & strInvoice & ",  " & VB6.Format(cboDate1.Value, "Short Date")
                rsReg.Fields("Kode").Value = 2300
            Case opt(2).Checked
                NewBetID = HentOgSettNr(1, Nothing, Nothing, Nothing, 0)
                rsReg.Fields("Kode").Value = CShort(2000)
                rsReg.Fields("Tekst").Value = LoadResString(367) & NewBetID & LoadResString(372) & strInvoice
                rsReg.Fields("KvittNr").Value = NewBetID
                rsReg.Fields("BetID").Value = NewBetID
                rsReg.Fields("CodeY").Value = 1
            Case opt(3).Checked
                NewBetID = HentOgSettNr(1, Nothing, Nothing, Nothing, 0)
                rsReg.Fields("Kode").Value = CShort(2100)
                rsReg.Fields("Tekst").Value = LoadResString(374) & NewBetID & LoadResString(372) & strInvoice
                rsReg.Fields("KvittNr").Value = NewBetID
                rsReg.Fields("BetID").Value = NewBetID
                rsReg.Fields("CodeY").Value = 1
                lngCatID = RegCAT(rsReg.Fields("ID").Value, lngPid, rsReg.Fields("Hon").Value, 0, 0, 0, False)
                ' On a negative RegCAT result the line is kept only as a marker. Its text gets
                ' status "Afvist" for -3 and "Afbrudt" otherwise, its code is negated and Hon is
                ' cleared. Further down, such a payment is neither divided nor is the Betaling row
                ' closed.
                If lngCatID < 0 Then
                    strStatus = IIf(lngCatID = -3, "Afvist", "Afbrudt")
                    rsReg.Fields("Tekst").Value = LoadResString(4069) & " (" & strStatus & "): " & rsReg.Fields("Tekst").Value & " ; " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & CStr(rsReg.Fields("Hon").Value)
                    rsReg.Fields("Kode").Value = -1 * rsReg.Fields("Kode").Value
                    rsReg.Fields("Fakturert").Value = True
                    rsReg.Fields("Hon").Value = DBNull.Value
                Else
                    If lngCatID <> 0 Then
                        If lngCatID > 0 Then
                            'Привязка сделана успешно
                            rsReg.Fields("RefTBID").Value = lngCatID
                        End If
                    End If
                End If
        End Select

        bFirstPay = False
        rsReg.Update()
        ' The journal ID is known only after Update, so the CAT row is linked back here.
        If opt(3).Checked Then
            If lngCatID > 0 Then
                Call sqlExecute("UPDATE CAT SET RefID=" & rsReg.Fields("ID").Value & " WHERE ID=" & lngCatID, 0, True)
            End If

            If lngCatID >= 0 Then
                Call DivideOpusPayment(GetAutoReadSettings(), rsReg.Fields("ID").Value, DataKonv.IkkeNullTall(rsReg.Fields("Hon").Value), rsReg.Fields("Kode").Value, rsReg.Fields("ID").Value, DataKonv.IkkeNullTall(rsReg.Fields("FaktID").Value), 0, 0, False)
                ' Closes the Betaling row in full: RestBel 0 and Betalt -1 (True).
                Call sqlExecute("UPDATE Betaling SET RestBel = 0, Betalt = " & -1 & " WHERE ID = " & lngPaymentID, 0, True)
            End If
        Else
            ' Every non-card method always divides the payment and closes the Betaling row.
            Call DivideOpusPayment(GetAutoReadSettings(), rsReg.Fields("ID").Value, DataKonv.IkkeNullTall(rsReg.Fields("Hon").Value), rsReg.Fields("Kode").Value, rsReg.Fields("ID").Value, DataKonv.IkkeNullTall(rsReg.Fields("FaktID").Value), 0, 0, False)
            Call sqlExecute("UPDATE Betaling SET RestBel = 0, Betalt = " & -1 & " WHERE ID = " & lngPaymentID, 0, True)
        End If
        rsReg.Close()
        Exit Sub

RegFaktBet_Error:
        UserMessage.ShowError(Me, Err.Number & " " & Err.Description & " frmSplitAmount: RegFaktBet")
        If bFirstPay Then rsReg.CancelUpdate()

    End Sub

    Private Sub cmdPay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPay.Click
        Try
            Dim strText As String
            Dim dblAmount As Double
            Dim lngCompBID As Integer
            Dim lngCompRID As Integer
            Dim intPercentage As Short
            Dim intRestValue As Short
            Dim varAmount As Object
            Dim bPayOK As Boolean

            strText = ""
            ' Disabled while posting so a second click cannot start again. It is re-enabled
            ' afterwards, and the form closes once bPayOK is set.
            cmdPay.Enabled = False
            If CheckIfValid() Then
                Cursor.Current = Cursors.WaitCursor
                If bContribution Then
                    ' A non-numeric percentage stops the payment before anything is written.
                    If IsNumeric(txtAdmPercentage.Text) Then
                        intPercentage = CShort(Trim(txtAdmPercentage.Text))
                        Call SaveData(intPercentage)
                    Else
                        txtAdmPercentage.Focus()
                        Cursor.Current = Cursors.Default
                        Exit Sub
                    End If
                End If

                'First save the data to the compensation file
                With TDBGrid1
                    ' For each provider row, reductions and the admin fee are posted as negative
                    ' Hon lines and also subtracted from Betaling.RestBel. Increases are posted as
                    ' positive lines with code 2450 and leave RestBel alone. RegFaktBet then sets
                    ' RestBel to 0.
                    For intRestValue = 0 To x.UpperBound - 1
                        lngCompBID = .Columns(TDBCol.BID).CellValue(intRestValue)
                        lngCompRID = .Columns(TDBCol.RID).CellValue(intRestValue)
                        varAmount = .Columns(TDBCol.Reduction).CellValue(intRestValue)
                        If IsNumeric(varAmount) AndAlso varAmount <> 0 Then
                            dblAmount = CDbl(varAmount)

                            Select Case opEnumSplitCategory
                                Case EnumSplitCategory.opOffSygesikring, EnumSplitCategory.opInsuranceCompany
                                    Select Case OpusLang
                                        Case eLanguage.isDansk
                                            strText = LoadResString(7503) & ", " & LoadResString(5998) & " " & strInvoice & ", " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & dblAmount
                                        Case eLanguage.isEnglish
                                            strText = LoadResString(7518) & ", " & LoadResString(5998) & " " & strInvoice & ", " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & dblAmount
                                    End Select

                                    strText = SQLFix(strText)

                                    ' Hon goes in negative, and the decimal comma becomes a dot
                                    ' for the SQL literal. RestBel is reduced only when the insert
                                    ' returns True.
                                    If sqlExecute("INSERT INTO Journal (Tekst, BID, RID,User_ID, Dato, " & _
                                                    "Kode, CodeX, Hon, Status, PID, FaktID, Fakturert) " & _
                                                    "VALUES ('" & strText & "', " & lngCompBID & ", " & lngCompRID & ", " & _
                                                    OPUS.[Global].OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", " & _
                                                    DataKonv.sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", 2400, 2, " & _
                                                    Replace(dblAmount * -1, ",", ".") & ", 'U', " & lngPid & ", " & lngPaymentID & ", " & -1 & ")", 0, True) Then

                                        'Update RestAmount
                                        Call sqlExecute("UPDATE Betaling SET RestBel = RestBel - " & Replace(dblAmount, ",", ".") & _
                                                        " WHERE ID = " & lngPaymentID, 0, True)
                                    End If
                                Case Else
                                    strText = LoadResString(7515) & ", " & LoadResString(5998) & " " & strInvoice & ", " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & dblAmount

                                    strText = SQLFix(strText)

                                    ' Differs from the branch above only in the text resource and
                                    ' CodeX 3 instead of 2.
                                    If sqlExecute("INSERT INTO Journal (Tekst, BID, RID,User_ID, Dato, " & _
                                                    "Kode, CodeX, Hon, Status, PID, FaktID, Fakturert) " & _
                                                    "VALUES ('" & strText & "', " & lngCompBID & ", " & lngCompRID & ", " & _
                                                    OPUS.[Global].OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", " & _
                                                    DataKonv.sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", 2400, 3, " & _
                                                    Replace(dblAmount * -1, ",", ".") & ", 'U', " & lngPid & ", " & lngPaymentID & ", " & -1 & ")", 0, True) Then

                                        'Update RestAmount
                                        Call sqlExecute("UPDATE Betaling SET RestBel = RestBel - " & Replace(dblAmount, ",", ".") & _
                                                        " WHERE ID = " & lngPaymentID, 0, True)
                                    End If
                            End Select
                        End If
                        If bIncreasement Then
                            varAmount = .Columns(TDBCol.Increase).CellValue(intRestValue)

                            If IsNumeric(varAmount) AndAlso varAmount <> 0 Then
                                dblAmount = CDbl(varAmount)

                                Select Case opEnumSplitCategory
                                    Case EnumSplitCategory.opOffSygesikring, EnumSplitCategory.opInsuranceCompany
                                        Select Case OpusLang
                                            Case eLanguage.isDansk
                                                strText = LoadResString(7516) & ", " & LoadResString(5998) & " " & strInvoice & ", " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & dblAmount
                                            Case eLanguage.isEnglish
                                                strText = LoadResString(7520) & ", " & LoadResString(5998) & " " & strInvoice & ", " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & dblAmount
                                        End Select

                                        strText = SQLFix(strText)

                                        Call sqlExecute("INSERT INTO Journal (Tekst, BID, RID,User_ID, Dato, " & _
                                                        "Kode, Hon, Status, PID, FaktID, Fakturert) " & _
                                                        "VALUES ('" & strText & "', " & lngCompBID & ", " & lngCompRID & ", " & _
                                                        OPUS.[Global].OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", " & _
                                                        DataKonv.sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", " & 2450 & " , " & _
                                                        Replace(dblAmount, ",", ".") & ", 'U', " & lngPid & ", " & lngPaymentID & ", " & -1 & ")", 0, True)
                                End Select

                            End If
                        End If
                        ' The fee is posted with code 3300 as a negative line and taken off
                        ' RestBel in the same way as a reduction.
                        If bContribution Then
                            varAmount = .Columns(TDBCol.Contribution).CellValue(intRestValue)

                            If IsNumeric(varAmount) AndAlso varAmount <> 0 Then
                                dblAmount = CDbl(varAmount)

                                strText = LoadResString(7504) & ", " & LoadResString(5998) & " " & strInvoice & ", " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & dblAmount

                                strText = SQLFix(strText)

                                If sqlExecute("INSERT INTO Journal (Tekst, BID, RID,User_ID, Dato, " & _
                                                "Kode, Hon, Status, PID, FaktID, Fakturert) " & _
                                                "VALUES ('" & strText & "', " & lngCompBID & ", " & lngCompRID & ", " & _
                                                OPUS.[Global].OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", " & _
                                                DataKonv.sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", 3300, " & _
                                                Replace(dblAmount * -1, ",", ".") & ", 'U', " & lngPid & ", " & lngPaymentID & ", " & -1 & ")", 0, True) Then

                                    'Update RestAmount
                                    Call sqlExecute("UPDATE Betaling SET RestBel = RestBel - " & Replace(dblAmount, ",", ".") & _
                                                    " WHERE ID = " & lngPaymentID, 0, True)
                                End If
                            End If
                        End If
                    Next intRestValue
                End With

                ' The label total is registered as the payment itself.
                Call RegFaktBet(CDbl(lblTotalAmount.Text))
                Cursor.Current = Cursors.Default
                Application.DoEvents()
                bPayOK = True
            End If
            cmdPay.Enabled = True
            If bPayOK Then Me.Close()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            VisErr(Me, ex, "frmSplitAmount.cmdPay_Click")
        End Try
    End Sub

End Class
