Imports System.Collections
Imports OPUS.Helfo
Imports Xunit

''' <summary>
''' HELFO claim rules of 062 that need no database: which refund types give a reimbursed tariff, and
''' how the errors of a HELFO application receipt are read.
''' </summary>
Public Class RefusionRulesTests

    <Theory>
    <InlineData(11, True)>
    <InlineData(22, True)>
    <InlineData(23, False)>
    <InlineData(29, False)>
    Public Sub Reimbursed_tariff_follows_the_refund_type(refType As Integer, reimbursed As Boolean)
        ' 11 PerioA, 22 TannskadeA, 23 TannskadeB, 29 Tanntap (OpusNRefType15)
        Assert.Equal(reimbursed, IsRefTakst15(CType(refType, OpusNRefType15)))
    End Sub

    <Fact>
    Public Sub Reduced_ability_is_reimbursed_from_the_2016_rules_on()
        Assert.False(IsRefTakst15(OpusNRefType15.MEvne))
        Assert.True(IsRefTakst16(OpusNRefType15.MEvne))
    End Sub

    <Fact>
    Public Sub Refund_code_80_gives_80_percent()
        ' The percentage needs no connection; the constructor reads the settings, so the object is made without it.
        Dim helfo = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(cls_HELFO)), cls_HELFO)

        Assert.Equal(80.0, helfo.SettRefProsent(cls_HELFO.OpusNRefusion.Ref80))
    End Sub

    <Fact>
    Public Sub Receipt_errors_of_one_settlement_keep_only_those_naming_a_bill()
        Dim xml = "<AppRec><Status V=""2""/>" &
                  "<Error V=""X99"" DN=""Feil i regning"" OT=""17"" S=""2.16.578.1.12.4.1.1.8221""/>" &
                  "<Error V=""T01"" DN=""Generell feil"" S=""2.16.578.1.12.4.1.1.8221""/></AppRec>"

        Dim forSettlement As ArrayList = AppRecXmlToList(xml, 5)
        Dim all As ArrayList = AppRecXmlToList(xml, 0)

        Assert.Single(forSettlement)
        Assert.Equal(New String() {"Feil i regning", "17", "2.16.578.1.12.4.1.1.8221", "X99"}, DirectCast(forSettlement(0), String()))
        Assert.Equal(2, all.Count)
    End Sub

    <Fact>
    Public Sub Referral_medications_in_a_namespaced_message_print_one_per_line()
        ' A Swedish referral (rpt_HenvEpiSE) whose root declares a default namespace, so its sections carry it.
        Dim meds = XElement.Parse("<Medications xmlns=""urn:remiss""><Medication><Name>Ibuprofen</Name><Strength>400</Strength><Unit>mg</Unit></Medication>" &
                                  "<Medication><Name>Paracetamol</Name><Strength>500</Strength><Unit>mg</Unit></Medication></Medications>")
        Dim rpt = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(rpt_HenvEpiSE)), rpt_HenvEpiSE)
        Dim table As New DataTable
        table.Columns.Add("Heading", GetType(String))
        table.Columns.Add("Tekst", GetType(String))

        Dim row = CType(GetType(rpt_HenvEpiSE).GetMethod("CreateRowToAdd", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(rpt, New Object() {table.NewRow, "Medicin", meds}), DataRow)

        Assert.Equal("Ibuprofen, 400 mg" & Environment.NewLine & "Paracetamol, 500 mg", row("Tekst"))
    End Sub
End Class
