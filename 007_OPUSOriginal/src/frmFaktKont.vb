' frmFaktKont, the invoicing and payment window of the main window's Invoice, Card
' and Cash (MainOpus.StartFakturering, per insurance-scheme year for the 90-account, and StartBetaling, through
' Service.OpenInvoice/OpenCard/OpenCash) and of the payment plan (BetAvt.RefForm: FakturaReg, bCanceled, txtRecallIntervall).
' FormLoad lists the patient's uninvoiced lines at the business (Status U, P for a planned treatment) and their total in
' lBel; a window opened to invoice with no line closes itself (the callers test IsDisposed). OK registers the invoice
' (FakturaReg, as frm_KjOrtBehAvtale registers its own: a Betaling row, the lines marked invoiced, one 22000 journal line);
' Pay does the same and registers the payment of the whole amount in cash (Optbet(1), Kode 2000) or by card (Optbet(2),
' Kode 2100). The part-payment, advance, on-account, payment-plan, export and fetch buttons are the callers' to show or
' hide; no caller says what they do, so they stay disabled.
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic.DA
Imports OPUS.Global

Public Class frmFaktKont
    Inherits OPUS.UI.General.frmBase

    ''' <summary>Opened to invoice (StartFakturering); otherwise to take a payment (StartBetaling).</summary>
    Public bFakturering As Boolean
    ''' <summary>The payment is taken by card (Service.OpenCard).</summary>
    Public bUseCard As Boolean
    ''' <summary>Set by the payment plan (BetAvt) when it is cancelled.</summary>
    Public bCanceled As Boolean
    ''' <summary>The insurance scheme (Norsk.OpusNInsuranceSystem) whose lines this window invoices; 0 takes all.</summary>
    Public InsuranceSystem As Integer
    ''' <summary>From the 2009 scheme on: the single bills without (Vanlig) or with (EDI) an electronic settlement.</summary>
    Public FakturaType As modFaktura.EDIFakturaType

    Private jLinjer As New List(Of Integer)
    Private curSum As Double

    ''' <summary>
    ''' The lines one window invoices, as StartFakturering groups them: the patient's uninvoiced lines at the business with a
    ''' fee; the 2007 scheme takes the lines of no scheme (0) too, a later scheme only its own; from the 2009 scheme on the
    ''' ordinary window takes the bills whose TKassen claim has no RegningGuid, the EDI window those with one and a fee
    ''' other than 0. Parameters: @RID, @PID, @Status, @IS.
    ''' </summary>
    Friend Shared Function LinjeUtvalg(ByVal insuranceSystem As Integer, ByVal fakturaType As modFaktura.EDIFakturaType) As String
        Dim sql As String = "SELECT Journal.ID, Journal.BID, Journal.Dato, Journal.Tekst, Journal.Hon FROM Journal"
        Dim elektronisk As Boolean = insuranceSystem >= Norsk.OpusNInsuranceSystem.IS2009
        If elektronisk Then sql &= " INNER JOIN TKassen ON Journal.TVRID = TKassen.ID"
        sql &= " WHERE Journal.RID = @RID AND Journal.PID = @PID AND Journal.Status = @Status AND Journal.Fakturert = 0 AND Journal.Kode > 0"
        If elektronisk And fakturaType = modFaktura.EDIFakturaType.EDI Then
            sql &= " AND Journal.Hon <> 0 AND NOT TKassen.RegningGuid IS NULL"
        Else
            sql &= " AND NOT Journal.Hon IS NULL"
            If elektronisk Then sql &= " AND TKassen.RegningGuid IS NULL"
        End If
        If insuranceSystem = Norsk.OpusNInsuranceSystem.IS2007 Then
            sql &= " AND (Journal.InsuranceSystem = 0 OR Journal.InsuranceSystem = @IS)"
        ElseIf insuranceSystem <> 0 Then
            sql &= " AND Journal.InsuranceSystem = @IS"
        End If
        Return sql & " ORDER BY Journal.Dato"
    End Function

    ''' <summary>The total of the lines' fees (Hon); a line without a fee counts 0.</summary>
    Friend Shared Function SumHon(ByVal linjer As DataTable) As Double
        Dim sum As Double = 0
        For Each r As DataRow In linjer.Rows
            If Not IsDBNull(r("Hon")) Then sum += CDbl(r("Hon"))
        Next
        Return sum
    End Function

    ''' <summary>
    ''' Loads the lines and the total. For the 90-account (SamlRak) from the 2010 scheme on, StartFakturering offers one
    ''' window per provider: the first window of a year lists the providers with lines in SamlRakProviderList and takes the
    ''' active provider's (SamlRakCurrentProviderNo; -1 when the active provider has none), the next ones the current provider's.
    ''' </summary>
    Public Sub FormLoad()
        Try
            Dim params As New List(Of SqlParameter)
            params.Add(New SqlParameter("@RID", pubCID))
            params.Add(New SqlParameter("@PID", GLBPID))
            params.Add(New SqlParameter("@Status", If(UCase(FakturaOption) = "FAKT2", "P", "U")))
            params.Add(New SqlParameter("@IS", InsuranceSystem))
            Dim linjer As DataTable = DatabaseFactory.ExecuteDataSet(LinjeUtvalg(InsuranceSystem, FakturaType), Nothing, params).Tables(0)

            If UCase(FakturaOption) = "SAMLRAK" AndAlso InsuranceSystem >= Norsk.OpusNInsuranceSystem.IS2010 Then
                If SamlRakProviderList Is Nothing Then
                    SamlRakProviderList = New ArrayList
                    For Each r As DataRow In linjer.Rows
                        If Not SamlRakProviderList.Contains(GetProviderNo(r("BID"))) Then SamlRakProviderList.Add(GetProviderNo(r("BID")))
                    Next
                    SamlRakCurrentProviderNo = If(SamlRakProviderList.Contains(GetProviderNo(pubWID)), GetProviderNo(pubWID), "-1")
                End If
                For Each r As DataRow In linjer.Select()
                    If GetProviderNo(r("BID")) <> SamlRakCurrentProviderNo Then linjer.Rows.Remove(r)
                Next
            End If

            jLinjer.Clear()
            For Each r As DataRow In linjer.Rows
                jLinjer.Add(CInt(r("ID")))
            Next
            curSum = SumHon(linjer)
            lBel.Text = VB6.Format(curSum, "0.00")
            grdLinjer.DataSource = linjer

            Optbet(1).Visible = False
            Optbet(2).Visible = False
            If bUseCard Then
                Optbet(2).Checked = True
            ElseIf bFakturering Then
                Optbet(0).Checked = True
            Else
                Optbet(1).Checked = True
            End If
            pbOK.Visible = bFakturering
            pbBetal.Visible = Not bFakturering
            txtRecallIntervall.Visible = (OpusLang = OpusLanguages.Swedish)
            lblRecallIntervall.Visible = txtRecallIntervall.Visible

            If bFakturering AndAlso jLinjer.Count = 0 Then
                Me.Dispose()
            End If
        Catch ex As Exception
            VisErr(Me, ex, "frmFaktKont.FormLoad")
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Registers the listed lines as one invoice of type iType (Betaling.Type) in one transaction and returns its Betaling ID
    ''' (also in lngID); 0 when it failed. BetAvt passes (text, 3, id, False, True, 0); the last three are not read here.
    ''' </summary>
    Public Function FakturaReg(ByVal StartTekst As String, ByVal iType As Short, ByRef lngID As Integer, ByVal b1 As Boolean, ByVal b2 As Boolean, ByVal i1 As Integer) As Integer
        Dim con As New ADODB.Connection
        Dim bTrans As Boolean = False
        Try
            Cursor.Current = Cursors.WaitCursor
            ' 2: the business's next invoice number (BusinessActor.InvoiceNo)
            Dim faktNr As Integer = HentOgSettNr(2)
            con.ConnectionString = AdoCon.ConnectionString
            con.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            con.Open()
            con.BeginTrans()
            bTrans = True
            Dim forfall As Date = Today.AddDays(objWkr.DgForfall)
            Dim rs As ADODB.Recordset = Kjor(con, "INSERT INTO Betaling (BID,RID,PID,Dato,Bel,RestBel,[No],Type,PurreStatus,Forfall,NestePurring,OriginalDueDate) VALUES (?,?,?,?,?,?,?,?,0,?,?,?); SELECT CAST(SCOPE_IDENTITY() AS int)",
                pubWID, pubCID, GLBPID, Now, curSum, curSum, faktNr, CInt(iType), forfall, forfall.AddDays(objWkr.DgForfallTilPurr1), forfall)
            Dim refID As Integer = CInt(rs.Fields(0).Value)
            For Each jl As Integer In jLinjer
                Kjor(con, "UPDATE Journal SET Fakturert = 1, FaktID = ? WHERE ID = ?", refID, jl)
            Next
            Dim tekst As String = StartTekst & LoadResString(If(curSum < 0, 5997, 5998)) & " " & LoadResString(36) & " " & faktNr & ", " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(curSum, "0.00")
            Dim recall As Object = DBNull.Value
            If txtRecallIntervall.Visible AndAlso IsNumeric(txtRecallIntervall.Text) Then recall = CShort(txtRecallIntervall.Text)
            Kjor(con, "INSERT INTO Journal (PID,Tekst,BID,RID,User_ID,FaktHon,Dato,KODE,Status,Fakturert,FaktID,FaktKvittRecallIntervall) VALUES (?,?,?,?,?,?,?,22000,?,1,?,?)",
                GLBPID, tekst, pubWID, pubCID, OpusGlobal.Instance.ActiveUser.UserID, curSum, Now, If(UCase(FakturaOption) = "FAKT2", "P", "U"), refID, recall)
            con.CommitTrans()
            bTrans = False
            lngID = refID
            Return refID
        Catch ex As Exception
            If bTrans Then con.RollbackTrans()
            VisErr(Me, ex, "frmFaktKont.FakturaReg")
            Return 0
        Finally
            If con.State <> 0 Then con.Close()
            Cursor.Current = Cursors.Default
        End Try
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

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        If jLinjer.Count = 0 Then Exit Sub
        If FakturaReg("", 1, 0, False, False, 0) > 0 Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>Invoices the lines and registers their payment: cash (Kode 2000) or card (Kode 2100).</summary>
    Private Sub pbBetal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbBetal.Click
        If jLinjer.Count = 0 Then Exit Sub
        Dim refID As Integer = FakturaReg("", 1, 0, False, False, 0)
        If refID = 0 Then Exit Sub
        Try
            Dim params As New List(Of SqlParameter)
            params.Add(New SqlParameter("@PID", GLBPID))
            params.Add(New SqlParameter("@Tekst", LoadResString(402) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(curSum, "0.00")))
            params.Add(New SqlParameter("@BID", pubWID))
            params.Add(New SqlParameter("@RID", pubCID))
            params.Add(New SqlParameter("@UserID", OpusGlobal.Instance.ActiveUser.UserID))
            ' A payment line as its readers take it (BetAvt, the turnover, the payment split): a negative Hon, the invoice in FaktID.
            params.Add(New SqlParameter("@Hon", -curSum))
            params.Add(New SqlParameter("@Kode", If(Optbet(2).Checked, 2100, 2000)))
            params.Add(New SqlParameter("@FaktID", refID))
            DatabaseFactory.ExecuteNonQuery("INSERT INTO Journal (PID,Tekst,BID,RID,User_ID,Hon,Dato,KODE,Status,Fakturert,FaktID) VALUES (@PID,@Tekst,@BID,@RID,@UserID,@Hon,GETDATE(),@Kode,'U',1,@FaktID); UPDATE Betaling SET RestBel = 0 WHERE ID = @FaktID", Nothing, params)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            VisErr(Me, ex, "frmFaktKont.pbBetal_Click")
        End Try
    End Sub

    Private Sub AvbrytPB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AvbrytPB.Click
        bCanceled = True
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
