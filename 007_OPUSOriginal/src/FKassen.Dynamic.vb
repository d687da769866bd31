' FKassen.TVRDrawDynamic99, called by LoadForm after the static part and by the division's change. d_rs holds the lines
' the claim takes, the ones TVRUpdateJournalRecords links to it for the chosen division, in date order (dLinjer of them:
' TVRSaveData writes them page by page with TVRSkrivDatabaseDebitering99); g_rs the period's payments (Kode 2000-2300)
' that divisions 1, 5 and 6 link too, shown on the overview (gLinjer). The grid shows each line with its basic and
' prosthetic compensation (Svensk.TVRBasProtProt65, split by the rule TVRSkrivDatabaseDebitering99 stores); the claim's
' sums follow the form's layout: the fees (P0), less the basic (P1) and the prosthetic compensation (P2), give the
' patient's part (P3); the prosthetic compensation (FK2 0) less the qualifying amount (FK2 1) plus the basic one (FK2 3)
' is the total compensation (FK2 4, what cmdDebiter_Click debits), the total Svensk.TVRHelpSumJTOT computes for the
' period; txtInKarens the qualifying amount counted so far. bProtetik65 (prosthetics for a patient the claim sends as
' 65+) and bTimeDebit81 (a line of measure 81) are the checks cmdDebiter_Click asks.
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class FKassen

    ''' <summary>The division's lines (the selection TVRUpdateJournalRecords links), as it reads them.</summary>
    Private Function DivisionLinesSql(ByVal division As Integer) As String
        Dim sql As String = "Select * From Journal where PID=? And RID=? And ID>=? And TVRID Is Null And Skjult=0 And not SBID is Null And TVR99 <> 0"
        Dim cond As String
        Select Case division
            Case 1 : cond = " And Fordeling='N' And ForhojdErs=0"
            Case 2 : cond = " And Fordeling='P'"
            Case 3 : cond = " And Fordeling='F'"
            Case 5 : cond = " And Fordeling='N' And ForhojdErs <> 0"
            Case 6 : cond = " And Fordeling='Ä' And ForhojdErs=0"
            Case 7 : Return sql & " And (TakstID = 97 OR TakstID = 98) Order by Dato, ID"
            Case Else : cond = " And 1=0"
        End Select
        Return sql & cond & " And Kode Between 24000 And 29999 And (Not(TakstID = 97 OR TakstID = 98)) Order by Dato, ID"
    End Function

    ''' <summary>The patient's (PID), the clinic's (RID) lines from the treatment's first line (ID) on: the three values of sql's placeholders.</summary>
    Private Function LinesCommand(ByVal sql As String) As ADODB.Command
        Dim cmd As New ADODB.Command With {.ActiveConnection = AdoCon, .CommandText = sql}
        For Each v As Integer In New Integer() {GLBPID, pubCID, GlbPasBehStartLinjeId}
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , v))
        Next
        Return cmd
    End Function

    ''' <summary>A line's basic and prosthetic compensation, split as TVRSkrivDatabaseDebitering99 stores them (dFK1, dFK2).</summary>
    Friend Shared Sub DelaErsattning(ByVal takst As Integer, ByVal dato As Date, ByVal fordeling As String, ByVal ff As Double, ByVal tilskudd As Double, ByVal fj As Double, ByRef bas As Double, ByRef prot As Double)
        Dim cutoff As Boolean
        Dim after0207 As Boolean = fordeling = "Ä" And DateDiff(VB.DateInterval.Day, MakeDate("2002", "07", "01"), dato) >= 0
        Select Case takst
            Case 75, 76 : cutoff = Not after0207 And DatePart(VB.DateInterval.Year, dato) > 2000
            Case 70 To 74, 78 To 79 : cutoff = Not after0207 And DateDiff(VB.DateInterval.Day, MakeDate("2002", "04", "01"), dato) >= 0
        End Select
        If cutoff Then
            bas = 0 : prot = ff
        Else
            bas = ff : prot = tilskudd + fj
        End If
    End Sub

    Private Sub TVRDrawDynamic99()
        Dim division As Integer = VB6.GetItemData(cboFordelning, cboFordelning.SelectedIndex)
        Dim sumHon, sumBas, sumProt As Double
        Dim ff, tilskudd, fj, bas, prot As Double
        Dim protetik As Boolean

        If d_rs.State Then d_rs.Close()
        d_rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        d_rs.Open(LinesCommand(DivisionLinesSql(division)), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        dLinjer = 0
        bProtetik65 = False
        bTimeDebit81 = False
        ddDBGrid99.Rows.Clear()
        Do While Not d_rs.EOF
            Dim fordeling As String = IkkeNull(d_rs.Fields("Fordeling").Value)
            Dim f1 As Object = If(fordeling = "F", d_rs.Fields("Hon").Value, d_rs.Fields("FKHon").Value)
            Dim f2 As Object = If(fordeling = "F", d_rs.Fields("Hon").Value, d_rs.Fields("FKHon2").Value)
            Svensk.TVRBasProtProt65(objPas.PasFDato, d_rs.Fields("Hon").Value, f1, f2, IkkeNullBool(d_rs.Fields("ForhojdErs").Value), d_rs.Fields("TakstID").Value, True, ff, tilskudd, fj, d_rs.Fields("Dato").Value, fordeling, IkkeNullTall(d_rs.Fields("Kode").Value), IkkeNullTall(d_rs.Fields("CodeX").Value), IkkeNullTall(d_rs.Fields("OrgKode").Value), protetik)
            DelaErsattning(CInt(IkkeNullTall(d_rs.Fields("TakstID").Value)), d_rs.Fields("Dato").Value, fordeling, ff, tilskudd, fj, bas, prot)
            If protetik AndAlso Svensk.SendToFK65(Now, objPas.PasFDato) Then bProtetik65 = True
            If IkkeNullTall(d_rs.Fields("TakstID").Value) = 81 Then bTimeDebit81 = True
            Dim hon As Double = IkkeNullTall(d_rs.Fields("Hon").Value)
            ddDBGrid99.Rows.Add(VB6.Format(d_rs.Fields("Dato").Value, "Short Date"), IkkeNull(d_rs.Fields("TakstID").Value), IkkeNull(If(IsDBNull(d_rs.Fields("UtskTekst").Value), d_rs.Fields("Tekst").Value, d_rs.Fields("UtskTekst").Value)),
                JOURNAL1.GetToothName(CShort(IkkeNullTall(d_rs.Fields("Tann").Value))), IkkeNull(d_rs.Fields("Debitering").Value), IkkeNull(d_rs.Fields("TidsDebTid").Value),
                VB6.Format(hon, "Fixed"), VB6.Format(bas, "Fixed"), VB6.Format(prot, "Fixed"))
            sumHon += hon : sumBas += bas : sumProt += prot
            dLinjer += 1
            d_rs.MoveNext()
        Loop

        ' The payments of the period, which the claim links for divisions 1, 5 and 6.
        If g_rs.State Then g_rs.Close()
        g_rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        g_rs.Open(LinesCommand("Select ID, Dato, Tekst, Hon From Journal Where PID=? And RID=? And Id>=? And TVRID Is Null And Kode Between 2000 And 2300 And Skjult=0 Order by Dato, ID"), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        gLinjer = 0
        newDBGrid99.Rows.Clear()
        Do While Not g_rs.EOF
            newDBGrid99.Rows.Add(VB6.Format(g_rs.Fields("Dato").Value, "Short Date"), IkkeNull(g_rs.Fields("Tekst").Value), VB6.Format(IkkeNullTall(g_rs.Fields("Hon").Value), "Fixed"), g_rs.Fields("ID").Value)
            gLinjer += 1
            g_rs.MoveNext()
        Loop

        ' The period's compensation and the qualifying amount counted so far (65+ for division 6).
        Dim total, karens, karens65 As Double
        Svensk.TVRHelpSumJTOT(total, GLBPID, pubCID, "", "", "", "U", karens, karens65)
        txtInKarens.Text = VB6.Format(If(division = 6, karens65, karens), "Fixed")
        Dim sums() As Double = ClaimSums(sumHon, sumBas, sumProt, total)
        For i As Integer = 0 To 3
            P(i).Text = VB6.Format(sums(i), "Fixed")
        Next
        FK1(0).Text = VB6.Format(sums(4), "Fixed")
        For i As Integer = 0 To 4
            FK2(i).Text = VB6.Format(sums(5 + i), "Fixed")
        Next
    End Sub

    ''' <summary>
    ''' The claim's sums in the form's order P0-P3, FK1 0, FK2 0-4, from the lines' fees, basic and prosthetic compensation
    ''' and the total compensation: what is not compensated of the prosthetics is the qualifying amount.
    ''' </summary>
    Friend Shared Function ClaimSums(ByVal sumHon As Double, ByVal sumBas As Double, ByVal sumProt As Double, ByVal total As Double) As Double()
        Dim protErs As Double = total - sumBas
        Return New Double() {sumHon, sumBas, protErs, sumHon - sumBas - protErs, sumBas, sumProt, sumProt - protErs, protErs, sumBas, total}
    End Function
End Class
