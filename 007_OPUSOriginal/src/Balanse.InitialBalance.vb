' Balanse's initial balances (Service.OpenInitialBalance, the main window's initial-balance menus through 018's
' UIDental.OpenInitialBalance), saved as the journal lines the treatment-period code reads:
' a patient's treatment round starts after the last 1300 line (Journal.FinnBehStart), the Swedish compensation sums
' count the incoming qualifying amount of a 1400 line (under 65) and a 1401 line (65+, Fordeling Ä) and the incoming
' high-cost fee of a 1100 line by their RefHon (Svensk.TVRHelpSumJTOT), FKassen reads the caregiver after "från" in their
' text up to the comma, and the 2008 reform's period start (1300) and incoming high cost (1402) are written through the
' dental service as frmJrLinje's new compensation period is (RecordModifier.CreateSeTVR2008*Record). Load type 3 asks for
' the treatment to be finished with OpusLang 1 (Service.OKToOpenBalance) and is saved at once, dated today, with OpusLang 0.
Imports OPUS.Global
Imports BLT = OPUS.Main.BalanceLoadType

Partial Friend Class Balanse

    ''' <summary>The journal code an initial balance of this load type writes; 0 for the due date.</summary>
    Friend Shared Function JournalKode(ByVal loadType As Short) As Integer
        Select Case loadType
            Case BLT.InitialBalance, BLT.TVR2008 : Return 1300
            Case BLT.InitialQualifyingAmount : Return 1400
            Case BLT.InitialQualifyingAmount65 : Return 1401
            Case BLT.InheritedBalance2 : Return 1100
            Case BLT.ForTVR2008 : Return 1402
        End Select
        Return 0
    End Function

    ''' <summary>The line's caption (the names Service.OKToOpenBalance gives the choices).</summary>
    Private Shared Function Rubrik(ByVal kode As Integer) As String
        Select Case kode
            Case 1400 : Return "Ingående karensbelopp"
            Case 1401 : Return "Ingående högkostnadsskydd 65+"
            Case 1100 : Return "Ingående högkostnadsarvode"
            Case 1402 : Return "Ingående högkostnadsbelopp"
        End Select
        Return "Ingående saldo"
    End Function

    ''' <summary>The period start has no amount; every other initial balance has one and the caregiver it comes from.</summary>
    Private Sub VisFelt()
        Dim medBelop As Boolean = JournalKode(LoadType) <> 0 AndAlso JournalKode(LoadType) <> 1300
        lblBelop.Visible = medBelop : txtBelop.Visible = medBelop
        lblFran.Visible = medBelop : txtFran.Visible = medBelop
        If LoadType <> 5 Then Me.Text = Rubrik(JournalKode(LoadType))
    End Sub

    Private Function BelopOK() As Boolean
        If Not txtBelop.Visible OrElse IsNumeric(txtBelop.Text) Then Return True
        txtBelop.Focus()
        Return False
    End Function

    ''' <summary>
    ''' The insert of a classic initial balance line for the patient: Kode, RefHon and Fordeling by load type, marked as
    ''' invoiced as the period rows are (RecordModifier), the caregiver in the text after "från".
    ''' </summary>
    Friend Shared Function LagreKommando(ByVal loadType As Short, ByVal dato As Date, ByVal belop As Double, ByVal fran As String, ByVal bid As Integer, ByVal rid As Integer, ByVal pid As Integer, ByVal userID As Integer) As ADODB.Command
        Dim kode As Integer = JournalKode(loadType)
        Dim tekst As String = Rubrik(kode) & " " & VB6.Format(dato, "Short Date")
        Dim refHon As Object = DBNull.Value
        Dim fordeling As Object = DBNull.Value
        If kode <> 1300 Then
            tekst = Rubrik(kode) & " från " & fran & ", " & VB6.Format(dato, "Short Date")
            refHon = belop
            fordeling = If(kode = 1401, "Ä", "N")
        End If
        Dim cmd As New ADODB.Command
        cmd.CommandText = "INSERT INTO Journal (BID, RID, PID, User_ID, Dato, RefDato, Kode, Tekst, Status, Fakturert, Skjult, RefHon, Fordeling) " &
            "VALUES (?, ?, ?, ?, ?, ?, ?, ?, 'U', 1, 0, ?, ?)"
        For Each v As Object In New Object() {bid, rid, pid, userID, dato, dato, kode, tekst, refHon, fordeling}
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVariant, ADODB.ParameterDirectionEnum.adParamInput, 0, v))
        Next
        Return cmd
    End Function

    ''' <summary>Saves the initial balance of LoadType for the active patient; shown, with the date and amount given.</summary>
    Public Sub Lagre()
        Dim g As OpusGlobal = OpusGlobal.Instance()
        Dim dato As Date = If(Visible, dtpDate.Value.Date, Today)
        Dim belop As Double = If(IsNumeric(txtBelop.Text), CDbl(txtBelop.Text), 0)
        Select Case LoadType
            Case BLT.TVR2008
                g.DentalWebService.TandenCreateSeTVR2008StartTreatmentRecord_V8(g.ActiveEmployee.ELID, g.ActiveBusiness.BLID, GLBPID, g.ActiveUser.UserID, dato, SeHighCostRowText.PeriodStart(g.ActiveBusiness.CompanyName, dato), 0)
            Case BLT.ForTVR2008
                g.DentalWebService.TandenCreateSeTVR2008HighCostRecord_V8(g.ActiveEmployee.ELID, g.ActiveBusiness.BLID, GLBPID, g.ActiveUser.UserID, Now, dato, Rubrik(1402) & " från " & txtFran.Text & ", " & VB6.Format(dato, "Short Date"), "U", CDec(belop), 0)
            Case Else
                Dim cmd As ADODB.Command = LagreKommando(LoadType, dato, belop, txtFran.Text, pubWID, pubCID, GLBPID, g.ActiveUser.UserID)
                cmd.ActiveConnection = AdoCon
                cmd.Execute()
        End Select
    End Sub
End Class
