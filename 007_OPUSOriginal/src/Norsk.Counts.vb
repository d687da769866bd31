Option Strict Off
Option Explicit On
' Norsk's counters of the settle button (Journal's cmdStart 10 and VelgFraBase's button colours) and the claim's invoice
' SlettLinje asks for, over the journal lines the same button's HELFO menus list (Journal.StartAction.vb).
' Flags the callers pass that these lines do not need (b1...) narrow nothing.
Partial Public Module Norsk

    ''' <summary>
    ''' The patient's journal lines of the clinic (RID) that wait for a HELFO application: done, priced lines with a
    ''' refund type (Fordeling) and no application (TSID). tillegg comes back True when the patient already has an
    ''' application on other lines, so the new one is a supplement (Tilleggssøknad).
    ''' </summary>
    Public Function AntallTSoknader(ByRef tillegg As Boolean, ByVal b1 As Boolean, ByVal b2 As Boolean, ByVal b3 As Boolean, ByVal RID As Integer, ByVal PID As Integer, ByVal refType As OpusNRefType, ByVal b4 As Boolean, ByVal b5 As Boolean) As Integer
        Dim count As Integer = CountJournalLines("TSID IS NULL AND NOT Fordeling IS NULL" & If(refType <> OpusNRefType.Ingen, " AND Refusjon = ?", ""), RID, PID, If(refType <> OpusNRefType.Ingen, CInt(refType), CType(Nothing, Integer?)))
        tillegg = count > 0 AndAlso CountJournalLines("NOT TSID IS NULL", RID, PID, Nothing) > 0
        Return count
    End Function

    ''' <summary>
    ''' The patient's lines of the clinic to settle directly with HELFO (oppgjor True: debited 'D', or 'F' with FKHon) or
    ''' to claim (debited nothing, or 'F' with FKHon1), as the settle button's menus list them; linjeT picks reversed
    ''' lines (OrgKode), not reversed or both. delvis comes back True when some of the patient's lines of that kind are
    ''' still planned, so the settlement is a part one (Deloppgjør/Delregning).
    ''' </summary>
    Public Function AntallTRegninger(ByRef delvis As Boolean, ByVal oppgjor As Boolean, ByVal b1 As Boolean, ByVal RID As Integer, ByVal PID As Integer, ByVal b2 As Boolean, ByVal b3 As Boolean, Optional ByVal linjeT As LinjeTyper = LinjeTyper.IkkeTilbakefort) As Integer
        Dim kind As String = If(oppgjor, "(Debitering IN ('D') OR (Debitering IN ('F') AND NOT FKHon IS NULL))", "((Debitering IS NULL OR Debitering IN ('')) OR (Debitering IN ('F') AND NOT FKHon1 IS NULL))")
        Dim lines As String = ""
        Select Case linjeT
            Case LinjeTyper.IkkeTilbakefort : lines = " AND (OrgKode IS NULL)"
            Case LinjeTyper.Tilbakefort : lines = " AND (NOT (OrgKode IS NULL))"
        End Select
        Dim priced As String = "Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND NOT Fordeling IS NULL AND TVRID IS NULL AND " & kind & lines
        Dim count As Integer = CountJournalLines(priced & " AND (NOT Status IN ('P','STP','STU'))", RID, PID, Nothing)
        delvis = count > 0 AndAlso CountJournalLines(priced & " AND Status IN ('P','STP')", RID, PID, Nothing) > 0
        Return count
    End Function

    ''' <summary>
    ''' The invoice (Betaling) a HELFO collective claim or its settlement stands on (SlettLinje refuses to delete a line of
    ''' it): the FaktID of the claim's row of that code (32000 the claim, 32001 the collective claim) and TVRID; 0 when
    ''' the claim is not invoiced.
    ''' </summary>
    Public Function OppgjorFaktID(ByVal kode As Integer, ByVal tvrID As Integer) As Integer
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = "SELECT MAX(FaktID) FROM Journal WHERE Kode = ? AND TVRID = ? AND FaktID > 0"
        cmd.Parameters.Append(cmd.CreateParameter("Kode", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , kode))
        cmd.Parameters.Append(cmd.CreateParameter("TVRID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , tvrID))
        Dim rs As ADODB.Recordset = cmd.Execute()
        OppgjorFaktID = CInt(DataKonv.IkkeNullTall(rs.Fields(0).Value))
        rs.Close()
    End Function

    ''' <summary>
    ''' The number of the patient's shown journal lines of the clinic that meet the condition (its one "?" the value).
    ''' </summary>
    Private Function CountJournalLines(ByVal condition As String, ByVal RID As Integer, ByVal PID As Integer, ByVal value As Integer?) As Integer
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = "SELECT COUNT(*) FROM Journal WHERE RID = ? AND PID = ? AND Skjult = 0 AND " & condition
        cmd.Parameters.Append(cmd.CreateParameter("RID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , RID))
        cmd.Parameters.Append(cmd.CreateParameter("PID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , PID))
        If value.HasValue Then cmd.Parameters.Append(cmd.CreateParameter("Value", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , value.Value))
        Dim rs As ADODB.Recordset = cmd.Execute()
        CountJournalLines = CInt(DataKonv.IkkeNullTall(rs.Fields(0).Value))
        rs.Close()
    End Function

End Module
