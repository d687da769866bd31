Imports System.Reflection
Imports Rallavik.AutoReader
Imports Xunit

' A small Bankgirot BGMax file (opening TK01, section TK05, two payments TK20, deposit TK15, end TK70) read line by line
' through the reader's own line functions, in the order modAutoReader.ReadFile calls them. ReadFile itself can't run
' here: BAutoReadRecord.CreateRecord looks each OCR up in SQL Server (DBAutoRead.IsRejectedPayment) as the record is
' made, so the records are collected from what ReadRecord gives back.
Public Class BgMaxTests

    Private Shared ReadOnly Reader As Type = GetType(modAutoReader)

    Private Shared Function Invoke(name As String, args() As Object) As Object
        Return Reader.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, args)
    End Function

    Private Shared Function Line(text As String) As String
        Return text.PadRight(80)
    End Function

    <Fact>
    Public Sub BgMaxFileBecomesPaymentRecords()
        Dim lines() As String = {
            Line("01" & "BGMAX".PadRight(20) & "01" & "20240315061530123456" & "P"),
            Line("05" & "0000123456" & "0000000000" & "SEK"),
            Line("20" & "0000991234" & "100234".PadRight(25) & "000000000000125050" & "2" & "1" & "000000000001" & "0"),
            Line("20" & "0000995678" & "100257".PadRight(25) & "000000000000050000" & "2" & "1" & "000000000002" & "0"),
            Line("15" & "12345678".PadLeft(35, "0"c) & "20240314" & "00001" & "000000000000175050" & "SEK" & "00000002" & " "),
            Line("70" & "00000002" & "00000000" & "00000000" & "00000001")}

        ' The reader's language is Swedish (ReadFile sets it from its settings).
        Reader.Assembly.GetType("Rallavik.AutoReader.modGeneral").GetField("OpusLang").SetValue(Nothing, CInt(OPUS.BusinessLogic.Enums.OpusLanguage.Sweden))

        ' File header: the system, then its file number and creation time.
        Dim system As Short = CShort(Invoke("IdentifySystem", {lines(0), 0S}))
        Assert.Equal(CShort(modAutoReader.PaymentFileSystem.opSEBGMax), system)
        Dim header() As Object = {system, lines(0), Nothing, Nothing}
        Assert.Equal(1, Invoke("ReadHeaderInfo", header))
        Assert.Equal("20240315061530123456", header(2))
        Assert.Equal(New Date(2024, 3, 15, 6, 15, 30), header(3))

        Dim sectionType As Short
        Dim accountingId As String = Nothing
        Dim payDate As Date
        Dim records As New List(Of Object())
        Dim kinds As New List(Of Integer)
        For Each text As String In lines.Skip(1)
            Dim kind As Integer = CInt(Invoke("IdentifySection", {system, text}))
            kinds.Add(kind)
            Select Case kind
                Case 1 ' section opening
                    Dim section() As Object = {system, text, sectionType, accountingId}
                    Assert.Equal(1, Invoke("ReadSection", section))
                    sectionType = CShort(section(2))
                    accountingId = CStr(section(3))
                Case 2 ' payment
                    ' ocr, pay date, success, amount, code
                    Dim record() As Object = {system, text, sectionType, Nothing, payDate, False, 0.0, 0S}
                    Assert.Equal(1, Invoke("ReadRecord", record))
                    records.Add({record(3), record(5), record(6), record(7)})
                Case 3 ' deposit: ReadFile gives every record of the section this date (yyyyMMdd at 38)
                    payDate = CDate(Reader.Assembly.GetType("Rallavik.AutoReader.DataKonv").GetMethod("MakeDate").Invoke(Nothing, {Mid(text, 38, 4), Mid(text, 42, 2), Mid(text, 44, 2)}))
            End Select
        Next

        Assert.Equal({1, 2, 2, 3, 0}, kinds.ToArray())
        Assert.Equal(1S, sectionType)
        Assert.Equal("123456", accountingId)
        Assert.Equal(New Date(2024, 3, 14), payDate)

        Assert.Equal(2, records.Count)
        Assert.Equal("100234", records(0)(0))
        Assert.Equal(True, records(0)(1))
        Assert.Equal(1250.5, records(0)(2))
        Assert.Equal(2200S, records(0)(3))
        Assert.Equal("100257", records(1)(0))
        Assert.Equal(500.0, records(1)(2))
    End Sub

End Class
