Imports OPUS.Userrights
Imports System.Windows.Forms.Control
Imports System.Runtime.CompilerServices
Imports System.Data.SqlClient
Imports Rallavik.ERecept
Imports CustomExtensions
Imports OPUS.GalbemexLink
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk


    ''' <summary>
    ''' Fills cbo with the coverage categories for the chosen insurance system and selects the first
    ''' one. Each year's list reads both its display text and its stored value from the same year's
    ''' enum family. A selected value therefore only means something when read against that enum. An
    ''' InsuranceSystem value that matches no Case changes nothing: the combo keeps its old items
    ''' and selection.
    ''' </summary>
    Public Sub FillcboNODekning(ByRef cbo As ComboBox, ByVal InsuranceSystem As OpusNInsuranceSystem)
        ' The Select compares InsuranceSystem with each Case in order and runs only the first
        ' branch that matches. The sub never assigns cbo itself, so the ByRef parameter leaves the
        ' caller's reference as it was, and only the combo's items and selection change. If cbo is
        ' Nothing, a matching branch throws a NullReferenceException at its first member access. A
        ' value that matches no Case returns without touching cbo at all.
        Select Case InsuranceSystem
            ' A value of 0 is treated like IS2007, so an unset insurance system still gets the
            ' 2007 list instead of leaving the combo unchanged.
            Case 0, OpusNInsuranceSystem.IS2007
                ' With evaluates cbo once, and every dotted call inside acts on that same combo.
                ' Each branch repeats the same three steps in this order: clear, add every entry,
                ' then set the selection. Setting SelectedIndex to 0 before the adds would throw,
                ' because index 0 does not exist in an empty list.
                With cbo
                    ' The same combo is refilled whenever the insurance system changes. Without
                    ' this Clear, the new year's entries would be appended after the old ones and
                    ' index 0 would still point at the old list.
                    .Items.Clear()
                    ' Ingen is added first in every branch, so the SelectedIndex = 0 below always
                    ' picks the no-coverage entry. Each ListBoxItem pairs the text shown with the
                    ' enum member kept as its value.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst(OpusNRefType.Ingen), OpusNRefType.Ingen))
                    ' Ingen sits at index 0 and Tak2 at index 1. This 2007 list holds 16 entries
                    ' in all, indexes 0 to 15, and ends with Bidrag.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst(OpusNRefType.Tak2), OpusNRefType.Tak2))
                    ' Tak2Perio is at index 2. Both arguments on each line name the same member. A
                    ' copied line must have both changed together, or the text shown will describe
                    ' a different category from the value stored.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst(OpusNRefType.Tak2Perio), OpusNRefType.Tak2Perio))
                    ' Tak2Kirurgi at index 3 closes the Tak2 group, so the three Tak2 entries sit
                    ' together at indexes 1 to 3.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst(OpusNRefType.Tak2Kirurgi), OpusNRefType.Tak2Kirurgi))

                    ' The 2007 list is the only one with the Tak2, PerioRehab, Stonad and Bidrag
                    ' categories. Later branches use other enums and do not offer them.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst(OpusNRefType.PerioRehab), OpusNRefType.PerioRehab))
                    ' PerioRehabImplantat is at index 5, right after PerioRehab at 4. The later
                    ' lists have no perio-rehab entries and offer PerioA and PerioB.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst(OpusNRefType.PerioRehabImplantat), OpusNRefType.PerioRehabImplantat))

                    ' Stonad and StonadUbet take indexes 6 and 7.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst(OpusNRefType.Stonad), OpusNRefType.Stonad))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst(OpusNRefType.StonadUbet), OpusNRefType.StonadUbet))
                    ' sMT is at index 8 here but at index 1 in every later list. A choice kept
                    ' only as a position therefore cannot carry over between 2007 and any later
                    ' year.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst(OpusNRefType.sMT), OpusNRefType.sMT))
                    ' Infeksjonsforebyggende, at index 9, appears in no later list.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst(OpusNRefType.Infeksjonsforebyggende), OpusNRefType.Infeksjonsforebyggende))
                    ' Kreft is at index 10 here. From IS2008 to IS2024 and in IS2026 it is at
                    ' index 3, and in IS2025 it is at index 2.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst(OpusNRefType.Kreft), OpusNRefType.Kreft))
                    ' YrkesSkade and Krigspensjon take indexes 11 and 12. Every later list keeps
                    ' both, each under its own year's enum.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst(OpusNRefType.YrkesSkade), OpusNRefType.YrkesSkade))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst(OpusNRefType.Krigspensjon), OpusNRefType.Krigspensjon))
                    ' Implantat and Orto, at indexes 13 and 14, are also found only in this 2007
                    ' list.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst(OpusNRefType.Implantat), OpusNRefType.Implantat))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst(OpusNRefType.Orto), OpusNRefType.Orto))
                    ' Bidrag is the last entry, at index 15, so Items.Count is 16 once this branch
                    ' finishes.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst(OpusNRefType.Bidrag), OpusNRefType.Bidrag))
                    ' The list is never empty here, because Ingen is always added, so index 0 is
                    ' in range. Items.Clear leaves the index at -1, and moving it to 0 raises
                    ' SelectedIndexChanged. Any handler on the combo therefore runs during this
                    ' fill and sees the finished list.
                    .SelectedIndex = 0
                End With
            ' From IS2008 the values come from OpusNRefType08 with NoRefTypeLangTekst08. A value
            ' saved under the 2007 list cannot be looked up in this list by number alone.
            Case OpusNInsuranceSystem.IS2008
                ' The IS2008 list has 19 entries, indexes 0 to 18, and none of the Tak2,
                ' perio-rehab or Stonad entries. Only this branch uses OpusNRefType08 and
                ' NoRefTypeLangTekst08.
                With cbo
                    .Items.Clear()
                    ' Entries are shown in the order they are added, unless the combo's Sorted
                    ' property is set.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst08(OpusNRefType08.Ingen), OpusNRefType08.Ingen))
                    ' SMT moves to index 1, right after Ingen. It keeps that position in every
                    ' list up to IS2026.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst08(OpusNRefType08.SMT), OpusNRefType08.SMT))
                    ' LKGSpalte takes index 2. It first appears here and stays in every later list
                    ' except IS2025.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst08(OpusNRefType08.LKGSpalte), OpusNRefType08.LKGSpalte))
                    ' Kreft is at index 3 in this list, against index 10 in the 2007 list.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst08(OpusNRefType08.Kreft), OpusNRefType08.Kreft))
                    ' IB, SAMK, PerioA and PerioB follow at indexes 4 to 7. This run keeps the
                    ' same order in every later list.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst08(OpusNRefType08.IB), OpusNRefType08.IB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst08(OpusNRefType08.SAMK), OpusNRefType08.SAMK))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst08(OpusNRefType08.PerioA), OpusNRefType08.PerioA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst08(OpusNRefType08.PerioB), OpusNRefType08.PerioB))
                    ' TUF is at index 8. In IS2008 and IS2009, BittF comes straight after it at
                    ' index 9. From IS2010 on, TUFKjort takes index 9 and pushes BittF to 10.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst08(OpusNRefType08.TUF), OpusNRefType08.TUF))
                    ' BittF at index 9 and Bitt at 10 first appear in this year and are kept in
                    ' every later list.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst08(OpusNRefType08.BittF), OpusNRefType08.BittF))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst08(OpusNRefType08.Bitt), OpusNRefType08.Bitt))
                    ' Attrisjon, Hypo and Allergi occupy indexes 11 to 13.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst08(OpusNRefType08.Attrisjon), OpusNRefType08.Attrisjon))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst08(OpusNRefType08.Hypo), OpusNRefType08.Hypo))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst08(OpusNRefType08.Allergi), OpusNRefType08.Allergi))
                    ' Yrkesskade is at index 14 and Krigspensjon at 15.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst08(OpusNRefType08.Yrkesskade), OpusNRefType08.Yrkesskade))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst08(OpusNRefType08.Krigspensjon), OpusNRefType08.Krigspensjon))
                    ' TannskadeA and TannskadeB take indexes 16 and 17, and they stay next to each
                    ' other in every list from here on.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst08(OpusNRefType08.TannskadeA), OpusNRefType08.TannskadeA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst08(OpusNRefType08.TannskadeB), OpusNRefType08.TannskadeB))
                    ' MEvne is the last entry, at index 18, so Items.Count is 19 after this
                    ' branch.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst08(OpusNRefType08.MEvne), OpusNRefType08.MEvne))
                    ' Index 0 here holds OpusNRefType08.Ingen, not the 2007 Ingen. Code that reads
                    ' the default selection therefore gets a member of OpusNRefType08.
                    .SelectedIndex = 0
                End With
            ' IS2009 switches to OpusNRefType09. Its list matches IS2008 plus ErklYrkesskade and
            ' RøntgenLege at the end.
            Case OpusNInsuranceSystem.IS2009
                ' This list has 21 entries, indexes 0 to 20. Each of its first 19 entries sits at
                ' the same index as its IS2008 counterpart, so an IS2008 position points at the
                ' same category here, though under a different enum.
                With cbo
                    .Items.Clear()
                    ' NoRefTypeLangTekst09 first appears here. It also supplies the texts for
                    ' IS2010, IS2011 and IS2012.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Ingen), OpusNRefType09.Ingen))
                    ' SMT stays at index 1, its IS2008 position.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.SMT), OpusNRefType09.SMT))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.LKGSpalte), OpusNRefType09.LKGSpalte))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Kreft), OpusNRefType09.Kreft))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.IB), OpusNRefType09.IB))
                    ' SAMK stays at index 5, and PerioA and PerioB stay at 6 and 7, as in IS2008.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.SAMK), OpusNRefType09.SAMK))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.PerioA), OpusNRefType09.PerioA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.PerioB), OpusNRefType09.PerioB))
                    ' In this year TUF at index 8 is followed directly by BittF at 9, as in
                    ' IS2008.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.TUF), OpusNRefType09.TUF))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.BittF), OpusNRefType09.BittF))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Bitt), OpusNRefType09.Bitt))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Attrisjon), OpusNRefType09.Attrisjon))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Hypo), OpusNRefType09.Hypo))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Allergi), OpusNRefType09.Allergi))
                    ' Yrkesskade and Krigspensjon stay at indexes 14 and 15.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Yrkesskade), OpusNRefType09.Yrkesskade))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Krigspensjon), OpusNRefType09.Krigspensjon))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.TannskadeA), OpusNRefType09.TannskadeA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.TannskadeB), OpusNRefType09.TannskadeB))
                    ' MEvne remains at index 18, as in IS2008.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.MEvne), OpusNRefType09.MEvne))
                    ' ErklYrkesskade takes index 19, the first position past the end of the IS2008
                    ' list.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.ErklYrkesskade), OpusNRefType09.ErklYrkesskade))
                    ' RøntgenLege at index 20 ends this list, so Items.Count is 21.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.RøntgenLege), OpusNRefType09.RøntgenLege))
                    .SelectedIndex = 0
                End With
            ' IS2010, IS2011 and IS2012 build identical lists from OpusNRefType09. A category
            ' change meant for all three must be made in each of the three branches.
            Case OpusNInsuranceSystem.IS2010
                ' The IS2010 list has 22 entries, indexes 0 to 21. It is the IS2009 list with one
                ' entry added after TUF.
                With cbo
                    .Items.Clear()
                    ' This branch shares OpusNRefType09 and NoRefTypeLangTekst09 with IS2009. A
                    ' change to that enum or its text function affects both years.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Ingen), OpusNRefType09.Ingen))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.SMT), OpusNRefType09.SMT))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.LKGSpalte), OpusNRefType09.LKGSpalte))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Kreft), OpusNRefType09.Kreft))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.IB), OpusNRefType09.IB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.SAMK), OpusNRefType09.SAMK))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.PerioA), OpusNRefType09.PerioA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.PerioB), OpusNRefType09.PerioB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.TUF), OpusNRefType09.TUF))
                    ' TUFKjort is inserted right after TUF from IS2010 on. From this point every
                    ' later entry sits one index higher than in the IS2009 list, so match on the
                    ' stored value, not on SelectedIndex.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.TUFKjort), OpusNRefType09.TUFKjort))
                    ' BittF moves to index 10 and Bitt to 11.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.BittF), OpusNRefType09.BittF))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Bitt), OpusNRefType09.Bitt))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Attrisjon), OpusNRefType09.Attrisjon))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Hypo), OpusNRefType09.Hypo))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Allergi), OpusNRefType09.Allergi))
                    ' Yrkesskade is at index 15 and Krigspensjon at 16, each one above its IS2009
                    ' index.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Yrkesskade), OpusNRefType09.Yrkesskade))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Krigspensjon), OpusNRefType09.Krigspensjon))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.TannskadeA), OpusNRefType09.TannskadeA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.TannskadeB), OpusNRefType09.TannskadeB))
                    ' MEvne is at index 19 here, one above its IS2009 position of 18, because of
                    ' the TUFKjort entry.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.MEvne), OpusNRefType09.MEvne))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.ErklYrkesskade), OpusNRefType09.ErklYrkesskade))
                    ' RøntgenLege at index 21 ends this list, so Items.Count is 22.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.RøntgenLege), OpusNRefType09.RøntgenLege))
                    ' The default is OpusNRefType09.Ingen, the same member IS2009 selects. The
                    ' default value alone does not show whether the list was built for IS2009 or
                    ' IS2010.
                    .SelectedIndex = 0
                End With
            ' Same list as IS2010.
            Case OpusNInsuranceSystem.IS2011
                ' As in IS2010, this list puts TUFKjort at index 9 and ends with RøntgenLege at
                ' index 21, giving 22 entries in all.
                With cbo
                    .Items.Clear()
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Ingen), OpusNRefType09.Ingen))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.SMT), OpusNRefType09.SMT))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.LKGSpalte), OpusNRefType09.LKGSpalte))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Kreft), OpusNRefType09.Kreft))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.IB), OpusNRefType09.IB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.SAMK), OpusNRefType09.SAMK))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.PerioA), OpusNRefType09.PerioA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.PerioB), OpusNRefType09.PerioB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.TUF), OpusNRefType09.TUF))
                    ' TUFKjort sits at index 9, as in IS2010.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.TUFKjort), OpusNRefType09.TUFKjort))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.BittF), OpusNRefType09.BittF))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Bitt), OpusNRefType09.Bitt))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Attrisjon), OpusNRefType09.Attrisjon))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Hypo), OpusNRefType09.Hypo))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Allergi), OpusNRefType09.Allergi))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Yrkesskade), OpusNRefType09.Yrkesskade))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Krigspensjon), OpusNRefType09.Krigspensjon))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.TannskadeA), OpusNRefType09.TannskadeA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.TannskadeB), OpusNRefType09.TannskadeB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.MEvne), OpusNRefType09.MEvne))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.ErklYrkesskade), OpusNRefType09.ErklYrkesskade))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.RøntgenLege), OpusNRefType09.RøntgenLege))
                    .SelectedIndex = 0
                End With
            ' Same list as IS2010 and IS2011.
            Case OpusNInsuranceSystem.IS2012
                ' IS2012 is the last year built from OpusNRefType09. From IS2013 on, the values
                ' come from OpusNRefType10 and later enums.
                With cbo
                    .Items.Clear()
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Ingen), OpusNRefType09.Ingen))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.SMT), OpusNRefType09.SMT))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.LKGSpalte), OpusNRefType09.LKGSpalte))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Kreft), OpusNRefType09.Kreft))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.IB), OpusNRefType09.IB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.SAMK), OpusNRefType09.SAMK))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.PerioA), OpusNRefType09.PerioA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.PerioB), OpusNRefType09.PerioB))
                    ' TUF and TUFKjort sit at indexes 8 and 9, as in IS2010 and IS2011.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.TUF), OpusNRefType09.TUF))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.TUFKjort), OpusNRefType09.TUFKjort))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.BittF), OpusNRefType09.BittF))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Bitt), OpusNRefType09.Bitt))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Attrisjon), OpusNRefType09.Attrisjon))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Hypo), OpusNRefType09.Hypo))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Allergi), OpusNRefType09.Allergi))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Yrkesskade), OpusNRefType09.Yrkesskade))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.Krigspensjon), OpusNRefType09.Krigspensjon))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.TannskadeA), OpusNRefType09.TannskadeA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.TannskadeB), OpusNRefType09.TannskadeB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.MEvne), OpusNRefType09.MEvne))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.ErklYrkesskade), OpusNRefType09.ErklYrkesskade))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst09(OpusNRefType09.RøntgenLege), OpusNRefType09.RøntgenLege))
                    .SelectedIndex = 0
                End With
            ' IS2013 takes its values from OpusNRefType10 and its texts from NoRefTypeLangTekst13.
            ' This branch mixes one enum for the values with a differently numbered text function.
            Case OpusNInsuranceSystem.IS2013
                ' The IS2013 list has 23 entries, indexes 0 to 22. They are the 22 entries of the
                ' IS2010 list in the same order, followed by Jegeriskole.
                With cbo
                    .Items.Clear()
                    ' NoRefTypeLangTekst13 is called only in this branch. It receives members of
                    ' two different enums here.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.Ingen), OpusNRefType10.Ingen))
                    ' sMT here and SMT in earlier branches name members of different enums. The
                    ' casing alone would make no difference, because Visual Basic identifiers are
                    ' case-insensitive.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.sMT), OpusNRefType10.sMT))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.LKGSpalte), OpusNRefType10.LKGSpalte))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.Kreft), OpusNRefType10.Kreft))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.IB), OpusNRefType10.IB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.SAMK), OpusNRefType10.SAMK))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.PerioA), OpusNRefType10.PerioA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.PerioB), OpusNRefType10.PerioB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.TUF), OpusNRefType10.TUF))
                    ' TUFKjort stays at index 9, so indexes 0 to 21 match the IS2010 to IS2012
                    ' lists.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.TUFKjort), OpusNRefType10.TUFKjort))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.BittF), OpusNRefType10.BittF))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.Bitt), OpusNRefType10.Bitt))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.Attrisjon), OpusNRefType10.Attrisjon))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.Hypo), OpusNRefType10.Hypo))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.Allergi), OpusNRefType10.Allergi))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.YrkesSkade), OpusNRefType10.YrkesSkade))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.Krigspensjon), OpusNRefType10.Krigspensjon))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.TannskadeA), OpusNRefType10.TannskadeA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.TannskadeB), OpusNRefType10.TannskadeB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.MEvne), OpusNRefType10.MEvne))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.ErklYrkesskade), OpusNRefType10.ErklYrkesskade))
                    ' RøntgenLege is at index 21, the last position shared with the IS2010 list.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType10.RøntgenLege), OpusNRefType10.RøntgenLege))
                    ' This last entry takes its value from OpusNRefType14 while the rest of the
                    ' list uses OpusNRefType10. The value stored for this entry is a member of
                    ' that other enum.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst13(OpusNRefType14.Jegeriskole), OpusNRefType14.Jegeriskole))
                    ' Jegeriskole is at index 22, and Items.Count is 23. No other branch adds
                    ' Jegeriskole. In the IS2014 to IS2024 and IS2026 lists index 22 holds
                    ' Tanntap, and the IS2025 list has no index 22.
                    .SelectedIndex = 0

                End With
            ' From IS2014 both the values and the texts come from the 2014 enum and text function.
            Case OpusNInsuranceSystem.IS2014
                ' The IS2014 list has 23 entries. Indexes 0 to 21 hold the same categories in the
                ' same order as IS2013, now all from OpusNRefType14. Index 22 holds Tanntap rather
                ' than Jegeriskole.
                With cbo
                    .Items.Clear()
                    ' This is the only branch that uses NoRefTypeLangTekst14. OpusNRefType14 also
                    ' supplied the single Jegeriskole entry of IS2013.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.Ingen), OpusNRefType14.Ingen))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.sMT), OpusNRefType14.sMT))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.LKGSpalte), OpusNRefType14.LKGSpalte))
                    ' Kreft stays at index 3.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.Kreft), OpusNRefType14.Kreft))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.IB), OpusNRefType14.IB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.SAMK), OpusNRefType14.SAMK))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.PerioA), OpusNRefType14.PerioA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.PerioB), OpusNRefType14.PerioB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.TUF), OpusNRefType14.TUF))
                    ' TUFKjort at index 9 keeps the position it has held since IS2010.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.TUFKjort), OpusNRefType14.TUFKjort))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.BittF), OpusNRefType14.BittF))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.Bitt), OpusNRefType14.Bitt))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.Attrisjon), OpusNRefType14.Attrisjon))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.Hypo), OpusNRefType14.Hypo))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.Allergi), OpusNRefType14.Allergi))
                    ' YrkesSkade and Krigspensjon hold indexes 15 and 16.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.YrkesSkade), OpusNRefType14.YrkesSkade))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.Krigspensjon), OpusNRefType14.Krigspensjon))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.TannskadeA), OpusNRefType14.TannskadeA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.TannskadeB), OpusNRefType14.TannskadeB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.MEvne), OpusNRefType14.MEvne))
                    ' ErklYrkesskade and RøntgenLege take indexes 20 and 21, as in IS2010 to
                    ' IS2013.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.ErklYrkesskade), OpusNRefType14.ErklYrkesskade))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.RøntgenLege), OpusNRefType14.RøntgenLege))
                    ' Tanntap first appears in the IS2014 list and is kept in every later list.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst14(OpusNRefType14.Tanntap), OpusNRefType14.Tanntap))
                    ' The default selection is OpusNRefType14.Ingen, and Tanntap at index 22 is
                    ' the last entry.
                    .SelectedIndex = 0

                End With
            ' One shared list covers IS2015 through IS2024. A newer insurance-system value must be
            ' added to a Case, here or in its own branch, or the combo keeps whatever it held
            ' before.
            Case OpusNInsuranceSystem.IS2015, OpusNInsuranceSystem.IS2016, OpusNInsuranceSystem.IS2017,
                    OpusNInsuranceSystem.IS2018, OpusNInsuranceSystem.IS2019, OpusNInsuranceSystem.IS2020,
                    OpusNInsuranceSystem.IS2021, OpusNInsuranceSystem.IS2022, OpusNInsuranceSystem.IS2023, OpusNInsuranceSystem.IS2024
                ' Ten insurance-system values share this branch and all get one identical list of
                ' 23 entries. The list is built from OpusNRefType15 and NoRefTypeLangTekst15.
                With cbo
                    .Items.Clear()
                    ' The IS2025 and IS2026 branches use the same OpusNRefType15 entries and
                    ' NoRefTypeLangTekst15 texts. A change to that enum or text function reaches
                    ' all of these years.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Ingen), OpusNRefType15.Ingen))
                    ' Ingen and sMT stay at indexes 0 and 1.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.sMT), OpusNRefType15.sMT))
                    ' LKGSpalte is at index 2 in this list. IS2025 leaves it out, while IS2026
                    ' keeps it.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.LKGSpalte), OpusNRefType15.LKGSpalte))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Kreft), OpusNRefType15.Kreft))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.IB), OpusNRefType15.IB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.SAMK), OpusNRefType15.SAMK))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.PerioA), OpusNRefType15.PerioA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.PerioB), OpusNRefType15.PerioB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.TUF), OpusNRefType15.TUF))
                    ' TUFKjort is at index 9 here and at index 8 in IS2025.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.TUFKjort), OpusNRefType15.TUFKjort))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.BittF), OpusNRefType15.BittF))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Bitt), OpusNRefType15.Bitt))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Attrisjon), OpusNRefType15.Attrisjon))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Hypo), OpusNRefType15.Hypo))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Allergi), OpusNRefType15.Allergi))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.YrkesSkade), OpusNRefType15.YrkesSkade))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Krigspensjon), OpusNRefType15.Krigspensjon))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.TannskadeA), OpusNRefType15.TannskadeA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.TannskadeB), OpusNRefType15.TannskadeB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.MEvne), OpusNRefType15.MEvne))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.ErklYrkesskade), OpusNRefType15.ErklYrkesskade))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.RøntgenLege), OpusNRefType15.RøntgenLege))
                    ' Tanntap is at index 22, its IS2014 position. In IS2025 it is at index 21.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Tanntap), OpusNRefType15.Tanntap))
                    ' The selection lands on OpusNRefType15.Ingen for all ten years served by this
                    ' branch.
                    .SelectedIndex = 0

                End With
            ' IS2025 has no LKGSpalte entry, so that category cannot be picked for this year.
            ' Every entry after sMT sits one index lower than in the IS2015 list. For example,
            ' Kreft is at index 2 here and at 3 there.
            Case OpusNInsuranceSystem.IS2025
                ' The IS2025 list has 22 entries, indexes 0 to 21. It uses the same OpusNRefType15
                ' enum and NoRefTypeLangTekst15 texts as the branches on either side.
                With cbo
                    .Items.Clear()
                    ' Ingen and sMT keep indexes 0 and 1. These are the only positions this list
                    ' shares with the IS2015 and IS2026 lists.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Ingen), OpusNRefType15.Ingen))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.sMT), OpusNRefType15.sMT))
                    ' Kreft follows sMT directly in this list.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Kreft), OpusNRefType15.Kreft))
                    ' IB moves to index 3, SAMK to 4, PerioA to 5 and PerioB to 6.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.IB), OpusNRefType15.IB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.SAMK), OpusNRefType15.SAMK))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.PerioA), OpusNRefType15.PerioA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.PerioB), OpusNRefType15.PerioB))
                    ' TUF is at index 7 and TUFKjort at 8, each one lower than in IS2015.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.TUF), OpusNRefType15.TUF))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.TUFKjort), OpusNRefType15.TUFKjort))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.BittF), OpusNRefType15.BittF))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Bitt), OpusNRefType15.Bitt))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Attrisjon), OpusNRefType15.Attrisjon))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Hypo), OpusNRefType15.Hypo))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Allergi), OpusNRefType15.Allergi))
                    ' YrkesSkade is at index 14 and Krigspensjon at 15, one lower than in IS2015.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.YrkesSkade), OpusNRefType15.YrkesSkade))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Krigspensjon), OpusNRefType15.Krigspensjon))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.TannskadeA), OpusNRefType15.TannskadeA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.TannskadeB), OpusNRefType15.TannskadeB))
                    ' MEvne is at index 18 here, against 19 in IS2015.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.MEvne), OpusNRefType15.MEvne))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.ErklYrkesskade), OpusNRefType15.ErklYrkesskade))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.RøntgenLege), OpusNRefType15.RøntgenLege))
                    ' Tanntap at index 21 ends the list, so Items.Count is 22.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Tanntap), OpusNRefType15.Tanntap))
                    ' Whatever was chosen before, this refill leaves OpusNRefType15.Ingen
                    ' selected. A previous LKGSpalte choice has no entry here to return to.
                    .SelectedIndex = 0

                End With

            ' IS2026 builds the same list as the IS2015 to IS2024 branch, LKGSpalte included.
            Case OpusNInsuranceSystem.IS2026
                ' The IS2026 list has 23 entries, indexes 0 to 22, and matches the IS2015 branch
                ' entry for entry. IS2026 is the highest year that any Case names.
                With cbo
                    .Items.Clear()
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Ingen), OpusNRefType15.Ingen))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.sMT), OpusNRefType15.sMT))
                    ' LKGSpalte is present again from IS2026 on, so the index positions here match
                    ' the IS2015 list, not the IS2025 list.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.LKGSpalte), OpusNRefType15.LKGSpalte))
                    ' Kreft is back at index 3, as in IS2015 to IS2024.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Kreft), OpusNRefType15.Kreft))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.IB), OpusNRefType15.IB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.SAMK), OpusNRefType15.SAMK))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.PerioA), OpusNRefType15.PerioA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.PerioB), OpusNRefType15.PerioB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.TUF), OpusNRefType15.TUF))
                    ' TUFKjort is at index 9 again, one above its IS2025 position.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.TUFKjort), OpusNRefType15.TUFKjort))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.BittF), OpusNRefType15.BittF))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Bitt), OpusNRefType15.Bitt))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Attrisjon), OpusNRefType15.Attrisjon))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Hypo), OpusNRefType15.Hypo))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Allergi), OpusNRefType15.Allergi))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.YrkesSkade), OpusNRefType15.YrkesSkade))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Krigspensjon), OpusNRefType15.Krigspensjon))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.TannskadeA), OpusNRefType15.TannskadeA))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.TannskadeB), OpusNRefType15.TannskadeB))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.MEvne), OpusNRefType15.MEvne))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.ErklYrkesskade), OpusNRefType15.ErklYrkesskade))
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.RøntgenLege), OpusNRefType15.RøntgenLege))
                    ' Tanntap ends the list at index 22, so Items.Count is 23.
                    .Items.Add(New ListBoxItem(NoRefTypeLangTekst15(OpusNRefType15.Tanntap), OpusNRefType15.Tanntap))
                    ' As in every branch, Ingen is the first entry, so this selects no coverage by
                    ' default.
                    .SelectedIndex = 0

                End With

        End Select
    End Sub
End Module
