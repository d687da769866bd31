Imports OPUS.Original
Imports Xunit

' The record's row menu (mJrGrid) on a referral, epicrisis, periodontal or dialogue line: of the menu's referral,
' epicrisis and dialogue items, those for the line's kind show (ShowRowItems), and the others stay hidden.
Public Class JournalRowMenuReferralTests

    Private Shared ReadOnly GroupItems As String() = {"mnuFlyttHenvisning", "mnuMottattHenvisning", "mnuMottattHenvisningAddDate",
                                                      "mnuGenEpi", "mnuMottattGenEpi", "mnuGetSurgeryEpicrisis", "mnuRemittanceCancel",
                                                      "mnuShowDialogue", "mnuPrintDialogue", "mJrEndoJuster", "mPerioReg", "mEndoReg"}

    ' A received referral on paper (22150, CodeX 0): move it, register one, give its date; no remittance to cancel.
    <Fact>
    Public Sub ReceivedReferralShowsItsReferralItems()
        Assert.Equal({"mnuFlyttHenvisning", "mnuMottattHenvisning", "mnuMottattHenvisningAddDate"}, GroupShown(JournalRowMenuTests.Line(22150)))
    End Sub

    ' The electronic received referral (CodeX 1) can be cancelled besides.
    <Fact>
    Public Sub ElectronicReferralAlsoOffersTheCancel()
        Assert.Contains("mnuRemittanceCancel", GroupShown(JournalRowMenuTests.Line(22150, "CodeX", 1)))
    End Sub

    ' A changed referrer's line (22151) carries the referral date too, but is no referral to move or register.
    <Fact>
    Public Sub ChangedReferrerLineOffersOnlyTheReferralDate()
        Assert.Equal({"mnuMottattHenvisningAddDate"}, GroupShown(JournalRowMenuTests.Line(22151)))
    End Sub

    ' A received epicrisis (22850): register a received epicrisis, and none of the referral items.
    <Fact>
    Public Sub ReceivedEpicrisisShowsItsItemNotTheReferralOnes()
        Assert.Equal({"mnuMottattGenEpi"}, GroupShown(JournalRowMenuTests.Line(22850)))
    End Sub

    <Fact>
    Public Sub GeneralEpicrisisOffersAGeneralEpicrisis()
        Assert.Equal({"mnuGenEpi"}, GroupShown(JournalRowMenuTests.Line(22803)))
    End Sub

    <Fact>
    Public Sub SurgeryEpicrisisOffersItsEpicrisis()
        Assert.Equal({"mnuGetSurgeryEpicrisis"}, GroupShown(JournalRowMenuTests.Line(22806)))
    End Sub

    ' An endo epicrisis (22801): its registration and adjustment (both open the row's rptEndo epicrisis).
    <Fact>
    Public Sub EndoEpicrisisOffersTheEndoItems()
        Assert.Equal({"mJrEndoJuster", "mEndoReg"}, GroupShown(JournalRowMenuTests.Line(22801)))
    End Sub

    ' A periodontal chart line (27000): its periodontal registration.
    <Fact>
    Public Sub PerioLineOffersItsRegistration()
        Assert.Equal({"mPerioReg"}, GroupShown(JournalRowMenuTests.Line(27000)))
    End Sub

    ' A received electronic dialogue (22951, CodeX 1): show and print it.
    <Fact>
    Public Sub ElectronicDialogueShowsAndPrintsIt()
        Assert.Equal({"mnuShowDialogue", "mnuPrintDialogue"}, GroupShown(JournalRowMenuTests.Line(22951, "CodeX", 1)))
    End Sub

    ' The row menu's visible items of this group (in the menu's order) after a right click on the line's text.
    Private Shared Function GroupShown(ByVal line As Dictionary(Of String, Object)) As String()
        Dim shown = JournalRowMenuTests.RightClick(line, Function() JOURNAL1.SSCol.Tekst)
        Assert.Equal("mJrGrid", Assert.Single(shown).Key)
        Return shown(0).Value.Where(Function(x) GroupItems.Contains(x)).ToArray()
    End Function

End Class
