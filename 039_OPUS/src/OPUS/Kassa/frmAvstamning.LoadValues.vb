' Fills the reconciliation form for the one cash fund picked by the option buttons. It reads the
' fund's opening balance from Saldo and creates the row through sInitSaldo when none exists. It
' then sums TransReg amounts for the business up to the date in SSDateComboTom across several
' categories and writes each total into a text box. The text boxes act as shared state, because
' later steps read earlier totals back from them before the holding and closing balances are
' computed. Any error goes to one handler that shows a message and closes an open recordset.
Option Strict Off
Option Explicit On

Imports ADODB
Imports OPUS.UI.General
Imports Rallavik.BusinessLogic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Namespace OPUS.Kassa
Partial Friend Class frmAvstämning
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Per-fund flags that this method only reads, to enable cmdSpara and cmdSparaSkriv for the
    ''' selected fund; nothing here changes them.
    ''' </summary>
    Dim bKontant As Boolean
    Dim bCashkort As Boolean
    Dim bBetalkort As Boolean
    Dim bPostgiro As Boolean
    Dim bBankgiro As Boolean

    Friend WithEvents txtOvriga As OPUS.UI.General.OpusTextBox
    Public WithEvents txtComment As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Runs as one straight sequence in which every recordset is opened, read and closed before the
    ''' next query, so only one recordset is open at a time.
    ''' </summary>
    Private Sub sLaddaVärden()

        ' On an error the remaining steps are skipped, so text boxes not yet filled keep the
        ' values they had before.
        On Error GoTo Error_Renamed

        Dim rs As ADODB.Recordset
        Dim strSQL As String
        Dim curBelopp As Double

        ' Val(CStr(...)) turns the business id into a plain number before it is put into the SQL
        ' text.
        strSQL = "Select * from Saldo where Business_ID=" & Val(CStr(Evlevan.gsBusiness_ID))

        rs = New ADODB.Recordset
        rs.Open(strSQL, Evlevan.ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        ' With no Saldo row for the business, sInitSaldo is called and the same query is opened
        ' again, and the field reads below use that second recordset.
        If rs.EOF Then
            rs.Close()
            rs = Nothing

            Call sInitSaldo()
            strSQL = "Select * from Saldo where Business_ID=" & Val(CStr(Evlevan.gsBusiness_ID))
            rs = New ADODB.Recordset
            rs.Open(strSQL, Evlevan.ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        End If

        ' Exactly one fund option is expected to be checked; if none is, curBelopp stays 0 and the
        ' save buttons keep their current state.
        If optKontant.Checked = True Then
            cmdSpara.Enabled = bKontant
            cmdSparaSkriv.Enabled = bKontant

            curBelopp = CDbl(rs.Fields.Item("Kontant").Value)

        ElseIf optBankgiro.Checked = True Then
            cmdSpara.Enabled = bBankgiro
            cmdSparaSkriv.Enabled = bBankgiro

            curBelopp = CDbl(rs.Fields.Item("Bankgiro").Value)

        ElseIf optBetalkort.Checked = True Then

            cmdSpara.Enabled = bBetalkort
            cmdSparaSkriv.Enabled = bBetalkort

            curBelopp = CDbl(rs.Fields.Item("Betalkort").Value)

        ElseIf optCashkort.Checked = True Then

            cmdSpara.Enabled = bCashkort
            cmdSparaSkriv.Enabled = bCashkort

            curBelopp = CDbl(rs.Fields.Item("Cashkort").Value)

        ElseIf optPostgiro.Checked = True Then
            cmdSpara.Enabled = bPostgiro
            cmdSparaSkriv.Enabled = bPostgiro

            curBelopp = CDbl(rs.Fields.Item("Postgiro").Value)

        End If


        ' "#0.00" always gives two decimals and at least one integer digit, so 1234.5 becomes
        ' "1234.50" and 0.5 becomes "0.50".
        txtIngåendeSaldo.Text = VB6.Format(curBelopp, "#0.00")


        curBelopp = 0

        rs.Close()
        rs = Nothing

        ' Uppdatera inbet. avst. Opus
        If Evlevan.economyType = Evlevan.EconomyTypeEnum.economyLANVIVIO Then
            ' LANVIVIO economies mark these rows with status 'Ö', all others with 'O'. Both branches
            ' must keep the same date and Kod tail, since the fund code is appended after this.
            strSQL = "SELECT SUM(Belopp) FROM TransReg WHERE Status = 'Ö' AND "
            strSQL = strSQL & "Business_ID=" & CStr(Evlevan.gsBusiness_ID) & " AND "
            strSQL = strSQL & "Datum <='" & VB6.Format(SSDateComboTom.Value, "yyyy-MM-dd") & "' AND Kod = "
        Else
            strSQL = "SELECT SUM(Belopp) FROM TransReg WHERE Status = 'O' AND "
            strSQL = strSQL & "Business_ID=" & CStr(Evlevan.gsBusiness_ID) & " AND "
            strSQL = strSQL & "Datum <='" & VB6.Format(SSDateComboTom.Value, "yyyy-MM-dd") & "' AND Kod = "
        End If

        ' Each fund adds one Kod to the tail built above: Kontant 3001, Betalkort 3002, Cashkort
        ' 3003, Bankgiro 3004, Postgiro 3005. Str puts a leading space before positive numbers, so
        ' the text becomes "Kod =  3001", which the SQL still reads as a number.
        If optKontant.Checked = True Then

            strSQL = strSQL & Str(3001)


        ElseIf optBankgiro.Checked = True Then

            strSQL = strSQL & Str(3004)

        ElseIf optBetalkort.Checked = True Then

            strSQL = strSQL & Str(3002)

        ElseIf optCashkort.Checked = True Then

            strSQL = strSQL & Str(3003)

        ElseIf optPostgiro.Checked = True Then

            strSQL = strSQL & Str(3005)

        End If

        rs = New ADODB.Recordset
        rs.Open(strSQL, Evlevan.ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        ' When BNum of the sum is zero, the box shows 0.00 rather than the raw field value.
        If rs.EOF Then
            txtInbetOpus.Text = VB6.Format(0, "#0.00")
        Else
            If BNum(rs.Fields.Item(0).Value) <> 0 Then
                txtInbetOpus.Text = VB6.Format(rs.Fields.Item(0).Value, "#0.00")
            Else
                txtInbetOpus.Text = VB6.Format(0, "#0.00")
            End If
        End If
        rs.Close()
        rs = Nothing

        ' hämta kortval från opus (minustecken eftersom att vissa kassafonder är satta som kredit)
        If Evlevan.economyType = Evlevan.EconomyTypeEnum.economyLANVIVIO Then

            ' Both branches always use Kod 3002, whichever fund is selected.
            strSQL = "SELECT SUM(Belopp) FROM TransReg WHERE Status = 'Ö' AND "
            strSQL = strSQL & "Business_ID=" & CStr(Evlevan.gsBusiness_ID) & " AND "
            strSQL = strSQL & "Datum <='" & VB6.Format(SSDateComboTom.Value, "yyyy-MM-dd") & "' AND Kod = "
            strSQL = strSQL & Str(3002)

        Else

            strSQL = "SELECT SUM(Belopp) FROM TransReg WHERE Status = 'O' AND "
            strSQL = strSQL & "Business_ID=" & CStr(Evlevan.gsBusiness_ID) & " AND "
            strSQL = strSQL & "Datum <='" & VB6.Format(SSDateComboTom.Value, "yyyy-MM-dd") & "' AND Kod = "
            strSQL = strSQL & Str(3002)

        End If

        rs = New ADODB.Recordset
        rs.Open(strSQL, Evlevan.ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        If rs.EOF Then
            txtKortOpus.Text = VB6.Format(0, "#0.00")
        Else
            If BNum(rs.Fields.Item(0).Value) <> 0 Then
                ' The card sum is negated for display and then subtracted from the payment total
                ' already in txtInbetOpus. For example, an inbet sum of 500 and a card sum of -200
                ' give txtKortOpus 200.00 and txtInbetOpus 300.00. CDbl reads the formatted text
                ' back, so Format and CDbl must use the same culture decimal separator.
                txtKortOpus.Text = VB6.Format(rs.Fields.Item(0).Value * -1, "#0.00")
                txtInbetOpus.Text = VB6.Format(CDbl(txtInbetOpus.Text) - CDbl(txtKortOpus.Text), "#0.00")
            Else
                txtKortOpus.Text = VB6.Format(0, "#0.00")
            End If
        End If
        rs.Close()
        rs = Nothing

        ' hämta ev. växelposter från opus
        If Evlevan.economyType = Evlevan.EconomyTypeEnum.economyLANVIVIO Then

            ' LANVIVIO limits change entries to status 'Ö' or 'R'. The other economy takes every
            ' status.
            strSQL = "SELECT SUM(Belopp) FROM TransReg WHERE "
            ' Kod 10001 and Account_InternNo 101 are joined without Str, so no extra space appears
            ' in the SQL. The LANVIVIO branch differs from the other only in its status filter.
            strSQL = strSQL & "Business_ID=" & CStr(Evlevan.gsBusiness_ID) & " AND "
            strSQL = strSQL & " (Status = 'Ö' OR Status = 'R') AND "
            strSQL = strSQL & "Datum <='" & VB6.Format(SSDateComboTom.Value, "yyyy-MM-dd")
            strSQL = strSQL & "' AND Kod = " & 10001 & " AND "
            strSQL = strSQL & "Account_InternNo = " & 101

        Else

            strSQL = "SELECT SUM(Belopp) FROM TransReg WHERE "
            strSQL = strSQL & "Business_ID=" & CStr(Evlevan.gsBusiness_ID) & " AND "
            strSQL = strSQL & "Datum <='" & VB6.Format(SSDateComboTom.Value, "yyyy-MM-dd")
            strSQL = strSQL & "' AND Kod = " & 10001 & " AND "
            strSQL = strSQL & "Account_InternNo = " & 101

        End If

        rs = New ADODB.Recordset
        rs.Open(strSQL, Evlevan.ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

        ' There is no EOF check here because a SUM query returns one row. A zero sum leaves
        ' txtKortOpus as it is; otherwise the negated sum is added to it. For example, a sum of
        ' -50 and a txtKortOpus of 200.00 give 250.00.
        If BNum(rs.Fields.Item(0).Value) = 0 Then
        Else
            txtKortOpus.Text = VB6.Format((rs.Fields.Item(0).Value * -1) + CDbl(txtKortOpus.Text), "#0.00")
        End If

        rs.Close()
        rs = Nothing

        ' hämta inbetalningar registrerade i Opus givna i kontakt och i kassa
        strSQL = "SELECT SUM(Belopp) FROM TransReg WHERE Status = 'R' AND "
        ' This and the next two blocks take only Status 'R' rows and negate each sum, so a stored
        ' total of -150 shows as 150.00.
        strSQL = strSQL & "Business_ID=" & CStr(Evlevan.gsBusiness_ID) & " AND "
        strSQL = strSQL & "Datum<='" & VB6.Format(SSDateComboTom.Value, "yyyy-MM-dd") & "' AND (Kod = "

        If optKontant.Checked = True Then

            ' For gsKund "NO", the Kontant option matches only Kod 2001. Other customers use 1001,
            ' 12001 and 5001. The closing parenthesis must be added in every branch, because the
            ' tail above opened one.
            If Evlevan.gsKund = "NO" Then
                strSQL = strSQL & (2001) & ")"

            Else
                ' Each non-NO fund follows the same pattern of three codes: 100x, 1200x and 500x,
                ' where x is the fund digit used in the 300x queries.
                strSQL = strSQL & Str(1001) & " OR Kod = " 'kontant
                strSQL = strSQL & Str(12001) & " OR Kod = "
                strSQL = strSQL & Str(5001) & ")"
            End If

        ElseIf optBankgiro.Checked = True Then
            strSQL = strSQL & Str(1004) & " OR Kod = "
            strSQL = strSQL & Str(12004) & " OR Kod = "
            strSQL = strSQL & Str(5004) & ")"

        ElseIf optBetalkort.Checked = True Then
            strSQL = strSQL & Str(1002) & " OR Kod = "
            strSQL = strSQL & Str(12002) & " OR Kod = "
            strSQL = strSQL & Str(5002) & ")"

        ElseIf optCashkort.Checked = True Then
            strSQL = strSQL & Str(1003) & " OR Kod = "
            strSQL = strSQL & Str(12003) & " OR Kod = "
            strSQL = strSQL & Str(5003) & ")"

        ElseIf optPostgiro.Checked = True Then
            strSQL = strSQL & Str(1005) & " OR Kod = " 'postgiro
            strSQL = strSQL & Str(12005) & " OR Kod = "
            strSQL = strSQL & Str(5005) & ")"
        End If

        rs = New ADODB.Recordset
        rs.Open(strSQL, Evlevan.ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        If rs.EOF Then
            curBelopp = 0
        Else
            If BNum(rs.Fields.Item(0).Value) <> 0 Then
                curBelopp = -rs.Fields.Item(0).Value
            Else
                curBelopp = 0
            End If
        End If
        txtInbetEko.Text = VB6.Format(curBelopp, "#0.00")
        rs.Close()
        rs = Nothing

        ' hämta inbetalningar ej givna i kontakt
        strSQL = "SELECT SUM(Belopp) FROM TransReg WHERE Status = 'R' AND "
        ' These two codes are used whatever fund is selected, so txtOvriga is the same for every
        ' option.
        strSQL = strSQL & "Business_ID=" & CStr(Evlevan.gsBusiness_ID) & " AND "
        strSQL = strSQL & "Datum<='" & VB6.Format(SSDateComboTom.Value, "yyyy-MM-dd") & "' AND (Kod = "
        strSQL = strSQL & 14001 & " OR Kod = " & 14002 & ")"

        rs = New ADODB.Recordset
        rs.Open(strSQL, Evlevan.ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        If rs.EOF Then
            curBelopp = 0
        Else
            If BNum(rs.Fields.Item(0).Value) <> 0 Then
                curBelopp = -rs.Fields.Item(0).Value
            Else
                curBelopp = 0
            End If
        End If
        txtOvriga.Text = VB6.Format(curBelopp, "#0.00")
        rs.Close()
        rs = Nothing

        ' hämta utbetalningar registrerade i Opus givna
        strSQL = "SELECT SUM(Belopp) FROM TransReg WHERE Status = 'R' AND "
        strSQL = strSQL & "Business_ID=" & CStr(Evlevan.gsBusiness_ID) & " AND "
        strSQL = strSQL & "Datum<='" & VB6.Format(SSDateComboTom.Value, "yyyy-MM-dd") & "' AND (Kod = "


        If optKontant.Checked = True Then

            ' For "NO" the Kontant payout list is only Kod 12001. The other customers use 2001,
            ' 11001 and 5501, and the other funds follow 200x, 1100x and 550x.
            If Evlevan.gsKund = "NO" Then
                strSQL = strSQL & (12001) & ")"

            Else
                strSQL = strSQL & Str(2001) & " OR Kod = " 'kontant
                strSQL = strSQL & Str(11001) & " OR Kod = "
                strSQL = strSQL & Str(5501) & ")"
            End If

        ElseIf optBankgiro.Checked = True Then
            strSQL = strSQL & Str(2004) & " OR Kod = "
            strSQL = strSQL & Str(11004) & " OR Kod = "
            strSQL = strSQL & Str(5504) & ")"

        ElseIf optBetalkort.Checked = True Then
            strSQL = strSQL & Str(2002) & " OR Kod = "
            strSQL = strSQL & Str(11002) & " OR Kod = "
            strSQL = strSQL & Str(5502) & ")"

        ElseIf optCashkort.Checked = True Then
            strSQL = strSQL & Str(2003) & " OR Kod = "
            strSQL = strSQL & Str(11003) & " OR Kod = "
            strSQL = strSQL & Str(5503) & ")"

        ElseIf optPostgiro.Checked = True Then
            strSQL = strSQL & Str(2005) & " OR Kod = "
            strSQL = strSQL & Str(11005) & " OR Kod = "
            strSQL = strSQL & Str(5505) & ")"
        End If

        rs = New ADODB.Recordset
        rs.Open(strSQL, Evlevan.ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        If rs.EOF Then
            curBelopp = 0
        Else
            If BNum(rs.Fields.Item(0).Value) <> 0 Then
                curBelopp = -rs.Fields.Item(0).Value
            Else
                curBelopp = 0
            End If
        End If
        txtUtbetEko.Text = VB6.Format(curBelopp, "#0.00")
        rs.Close()
        rs = Nothing

        curBelopp = 0

        ' The change amount is only shown. It is not one of the six terms summed into
        ' txtBehållning below.
        txtChange.Text = VB6.Format(GetChangeAmount(), "#0.00")

        curBelopp = 0

        ' The six totals are parsed back from their text boxes through KrÖre and added as they
        ' stand, because any negation was already done when each box was filled. For example, 1000
        ' + 300 + 250 + 150 + 0 + 0 gives 1700.00.
        Dim decIngaende As Double = Evlevan.KrÖre(txtIngåendeSaldo.Text)
        Dim decInbetOpus As Double = Evlevan.KrÖre(txtInbetOpus.Text)
        Dim decKortOpus As Double = Evlevan.KrÖre(txtKortOpus.Text)
        Dim decInbetEko As Double = Evlevan.KrÖre(txtInbetEko.Text)
        Dim decUtbetEko As Double = Evlevan.KrÖre(txtUtbetEko.Text)
        Dim decOvriga As Double = Evlevan.KrÖre(txtOvriga.Text)
        curBelopp = decIngaende + decInbetOpus + decKortOpus + decInbetEko + decUtbetEko + decOvriga
        txtBehållning.Text = VB6.Format(curBelopp, "#0.00")

        ' The centrally paid, counted and difference fields start at 0.00 each time the values are
        ' loaded.
        txtInbetCentralt.Text = VB6.Format(0, "#0.00")
        txtOpptaltKasse.Text = VB6.Format(0, "#0.00")
        txtDifferens.Text = VB6.Format(0, "#0.00")

        ' The comment label, box and character-limit label are hidden and the comment text is
        ' cleared on every load.
        Me.lblComment.Visible = False
        Me.txtComment.Text = ""
        Me.txtComment.Visible = False
        Me.lblMaxNumOfChar.Visible = False

        ' Only HLL and LANVIVIO change the visibility of the difference. Other customers keep whatever
        ' visibility was set before.
        Select Case Evlevan.gsKund
            Case "HLL"
                ' For HLL, the difference shows for Betalkort, Kontant and Cashkort and is hidden
                ' for Bankgiro and Postgiro.
                If optBetalkort.Checked Or optKontant.Checked Or optCashkort.Checked Then
                    Me.txtDifferens.Visible = True
                    Me.lblKassadiff.Visible = True
                Else
                    Me.txtDifferens.Visible = False
                    Me.lblKassadiff.Visible = False
                End If
            Case "LANVIVIO" 'LANVIVIO ska bara visa kassadifferens om man avstämmer kontantfonden
                If optKontant.Checked Then
                    Me.txtDifferens.Visible = True
                    Me.lblKassadiff.Visible = True
                Else
                    Me.txtDifferens.Visible = False
                    Me.lblKassadiff.Visible = False
                End If
        End Select

        ' txtInbetCentralt was just set to 0.00, so right after loading the closing balance equals
        ' the holding, for example 1700.00.
        curBelopp = curBelopp - Evlevan.KrÖre(Me.txtInbetCentralt.Text)
        txtUtgåendeSaldo.Text = VB6.Format(curBelopp, "#0.00")

        ' fGetSenasteAvstDatum supplies the text shown as the reconciliation date.
        txtAvstDatum.Text = fGetSenasteAvstDatum()
        Exit Sub

Error_Renamed:
        ' Str puts a leading space before the error number, for example " 13 Type mismatch", under
        ' the title "FEL - Avstämning".
        MsgBox(Str(Err.Number) & " " & Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "FEL - Avstämning")
        ' The error can happen while rs is Nothing, closed or open, so it is closed only when its
        ' State is adStateOpen.
        If Not rs Is Nothing Then
            If rs.State = ObjectStateEnum.adStateOpen Then rs.Close()
            rs = Nothing
        End If

    End Sub
End Class
End Namespace
