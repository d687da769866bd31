Option Strict Off
Option Explicit On
' Its callers in Utest_ende.vb (the outstanding-invoice survey Utestående) compare UpgradeSupport.OpusLang with it: the
' language indexes OpusLang gives (Norway 1, Sweden 2, Finland 3). OpusLang gives Iceland and Estonia no index of their
' own in this version: Iceland takes the same new value as RallavikLangType.IS (6), EstoniaEST is new.
Partial Class Utestående
    Private Enum CountryCode As Short
        Norway = 1
        Sweden = 2
        Finland = 3
        Iceland = 6 ' new
        EstoniaEST = 10 ' new
    End Enum

    ' The insurer's share per patient that Vis shows in the TVR column (as the Finnish sibling modFinsk.PatientHasTVRFi):
    ' the patient's coded lines not deleted or planned, of the clinic (rid) or the
    ' provider (bid) when one is given; 0 for none.
    Private Shared Function InsurerShareSql(ByVal sum As String, ByVal onlyUnclaimed As Boolean, ByVal rid As Integer, ByVal bid As Integer) As String
        Return "SELECT " & sum & " FROM Journal WHERE PID = ? AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND (NOT Status IN ('P', 'STP'))" &
            If(onlyUnclaimed, " AND TVRID IS NULL", "") & If(rid <> 0, " AND RID = ?", "") & If(bid <> 0, " AND BID = ?", "")
    End Function

    Private Shared Function InsurerShare(ByVal sql As String, ByVal pid As Integer, ByVal rid As Integer, ByVal bid As Integer) As Object
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = sql
        For Each v As Integer In {pid, rid, bid}
            If v <> 0 Or cmd.Parameters.Count = 0 Then cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, v))
        Next
        Dim rs As ADODB.Recordset = cmd.Execute()
        InsurerShare = If(rs.EOF, DBNull.Value, rs.Fields(0).Value)
        rs.Close()
    End Function

    ' Norway ("Ikke ovf. Helfo") and Iceland: what the insurer owes on the lines not yet sent to it (ikkeOverfort), or on
    ' all lines.
    Private Function BelopTOppgjor(ByVal ikkeOverfort As Boolean, ByVal pid As Integer, ByVal rid As Integer, ByVal bid As Integer) As Double
        Return DataKonv.IkkeNullTall(InsurerShare(InsurerShareSql("SUM(FKHon)", ikkeOverfort, rid, bid), pid, rid, bid))
    End Function

    ' Sweden (a text column): "Ja" when the patient has lines with a Försäkringskassan share not yet on a claim.
    Private Function PatientHasTVR(ByVal pid As Integer, ByVal rid As Integer, ByVal bid As Integer) As String
        Return If(DataKonv.IkkeNullTall(InsurerShare(InsurerShareSql("COUNT(*)", True, rid, bid) & " AND FKHon <> 0", pid, rid, bid)) > 0, "Ja", "")
    End Function

    ' The date of the patient's latest granted approval (tilsagn) of a treatment agreement (kjoBehAvtale), "" for none.
    Private Function TilsagnsDato(ByVal pid As Integer, ByVal rid As Integer, ByVal bid As Integer) As String
        Dim sql As String = "SELECT MAX(TilsagnDatoVedtak) FROM kjoBehAvtale WHERE PID = ? AND Tilsagn <> 0" &
            If(rid <> 0, " AND RID = ?", "") & If(bid <> 0, " AND BID = ?", "")
        Dim dato As Object = InsurerShare(sql, pid, rid, bid)
        Return If(IsDate(dato), VB6.Format(dato, "Short Date"), "")
    End Function
End Class
