Imports System.Runtime.Serialization
Imports OPUS.GalbemexLink
Imports Xunit

''' <summary>
''' 023's HELFO link (OPUS.GalbemexLink) where it needs no database: cls_HELFO's refund-type texts and the receipt
''' window frmViewHuman.
''' </summary>
Public Class GalbemexLinkTests

    <Fact>
    Public Sub Accident_damage_keeps_its_own_text_in_the_2013_list()
        ' The texts need no connection; the constructor reads the settings, so the object is made without it.
        Dim helfo = CType(FormatterServices.GetUninitializedObject(GetType(cls_HELFO)), cls_HELFO)

        Assert.Equal("Tannskade - Omfattende tannskade ved ulykke", helfo.NoRefTypeLangTekst13(cls_HELFO.OpusNRefType09.TannskadeA))
        Assert.Equal("Yrkesskade", helfo.NoRefTypeLangTekst13(cls_HELFO.OpusNRefType09.Yrkesskade))
    End Sub

    <Fact>
    Public Sub Print_in_a_receipt_window_without_a_receipt_prints_nothing()
        ' No GUID: Load reads nothing, so the window has no rows to print.
        Using frm As New frmViewHuman(Nothing, frmViewHuman.AppRecSource.BehandlerKrav)
            frm.Show()
            frm.cmdPrint.PerformClick()
        End Using
    End Sub
End Class
