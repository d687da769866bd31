' frmInterestInvoice, the interest invoice of modFaktura.CreateInterestInvoice, which opens it for a patient
' (lngPid) at a provider and clinic (lngBID, lngRID) once CreateInterestRecord has written the interest lines of a late
' payment (Journal Kode 2500, CodeX 1, not invoiced), with FakturaOption "Rente": shown as a dialog, or, for the auto reader
' (bAutoReader), shown and invoiced at once with Fakturer. Fakturer registers the lines as one invoice as the other invoicing
' windows do (frmFaktKont.FakturaReg: a Betaling row, the lines marked invoiced with its FaktID, one 22000 journal line) and
' leaves its Betaling ID in prnFaktId, which CreateInterestInvoice keeps as the payment's interest invoice and prints.
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic.DA
Imports OPUS.Global

Public Class frmInterestInvoice
    Inherits OPUS.UI.General.frmBase

    Public bAutoReader As Boolean
    Public lngBID As Integer
    Public lngRID As Integer
    Public lngPid As Integer

    Private mLinjer As New List(Of Integer)
    Private mSum As Double
    Private mLastet As Boolean

    ''' <summary>The patient's interest lines at the clinic that are not invoiced. Parameters: @RID, @PID.</summary>
    Friend Const RenteLinjer As String = "SELECT ID, Dato, Tekst, Hon FROM Journal WHERE RID = @RID AND PID = @PID AND Kode = 2500 AND CodeX = 1 AND Fakturert = 0 AND Status = 'U' ORDER BY Dato"

    Private Sub frmInterestInvoice_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            HentLinjer()
        Catch ex As Exception
            VisErr(Me, ex, "frmInterestInvoice.Load")
        End Try
    End Sub

    Private Sub HentLinjer()
        If mLastet Then Exit Sub
        Dim params As New List(Of SqlParameter)
        params.Add(New SqlParameter("@RID", lngRID))
        params.Add(New SqlParameter("@PID", lngPid))
        Dim linjer As DataTable = DatabaseFactory.ExecuteDataSet(RenteLinjer, Nothing, params).Tables(0)
        mLinjer.Clear()
        For Each r As DataRow In linjer.Rows
            mLinjer.Add(CInt(r("ID")))
        Next
        mSum = frmFaktKont.SumHon(linjer)
        grdLinjer.DataSource = linjer
        lBel.Text = VB6.Format(mSum, "0.00")
        mLastet = True
    End Sub

    ''' <summary>Invoices the interest lines; the new invoice's ID is left in prnFaktId (0 when nothing was invoiced).</summary>
    Public Sub Fakturer()
        prnFaktId = 0
        Dim con As New ADODB.Connection
        Dim bTrans As Boolean = False
        Try
            HentLinjer()
            If mLinjer.Count = 0 Then Exit Sub
            ' 2: the business's next invoice number (BusinessActor.InvoiceNo)
            Dim faktNr As Integer = HentOgSettNr(2, Nothing, Nothing, Nothing, lngRID)
            con.ConnectionString = AdoCon.ConnectionString
            con.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            con.Open()
            con.BeginTrans()
            bTrans = True
            Dim forfall As Date = Today.AddDays(WkrPrint.DgForfall)
            Dim rs As ADODB.Recordset = Kjor(con, "INSERT INTO Betaling (BID,RID,PID,Dato,Bel,RestBel,[No],Type,PurreStatus,Forfall,NestePurring,OriginalDueDate) VALUES (?,?,?,?,?,?,?,1,0,?,?,?); SELECT CAST(SCOPE_IDENTITY() AS int)",
                lngBID, lngRID, lngPid, Now, mSum, mSum, faktNr, forfall, forfall.AddDays(WkrPrint.DgForfallTilPurr1), forfall)
            Dim refID As Integer = CInt(rs.Fields(0).Value)
            For Each jl As Integer In mLinjer
                Kjor(con, "UPDATE Journal SET Fakturert = 1, FaktID = ? WHERE ID = ?", refID, jl)
            Next
            Dim tekst As String = LoadResString(4274) & " " & LoadResString(36) & " " & faktNr & ", " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(mSum, "0.00")
            Kjor(con, "INSERT INTO Journal (PID,Tekst,BID,RID,User_ID,FaktHon,Dato,KODE,Status,Fakturert,FaktID) VALUES (?,?,?,?,?,?,?,22000,'U',1,?)",
                lngPid, tekst, lngBID, lngRID, OpusGlobal.Instance.ActiveUser.UserID, mSum, Now, refID)
            con.CommitTrans()
            bTrans = False
            prnFaktId = refID
        Catch ex As Exception
            If bTrans Then con.RollbackTrans()
            VisErr(Me, ex, "frmInterestInvoice.Fakturer")
        Finally
            If con.State <> 0 Then con.Close()
            ' The auto reader's window was shown only to invoice.
            If bAutoReader Then Me.Close()
        End Try
    End Sub

    Private Shared Function Kjor(ByVal con As ADODB.Connection, ByVal sql As String, ByVal ParamArray verdier() As Object) As ADODB.Recordset
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = con
        cmd.CommandText = sql
        For Each v As Object In verdier
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVariant, ADODB.ParameterDirectionEnum.adParamInput, 0, v))
        Next
        Return cmd.Execute()
    End Function

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.Click
        Fakturer()
        If prnFaktId > 0 Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub AvbrytPB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AvbrytPB.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
