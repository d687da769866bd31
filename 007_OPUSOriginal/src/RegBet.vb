' RegBet, the payment window of the invoice list InngGiro2: the full payment
' (FullBetPB: FullBet, the invoice amount dblFaktBel), the part payment (DelBetPB), the loss (TapPB: sType "Tap"), the
' payment on account (AKontoBetPB: no invoice, the invoice and payment-method fields hidden, Sweden's chkFakturerad) and
' the regress payment (RegisterRegressPayment: sType "Regress", its DialogResult); MainOpus.CloseFaktBetForm knows it as
' the window a card payment is taken from. Each caller sets the clinic (RID), the patient (PID), the invoice (ID, the
' Betaling row; 0 on account), the invoice number (FaktL) and its reminder status (Status). OK registers the payment as
' its siblings do (frmSplitAmount.RegFaktBet, the auto reader's DBAutoRead): a payment line in Journal (negative Hon; Kode
' 2200 bank giro, 2000 cash, 2100 card, 2400 loss; cash and card with a receipt number, the card through the pay terminal,
' modCAT.RegCAT), the split of the payment over the invoice's lines (DivideOpusPayment) and the invoice's remaining amount
' (Betaling.RestBel, Betalt once nothing remains); what exceeds the remaining amount goes on account (CodeY 1, no invoice).
Imports OPUS.UI.General
Imports Rallavik.AutoReader.modDividePayment

Public Class RegBet
    Inherits OPUS.UI.General.frmBase

    ''' <summary>The clinic (licence) of the invoice.</summary>
    Public RID As Integer
    ''' <summary>The patient.</summary>
    Public PID As Integer
    ''' <summary>The invoice (Betaling.ID); 0 for a payment on account.</summary>
    Public ID As Integer
    ''' <summary>"" a payment, "Tap" a loss (the remaining amount written off), "Regress" a regress payment.</summary>
    Public sType As String = ""
    ''' <summary>The whole remaining amount is paid.</summary>
    Public FullBet As Boolean
    ''' <summary>The invoice amount (Betaling.Bel) as the list shows it.</summary>
    Public dblFaktBel As Double
    ''' <summary>The invoice's reminder status (Betaling.PurreStatus) as the list shows it.</summary>
    Public Status As Integer
    ''' <summary>The salaried employee whose line the payment belongs to (the Rome service's businesses); 0 takes the invoice's provider.</summary>
    Public EmplyoeeActorID As Integer

    Private mRestBel As Double
    Private mBID As Integer

    Private Sub RegBet_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            dtpDato.Value = Today
            mBID = If(EmplyoeeActorID <> 0, EmplyoeeActorID, pubWID)
            If ID > 0 Then HentFaktura()
            BelL.Text = VB6.Format(mRestBel, "0.00")
            ' A full payment and a loss take the whole remaining amount; the loss has no payment method.
            If FullBet Or sType = "Tap" Then
                txtBelop.Text = VB6.Format(mRestBel, "0.00")
                txtBelop.ReadOnly = True
            End If
            If sType = "Tap" Then
                GiroOpt.Visible = False
                KontantOpt.Visible = False
                KortOpt.Visible = False
                KKortOpt.Visible = False
            End If
        Catch ex As Exception
            VisErr(Me, ex, "RegBet.Load")
        End Try
    End Sub

    ''' <summary>The invoice's remaining amount and provider.</summary>
    Private Sub HentFaktura()
        Dim rs As ADODB.Recordset = Kjor(AdoCon, "SELECT RestBel, BID FROM Betaling WHERE ID = ?", ID)
        If Not rs.EOF Then
            mRestBel = IkkeNullTall(rs.Fields("RestBel").Value)
            If EmplyoeeActorID = 0 Then mBID = CInt(IkkeNullTall(rs.Fields("BID").Value))
        End If
        rs.Close()
    End Sub

    ''' <summary>
    ''' Splits a payment over an invoice: the part against the invoice (at most its remaining amount), the rest on account;
    ''' returns the invoice's new remaining amount. Without an invoice (restBel 0) all goes on account.
    ''' </summary>
    Friend Shared Function FordelBetaling(ByVal restBel As Double, ByVal belop As Double, ByRef motFaktura As Double, ByRef aKonto As Double) As Double
        motFaktura = If(restBel > 0, Math.Min(belop, restBel), 0)
        aKonto = belop - motFaktura
        Return restBel - motFaktura
    End Function

    ''' <summary>The journal code of the payment: 2400 a loss, 2000 cash, 2100 card (bank or credit card), 2200 bank giro.</summary>
    Friend Function BetalingsKode() As Integer
        If sType = "Tap" Then Return oKodeTap
        If KontantOpt.Checked Then Return oKodeInnbetKontant
        If KortOpt.Checked Or KKortOpt.Checked Then Return oKodeInnbetKort
        Return oKodeInnbetBank
    End Function

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        If Not IsNumeric(txtBelop.Text) OrElse CDbl(txtBelop.Text) <= 0 Then
            txtBelop.Focus()
            Exit Sub
        End If
        cmdOK.Enabled = False
        Try
            If Registrer(CDbl(txtBelop.Text)) Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            VisErr(Me, ex, "RegBet.cmdOK_Click")
        Finally
            cmdOK.Enabled = True
        End Try
    End Sub

    ''' <summary>Registers the payment; False when the card payment was not taken.</summary>
    Private Function Registrer(ByVal belop As Double) As Boolean
        Dim motFaktura As Double, aKonto As Double
        Dim nyRestBel As Double = FordelBetaling(mRestBel, belop, motFaktura, aKonto)
        Dim kode As Integer = BetalingsKode()
        Dim kvittNr As Object = DBNull.Value
        Dim catID As Integer = 0
        Dim tekst As String
        Select Case kode
            Case oKodeTap
                tekst = LoadResString(4441) & " " & FaktL.Text
            Case oKodeInnbetKontant, oKodeInnbetKort
                If kode = oKodeInnbetKort And KortOpt.Checked Then
                    ' The card is taken through the pay terminal first; a refused or cancelled payment registers nothing.
                    Dim cardAmount As Decimal = CDec(-belop)
                    catID = RegCAT(0, PID, cardAmount)
                    If catID < 0 Then Return False
                End If
                kvittNr = HentOgSettNr(1, Nothing, Nothing, Nothing, 0)
                tekst = LoadResString(If(kode = oKodeInnbetKontant, 367, 374)) & kvittNr & LoadResString(372) & FaktL.Text
            Case Else
                tekst = LoadResString(4265) & " " & FaktL.Text & ",  " & VB6.Format(dtpDato.Value, "Short Date")
        End Select

        If motFaktura > 0 Then
            Dim jrID As Integer = NyBetalingslinje(tekst, kode, motFaktura, ID, kvittNr, False)
            If catID > 0 Then Kjor(AdoCon, "UPDATE CAT SET RefID = ? WHERE ID = ?", jrID, catID)
            DivideOpusPayment(GetAutoReadSettings(), jrID, -motFaktura, kode, jrID, ID, 0, 0, sType = "Regress")
            Kjor(AdoCon, "UPDATE Betaling SET RestBel = ?, Betalt = ? WHERE ID = ?", nyRestBel, If(nyRestBel <= 0, -1, 0), ID)
        End If
        If aKonto > 0 Then
            Dim aKontoTekst As String = LoadResString(4414) & ", " & VB6.Format(dtpDato.Value, "Short Date")
            Dim jrID As Integer = NyBetalingslinje(aKontoTekst, kode, aKonto, DBNull.Value, kvittNr, True)
            If catID > 0 And motFaktura = 0 Then Kjor(AdoCon, "UPDATE CAT SET RefID = ? WHERE ID = ?", jrID, catID)
            DivideOpusPayment(GetAutoReadSettings(), jrID, -aKonto, kode, jrID, 0, 0, 0, False)
        End If
        Return True
    End Function

    ''' <summary>Writes one payment line (negative Hon) and returns its ID; a line on account has CodeY 1 and no invoice.</summary>
    Private Function NyBetalingslinje(ByVal tekst As String, ByVal kode As Integer, ByVal belop As Double, ByVal faktID As Object, ByVal kvittNr As Object, ByVal paKonto As Boolean) As Integer
        ' Sweden's payment on account may be marked invoiced; every other payment line is.
        Dim fakturert As Boolean = Not paKonto OrElse (chkFakturerad.Visible AndAlso chkFakturerad.Checked)
        Dim codeY As Object = If(paKonto, CObj(1), If(IsDBNull(kvittNr), DBNull.Value, CObj(1)))
        Dim rs As ADODB.Recordset = Kjor(AdoCon, "INSERT INTO Journal (Tekst, BID, RID, User_ID, Dato, RefDato, Kode, Hon, Status, PID, FaktID, Fakturert, KvittNr, BetID, CodeY) " &
            "VALUES (?, ?, ?, ?, GETDATE(), ?, ?, ?, 'U', ?, ?, ?, ?, ?, ?); SELECT CAST(SCOPE_IDENTITY() AS int)",
            tekst, mBID, RID, OPUS.Global.OpusGlobal.Instance.ActiveUser.UserID, dtpDato.Value, kode, -belop, PID, faktID, fakturert, kvittNr, kvittNr, codeY)
        Return CInt(rs.Fields(0).Value)
    End Function

    Private Shared Function Kjor(ByVal con As ADODB.Connection, ByVal sql As String, ByVal ParamArray verdier() As Object) As ADODB.Recordset
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = con
        cmd.CommandText = sql
        For Each v As Object In verdier
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVariant, ADODB.ParameterDirectionEnum.adParamInput, 0, v))
        Next
        Return cmd.Execute()
    End Function

    Private Sub cmdAvbryt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAvbryt.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
