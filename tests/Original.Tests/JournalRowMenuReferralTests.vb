Imports OPUS.Original
Imports Xunit

' The record's row menu (mJrGrid) on a referral, epicrisis, periodontal or dialogue line: of the menu's referral,
' epicrisis and dialogue items, those for the line's kind show (ShowRowItems), and the others stay hidden.
Public Class JournalRowMenuReferralTests

    Private Shared ReadOnly GroupItems As String() = {"mnuFlyttHenvisning", "mnuMottattHenvisning", "mnuMottattHenvisningAddDate",
                                                      "mnuGenEpi", "mnuMottattGenEpi", "mnuGetSurgeryEpicrisis", "mnuRemittanceCancel",
                                                      "mnuShowDialogue", "mnuPrintDialogue", "mJrEndoJuster", "mPerioReg", "mEndoReg"}

    ' A received referral on paper (22150, CodeX 0): move it, register one, give its date; the electronic one (CodeX 1) can
    ' be cancelled besides; a changed referrer's line (22151) carries the referral date only.
    <Fact>
    Public Sub ReceivedReferralShowsItsReferralItems()
        Assert.Equal({"mnuFlyttHenvisning", "mnuMottattHenvisning", "mnuMottattHenvisningAddDate"}, GroupShown(JournalRowMenuTests.Line(22150)))
        Assert.Equal({"mnuFlyttHenvisning", "mnuMottattHenvisning", "mnuMottattHenvisningAddDate", "mnuRemittanceCancel"}, GroupShown(JournalRowMenuTests.Line(22150, "CodeX", 1)))
        Assert.Equal({"mnuMottattHenvisningAddDate"}, GroupShown(JournalRowMenuTests.Line(22151)))
    End Sub

    ' Each epicrisis line offers its own kind and none of the referral items: received (22850), general (22803), surgery
    ' (22806), endo (22801: its registration and adjustment), and a periodontal chart line (27000) its registration.
    <Fact>
    Public Sub EpicrisisLinesOfferTheirOwnKind()
        Assert.Equal({"mnuMottattGenEpi"}, GroupShown(JournalRowMenuTests.Line(22850)))
        Assert.Equal({"mnuGenEpi"}, GroupShown(JournalRowMenuTests.Line(22803)))
        Assert.Equal({"mnuGetSurgeryEpicrisis"}, GroupShown(JournalRowMenuTests.Line(22806)))
        Assert.Equal({"mJrEndoJuster", "mEndoReg"}, GroupShown(JournalRowMenuTests.Line(22801)))
        Assert.Equal({"mPerioReg"}, GroupShown(JournalRowMenuTests.Line(27000)))
    End Sub

    ' A received electronic dialogue (22951, CodeX 1) is shown and printed; one on paper has no message to find.
    <Fact>
    Public Sub ElectronicDialogueShowsAndPrintsIt()
        Assert.Equal({"mnuShowDialogue", "mnuPrintDialogue"}, GroupShown(JournalRowMenuTests.Line(22951, "CodeX", 1)))
        Assert.Empty(GroupShown(JournalRowMenuTests.Line(22951)))
    End Sub

    ' The row menu's visible items of this group (in the menu's order) after a right click on the line's text.
    Private Shared Function GroupShown(ByVal line As Dictionary(Of String, Object)) As String()
        Dim shown = JournalRowMenuTests.RightClick(line, Function() JOURNAL1.SSCol.Tekst)
        Assert.Equal("mJrGrid", Assert.Single(shown).Key)
        Return shown(0).Value.Where(Function(x) GroupItems.Contains(x)).ToArray()
    End Function

End Class
