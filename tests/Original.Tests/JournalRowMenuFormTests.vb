Imports OPUS.Original
Imports Xunit

' The record's row menu on a row that holds a stored form (its RefTBID): the items that reopen the form show for the code
' the form writes, on the country whose screens write it, and the choices left in GLBLong (15 the history, the row's
' code the trauma form) are acted on after the menu closes. A run stops at the SQL connection (none here).
Public Class JournalRowMenuFormTests

    ' A Norwegian NAV 08-07 sick-leave row (22910, its form in RefTBID, CodeX 2019 for the 2019 form): get and print show,
    ' and Get opens the 2019 form (Norsk.StartNAV0807), whose data read stops at the connection.
    <Fact>
    Public Sub NAV0807RowShowsItsItemsAndGetReachesTheForm()
        Dim errors As New List(Of String)
        Dim shown = WithConnection(Function() JournalRowMenuTests.RightClick(JournalRowMenuTests.Line(22910, "RefTBID", 5, "CodeX", 2019), Function() JOURNAL1.SSCol.Tekst, choose:="mnuGetNAV0807", errors:=errors))
        Assert.Equal({"mnuGetNAV0807", "mnuPrintNAV0807"}, Items(shown, "NAV0807"))
        Assert.Contains(errors, Function(e) e.StartsWith("frm_NAV0807_2019 "))
    End Sub

    ' A Danish DFG row (a 2910 treatment on OpusLang 2): get and print of its DKDiagnostic (RefTBID); without one yet, a
    ' new one; on another country's screens (OpusLang 1) none.
    <Fact>
    Public Sub DanishDFGItemsFollowTheCountryAndTheRowsForm()
        Assert.Equal({"mnuGetDKDFG", "mnuPrintDKDFG"}, Items(OnCountry(2, Function() JournalRowMenuTests.RightClick(JournalRowMenuTests.Line(24000, "TakstID", 2910, "RefTBID", 5), Function() JOURNAL1.SSCol.Tekst)), "DKDFG"))
        Assert.Equal({"mnuCreateDKDFG"}, Items(OnCountry(2, Function() JournalRowMenuTests.RightClick(JournalRowMenuTests.Line(24000, "TakstID", 2910), Function() JOURNAL1.SSCol.Tekst)), "DKDFG"))
        Assert.Empty(Items(OnCountry(1, Function() JournalRowMenuTests.RightClick(JournalRowMenuTests.Line(24000, "TakstID", 2910, "RefTBID", 5), Function() JOURNAL1.SSCol.Tekst)), "DKDFG"))
    End Sub

    ' A Swedish pre-request row (22301 on OpusLang 1, its SEPreRequest in RefTBID): get, print, status history and, with
    ' the CTakt permission, its CTakt case show.
    <Fact>
    Public Sub PreRequestRowShowsItsItems()
        Dim shown = OnCountry(1, Function() JournalRowMenuTests.RightClick(JournalRowMenuTests.Line(22301, "RefTBID", 5), Function() JOURNAL1.SSCol.Tekst))
        Assert.Equal({"mnuGetPreRequest", "mnuGetPreRequestCTakt", "mnuPrintPreRequest", "mnuSEFHPStatusHistory"}, PreRequestItems(shown))
    End Sub

    ' The same code on the Norwegian screens (OpusLang 0: the trygd application writes 22301) shows no pre-request item;
    ' a TVR2008 claim (200807) on the Swedish ones is only fetched, as frmHenvList's list offers it.
    <Fact>
    Public Sub PreRequestItemsFollowTheCountryAndTheClaimKind()
        Dim norway = OnCountry(0, Function() JournalRowMenuTests.RightClick(JournalRowMenuTests.Line(22301, "RefTBID", 5), Function() JOURNAL1.SSCol.Tekst))
        Assert.Empty(PreRequestItems(norway))
        Dim claim = OnCountry(1, Function() JournalRowMenuTests.RightClick(JournalRowMenuTests.Line(22301, "RefTBID", 5, "InsuranceSystem", 200807), Function() JOURNAL1.SSCol.Tekst))
        Assert.Equal({"mnuGetPreRequest"}, PreRequestItems(claim))
    End Sub

    ' A dental trauma form row (12101): the trauma item shows, and its choice (the row's code) opens the trauma form of
    ' that code (Start_Traume: frm_TraumeD).
    <Fact>
    Public Sub TraumaChoiceOpensTheTraumaFormOfItsCode()
        Dim errors As New List(Of String)
        Dim shown = JournalRowMenuTests.RightClick(JournalRowMenuTests.Line(12101, "RefTBID", 5), Function() JOURNAL1.SSCol.Tekst, choose:="mnuTraumeskjema", errors:=errors)
        Assert.Contains("mnuTraumeskjema", shown(0).Value)
        Assert.Contains(errors, Function(e) e.StartsWith("frm_TraumeD"))
    End Sub

    ' A card payment row (2100): its history shows, and the choice (15) opens the history window of the payment (FaktHist),
    ' whose rows stop at the connection.
    <Fact>
    Public Sub HistoryChoiceOpensThePaymentsHistory()
        Dim errors As New List(Of String)
        Dim shown = WithConnection(Function() JournalRowMenuTests.RightClick(JournalRowMenuTests.Line(2100), Function() JOURNAL1.SSCol.Tekst, choose:="mnuVisHistorik", errors:=errors))
        Assert.Contains("mnuVisHistorik", shown(0).Value)
        Assert.Contains(errors, Function(e) e.StartsWith("FaktHist"))
    End Sub

    ' An invoice row: the SE FK answer's XML only for a TVR2008 invoice (200807, the answer's ID in RefTBID).
    <Fact>
    Public Sub FKAnswerShowsOnlyForATVR2008Invoice()
        Dim tvr = JournalRowMenuTests.RightClick(JournalRowMenuTests.Line(22000, "FaktID", 3, "RefTBID", 5, "InsuranceSystem", 200807), Function() JOURNAL1.SSCol.Tekst)
        Assert.Contains("mnuShowXML", tvr(0).Value)
        Dim plain = JournalRowMenuTests.RightClick(JournalRowMenuTests.Line(22000, "FaktID", 3), Function() JOURNAL1.SSCol.Tekst)
        Assert.DoesNotContain("mnuShowXML", plain(0).Value)
    End Sub

    ' The pre-request items of the row menu shown, in name order.
    Private Shared Function PreRequestItems(ByVal shown As List(Of KeyValuePair(Of String, String()))) As String()
        Return Items(shown, "PreRequest", "FHP")
    End Function

    ' The items of the row menu shown whose names hold one of parts, in name order.
    Private Shared Function Items(ByVal shown As List(Of KeyValuePair(Of String, String())), ParamArray parts As String()) As String()
        Return Assert.Single(shown).Value.Where(Function(x) parts.Any(Function(p) x.Contains(p))).OrderBy(Function(x) x).ToArray()
    End Function

    ' Runs act with the country whose OpusLang is lang (the value the code's country screens read), and a permission set
    ' that nothing loaded (it grants every entity: no login here).
    Private Shared Function OnCountry(Of T)(ByVal lang As Short, ByVal act As Func(Of T)) As T
        Dim app = OPUS.Global.OpusGlobal.Instance().App
        Dim country = app.Country
        app.Permission = New OPUS.Global.OPUSPermission()
        Try
            app.Country = [Enum].GetValues(GetType(OPUS.Main.OpusCountry)).Cast(Of OPUS.Main.OpusCountry)().First(
                Function(c)
                    app.Country = c
                    Return UpgradeSupport.OpusLang = lang
                End Function)
            Return act()
        Finally
            app.Country = country
            app.Permission = Nothing
        End Try
    End Function

    ' Runs act with a connection string that points at this machine, where no SQL Server answers.
    Private Shared Function WithConnection(Of T)(ByVal act As Func(Of T)) As T
        OPUS.BusinessLogic.Facade.Connection.LoginInfo = New OPUS.General.LoginInfo With {.ConnectionString = "Data Source=127.0.0.1,1;Initial Catalog=OPUS;User ID=opus;Password=a;Connect Timeout=1"}
        Try
            Return act()
        Finally
            OPUS.BusinessLogic.Facade.Connection.ResetConnection()
        End Try
    End Function

End Class
