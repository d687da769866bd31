Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk

#Region "DeknType"
    ''' <summary>
    ''' Fills cbo with the coverage categories of the given insurance system, IS2007 through IS2026,
    ''' and selects the first item. Each item pairs its display text with its category code, and the
    ''' items are replaced on the control that was passed in.
    ''' </summary>
    Public Sub FillcboDeknType(ByRef cbo As System.Windows.Forms.ComboBox, InsuranceSystem As OpusNInsuranceSystem)
        ' There is no Case Else, so a value that matches none of these cases leaves the combo box
        ' untouched, with its old items and selection still in place. A new insurance year has to
        ' be added to one of the cases below.
        Select Case InsuranceSystem
            ' A value of 0 gets the IS2007 list, the same as IS2007 itself.
            Case 0, OpusNInsuranceSystem.IS2007
                ' The With block reads cbo once and works on that one control object for every
                ' call below. The variable is never reassigned, so passing it ByRef changes
                ' nothing for the caller's variable. If cbo is Nothing, the first member access
                ' inside the block throws a NullReferenceException, but only for a year that
                ' matches a case. A year that matches no case returns without touching cbo at all.
                With cbo
                    ' Clearing first means that calling this again for another year replaces the
                    ' list instead of appending to it.
                    .Items.Clear()
                    ' Every list in this method starts with the Ingen entry and code 0, so the
                    ' selection made at the end of each branch always lands on code 0.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst(OpusNRefType.Ingen, ""), 0))
                    ' Each code is written as a literal number rather than taken from the enum
                    ' member beside it, so the text and the number have to be kept matching by
                    ' hand. Within each list every code occurs exactly once.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst(OpusNRefType.Tak2, ""), 1))
                    ' Code 11 sits at index 2 here, so in this list SelectedIndex 2 means code 11.
                    ' Index and code agree only for the first two entries, Ingen at 0 and Tak2 at
                    ' 1.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst(OpusNRefType.Tak2Perio, ""), 11))
                    ' Code 12 is at index 3. A caller that needs the category must read the code
                    ' from the selected item. Treating SelectedIndex 3 as a code would give 3,
                    ' which is sMT in this list.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst(OpusNRefType.Tak2Kirurgi, ""), 12))
                    ' Display order is not numeric order: 12 comes before 9, and 10 before 2. An
                    ' item's position in the list says nothing about its code.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst(OpusNRefType.PerioRehab, ""), 9))
                    ' Codes 9 and 10 come after 12, between the Tak2 entries and the Stonad
                    ' entries. So walking the list in display order visits the codes as 0, 1, 11,
                    ' 12, 9, 10, 2 and so on.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst(OpusNRefType.PerioRehabImplantat, ""), 10))
                    ' These positions hold only while the combo box's Sorted property is False.
                    ' With Sorted set, each Add inserts by display text, and index 0 would not
                    ' necessarily be the Ingen entry.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst(OpusNRefType.Stonad, ""), 2))
                    ' Code 13 appears only in this IS2007 list, as do 1, 2, 6, 8 and 10. Searching
                    ' any later list for one of these codes finds no item, so code that restores a
                    ' selection by code has to handle a miss.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst(OpusNRefType.StonadUbet, ""), 13))
                    ' sMT is code 3 in every list this method builds, and 4, 5 and 15 likewise
                    ' keep the same member name under every system. The casing differs between
                    ' enums, sMT here and SMT in the 08 and 09 enums. VB identifiers ignore case,
                    ' so a new line does not have to match the declared spelling.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst(OpusNRefType.sMT, ""), 3))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst(OpusNRefType.Infeksjonsforebyggende, ""), 14))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst(OpusNRefType.Kreft, ""), 15))
                    ' YrkesSkade keeps code 4 in every branch. Here it sits at index 11, while in
                    ' the IS2008 and later lists it moves to index 14.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst(OpusNRefType.YrkesSkade, ""), 4))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst(OpusNRefType.Krigspensjon, ""), 5))
                    ' Implantat, code 6, has no member of that name in any of the later enums used
                    ' below.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst(OpusNRefType.Implantat, ""), 6))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst(OpusNRefType.Orto, ""), 7))
                    ' Bidrag, code 8, is the last item at index 15. The IS2007 list uses every
                    ' code from 0 to 15 exactly once, sixteen items in all, so after this branch
                    ' SelectedIndex may range from 0 to 15.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst(OpusNRefType.Bidrag, ""), 8))
                    ' After Clear the selection is -1, so setting it to 0 is a change and raises
                    ' SelectedIndexChanged. Handlers attached to this combo box therefore run
                    ' during the fill.
                    .SelectedIndex = 0
                End With
            ' From IS2008 on, codes 1, 2, 6, 8, 10 and 13 are no longer offered, and 16 through 24
            ' are new. Codes 0, 3, 4, 5, 7, 9, 11, 12, 14 and 15 carry on.
            Case OpusNInsuranceSystem.IS2008
                ' Each branch builds the list from scratch instead of editing the previous year's
                ' items. The result therefore depends only on InsuranceSystem, never on what the
                ' combo box held before, as long as the year matches a case.
                With cbo
                    ' Items.Clear and Items.Add throw an ArgumentException when the combo box has
                    ' a DataSource set. The control passed in must therefore be filled through
                    ' Items and not be data-bound.
                    .Items.Clear()
                    ' Each branch pairs one text function with the enum carrying the same suffix
                    ' and never mixes them. This branch uses the 08 pair.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst08(OpusNRefType08.Ingen, ""), 0))
                    ' SMT keeps code 3 but moves up to index 1, the slot Tak2 held in IS2007. So a
                    ' saved index, unlike a saved code, cannot be carried from one year's list to
                    ' another.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst08(OpusNRefType08.SMT, ""), 3))
                    ' LKGSpalte is code 17 yet sits at index 2, ahead of codes 15 and 14. The
                    ' codes first offered here are mixed in among the old ones rather than
                    ' appended.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst08(OpusNRefType08.LKGSpalte, ""), 17))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst08(OpusNRefType08.Kreft, ""), 15))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst08(OpusNRefType08.IB, ""), 14))
                    ' A code can mean different things in different years. 12 is Tak2Kirurgi in
                    ' the IS2007 list but SAMK from IS2008 on, and 11, 9, 14 and 7 change category
                    ' the same way. A stored code only has meaning together with the insurance
                    ' system it was chosen under.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst08(OpusNRefType08.SAMK, ""), 12))
                    ' Code 11 moves from index 2 in the IS2007 list to index 6 here. This is a
                    ' worked case of one code sitting at different positions in two lists.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst08(OpusNRefType08.PerioA, ""), 11))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst08(OpusNRefType08.PerioB, ""), 9))
                    ' TUF takes code 16, the lowest of the codes first offered under IS2008, at
                    ' index 8.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst08(OpusNRefType08.TUF, ""), 16))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst08(OpusNRefType08.BittF, ""), 18))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst08(OpusNRefType08.Bitt, ""), 7))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst08(OpusNRefType08.Attrisjon, ""), 19))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst08(OpusNRefType08.Hypo, ""), 20))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst08(OpusNRefType08.Allergi, ""), 21))
                    ' Yrkesskade, code 4, is at index 14 and Krigspensjon, code 5, at index 15. In
                    ' the IS2007 list the same two codes were at indices 11 and 12.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst08(OpusNRefType08.Yrkesskade, ""), 4))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst08(OpusNRefType08.Krigspensjon, ""), 5))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst08(OpusNRefType08.TannskadeA, ""), 22))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst08(OpusNRefType08.TannskadeB, ""), 23))
                    ' MEvne, code 24, is the nineteenth and last item at index 18. The IS2008 list
                    ' thus has nineteen entries against sixteen in IS2007.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst08(OpusNRefType08.MEvne, ""), 24))
                    ' Any earlier choice is lost by Clear. Code 12 picked under IS2007, for
                    ' example, must be reselected by the caller by searching for its code, and in
                    ' this list that search lands on SAMK rather than Tak2Kirurgi.
                    .SelectedIndex = 0
                End With
            ' IS2009 keeps the IS2008 codes in the same order and adds 25 and 26 at the end. Both
            ' stay in every later list.
            Case OpusNInsuranceSystem.IS2009
                With cbo
                    .Items.Clear()
                    ' Indices 0 to 18 carry the same codes at the same positions as in IS2008. For
                    ' these items an index taken from the IS2008 list still points at the same
                    ' code here.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Ingen, ""), 0))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.SMT, ""), 3))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.LKGSpalte, ""), 17))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Kreft, ""), 15))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.IB, ""), 14))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.SAMK, ""), 12))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.PerioA, ""), 11))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.PerioB, ""), 9))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.TUF, ""), 16))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.BittF, ""), 18))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Bitt, ""), 7))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Attrisjon, ""), 19))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Hypo, ""), 20))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Allergi, ""), 21))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Yrkesskade, ""), 4))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Krigspensjon, ""), 5))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.TannskadeA, ""), 22))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.TannskadeB, ""), 23))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.MEvne, ""), 24))
                    ' ErklYrkesskade takes code 25 at index 19, directly after MEvne. Unlike 16 to
                    ' 24 under IS2008, the new codes here are appended rather than mixed in.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.ErklYrkesskade, ""), 25))
                    ' RøntgenLege is code 26 at index 20, making twenty-one items. VB accepts the
                    ' non-ASCII letter in the identifier, so the name must be typed with that
                    ' letter as the enum declares it.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.RøntgenLege, ""), 26))
                    ' After this branch the valid selection indices are 0 to 20.
                    .SelectedIndex = 0
                End With

            ' IS2010, IS2011 and IS2012 repeat the IS2009 list item for item, including the 09
            ' text function and enum. A change to one of these four lists has to be made in all of
            ' them.
            Case OpusNInsuranceSystem.IS2010
                ' The IS2010 year has its own Case line instead of sharing one with IS2009, as the
                ' IS2015 to IS2024 years share theirs. Both forms behave alike, since a Case with
                ' several values matches when InsuranceSystem equals any one of them.
                With cbo
                    .Items.Clear()
                    ' This branch uses NoRefTypeTekst09 and OpusNRefType09 even though the year is
                    ' IS2010. Each item's text and code are therefore exactly those of the IS2009
                    ' list.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Ingen, ""), 0))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.SMT, ""), 3))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.LKGSpalte, ""), 17))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Kreft, ""), 15))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.IB, ""), 14))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.SAMK, ""), 12))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.PerioA, ""), 11))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.PerioB, ""), 9))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.TUF, ""), 16))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.BittF, ""), 18))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Bitt, ""), 7))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Attrisjon, ""), 19))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Hypo, ""), 20))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Allergi, ""), 21))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Yrkesskade, ""), 4))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Krigspensjon, ""), 5))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.TannskadeA, ""), 22))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.TannskadeB, ""), 23))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.MEvne, ""), 24))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.ErklYrkesskade, ""), 25))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.RøntgenLege, ""), 26))
                    .SelectedIndex = 0
                End With
            ' IS2011 builds the same twenty-one items as IS2010, in the same order and with the
            ' same 09 pair.
            Case OpusNInsuranceSystem.IS2011
                With cbo
                    .Items.Clear()
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Ingen, ""), 0))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.SMT, ""), 3))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.LKGSpalte, ""), 17))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Kreft, ""), 15))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.IB, ""), 14))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.SAMK, ""), 12))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.PerioA, ""), 11))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.PerioB, ""), 9))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.TUF, ""), 16))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.BittF, ""), 18))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Bitt, ""), 7))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Attrisjon, ""), 19))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Hypo, ""), 20))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Allergi, ""), 21))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Yrkesskade, ""), 4))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Krigspensjon, ""), 5))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.TannskadeA, ""), 22))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.TannskadeB, ""), 23))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.MEvne, ""), 24))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.ErklYrkesskade, ""), 25))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.RøntgenLege, ""), 26))
                    .SelectedIndex = 0
                End With
            ' IS2012 is the last year to use the 09 pair. The next branch switches to
            ' NoRefTypeTekst13 and its own enum.
            Case OpusNInsuranceSystem.IS2012
                With cbo
                    .Items.Clear()
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Ingen, ""), 0))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.SMT, ""), 3))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.LKGSpalte, ""), 17))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Kreft, ""), 15))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.IB, ""), 14))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.SAMK, ""), 12))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.PerioA, ""), 11))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.PerioB, ""), 9))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.TUF, ""), 16))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.BittF, ""), 18))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Bitt, ""), 7))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Attrisjon, ""), 19))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Hypo, ""), 20))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Allergi, ""), 21))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Yrkesskade, ""), 4))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.Krigspensjon, ""), 5))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.TannskadeA, ""), 22))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.TannskadeB, ""), 23))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.MEvne, ""), 24))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.ErklYrkesskade, ""), 25))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst09(OpusNRefType09.RøntgenLege, ""), 26))
                    .SelectedIndex = 0
                End With
            ' IS2013 has its own text function and enum. Its list is the IS2009 one with code 28
            ' added at the end.
            Case OpusNInsuranceSystem.IS2013
                ' Up to index 20 the items here carry the same codes in the same order as the
                ' IS2009 list. Only the last item is new.
                With cbo
                    .Items.Clear()
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.Ingen, ""), 0))
                    ' OpusNRefType13 spells sMT and YrkesSkade with the IS2007 casing rather than
                    ' the 09 casing. Because VB ignores case in identifiers, only the member
                    ' itself decides the text, not how its name is capitalised here.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.sMT, ""), 3))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.LKGSpalte, ""), 17))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.Kreft, ""), 15))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.IB, ""), 14))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.SAMK, ""), 12))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.PerioA, ""), 11))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.PerioB, ""), 9))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.TUF, ""), 16))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.BittF, ""), 18))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.Bitt, ""), 7))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.Attrisjon, ""), 19))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.Hypo, ""), 20))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.Allergi, ""), 21))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.YrkesSkade, ""), 4))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.Krigspensjon, ""), 5))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.TannskadeA, ""), 22))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.TannskadeB, ""), 23))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.MEvne, ""), 24))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.ErklYrkesskade, ""), 25))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.RøntgenLege, ""), 26))
                    ' US75år takes code 28 at index 21, making twenty-two items. Code 27 is
                    ' skipped and appears in no list this method builds.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst13(OpusNRefType13.US75år, ""), 28))
                    ' If the same combo box is refilled for IS2014 or later, a code 28 chosen here
                    ' has no match, so a caller restoring it by code finds nothing.
                    .SelectedIndex = 0
                End With
            ' IS2014 gets its own branch with the 14 pair. Its codes and order match IS2013 up to
            ' index 20.
            Case OpusNInsuranceSystem.IS2014
                With cbo
                    .Items.Clear()
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.Ingen, ""), 0))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.sMT, ""), 3))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.LKGSpalte, ""), 17))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.Kreft, ""), 15))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.IB, ""), 14))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.SAMK, ""), 12))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.PerioA, ""), 11))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.PerioB, ""), 9))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.TUF, ""), 16))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.BittF, ""), 18))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.Bitt, ""), 7))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.Attrisjon, ""), 19))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.Hypo, ""), 20))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.Allergi, ""), 21))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.YrkesSkade, ""), 4))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.Krigspensjon, ""), 5))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.TannskadeA, ""), 22))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.TannskadeB, ""), 23))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.MEvne, ""), 24))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.ErklYrkesskade, ""), 25))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.RøntgenLege, ""), 26))
                    ' IS2014 drops code 28 and ends with code 29 instead, so 28 is offered only
                    ' under IS2013.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst14(OpusNRefType14.Tanntap, ""), 29))
                    ' Index 21 now holds code 29. The same index that meant code 28 under IS2013
                    ' means code 29 here, which shows again why a stored index cannot replace a
                    ' stored code.
                    .SelectedIndex = 0
                End With
            ' These ten years share the 15 text function and enum. Their list matches the IS2014
            ' one item for item.
            Case OpusNInsuranceSystem.IS2015, OpusNInsuranceSystem.IS2016, OpusNInsuranceSystem.IS2017, OpusNInsuranceSystem.IS2018, OpusNInsuranceSystem.IS2019,
                 OpusNInsuranceSystem.IS2020, OpusNInsuranceSystem.IS2021, OpusNInsuranceSystem.IS2022, OpusNInsuranceSystem.IS2023, OpusNInsuranceSystem.IS2024
                ' One With block serves ten enum values, so this list is written once for all of
                ' them and built identically whichever of the ten is passed.
                With cbo
                    .Items.Clear()
                    ' Text now comes from NoRefTypeTekst15 and OpusNRefType15, while the codes are
                    ' the same as under IS2014. Between the 14 and 15 branches, only the displayed
                    ' wording can differ, never the code an item carries.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.Ingen, ""), 0))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.sMT, ""), 3))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.LKGSpalte, ""), 17))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.Kreft, ""), 15))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.IB, ""), 14))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.SAMK, ""), 12))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.PerioA, ""), 11))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.PerioB, ""), 9))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.TUF, ""), 16))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.BittF, ""), 18))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.Bitt, ""), 7))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.Attrisjon, ""), 19))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.Hypo, ""), 20))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.Allergi, ""), 21))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.YrkesSkade, ""), 4))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.Krigspensjon, ""), 5))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.TannskadeA, ""), 22))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.TannskadeB, ""), 23))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.MEvne, ""), 24))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.ErklYrkesskade, ""), 25))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.RøntgenLege, ""), 26))
                    ' Tanntap stays code 29 as the last item at index 21. Every year from IS2014
                    ' on therefore offers the same twenty-two codes in the same order.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.Tanntap, ""), 29))
                    .SelectedIndex = 0
                End With
            ' IS2025 and IS2026 get exactly the same items and codes as the IS2015 to IS2024
            ' branch. Because they are a separate case, a change to either list has to be repeated
            ' in the other.
            Case OpusNInsuranceSystem.IS2025, OpusNInsuranceSystem.IS2026
                With cbo
                    .Items.Clear()
                    ' Each Add constructs a fresh ListBoxItem. No item object built by this method
                    ' is shared between two calls or two combo boxes.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.Ingen, ""), 0))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.sMT, ""), 3))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.LKGSpalte, ""), 17))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.Kreft, ""), 15))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.IB, ""), 14))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.SAMK, ""), 12))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.PerioA, ""), 11))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.PerioB, ""), 9))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.TUF, ""), 16))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.BittF, ""), 18))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.Bitt, ""), 7))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.Attrisjon, ""), 19))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.Hypo, ""), 20))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.Allergi, ""), 21))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.YrkesSkade, ""), 4))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.Krigspensjon, ""), 5))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.TannskadeA, ""), 22))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.TannskadeB, ""), 23))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.MEvne, ""), 24))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.ErklYrkesskade, ""), 25))
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.RøntgenLege, ""), 26))
                    ' As in the IS2015 to IS2024 branch, code 29 is the last item and 28 is
                    ' absent.
                    .Items.Add(New ListBoxItem(NoRefTypeTekst15(OpusNRefType15.Tanntap, ""), 29))
                    ' Every handled branch ends with this selection. So when the method returns
                    ' for a matched year, the combo box shows Ingen with code 0, and
                    ' SelectedIndexChanged has already fired during the call.
                    .SelectedIndex = 0
                End With
        End Select
    End Sub
#End Region

End Module
