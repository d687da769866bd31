/*
 * Builds a lookup of insurance-type codes for one rule-year key and turns the record text grid's
 * InsuranceType column into a dropdown that shows a short name in place of each stored Int32 code.
 * Data flows one way. The key picks a switch case, that case fills a fresh single-table DataSet,
 * and the DataSet is bound to insuranceTypeDropDown. The dropdown is then handed to the grid
 * column as its ValueList. Both controls sit on _recTextForm, and each call replaces whatever the
 * dropdown was bound to before. The steps must run in this order: fill the rows, bind, set the
 * value and display members, lay out the dropdown's columns, and only then attach it to the grid.
 */
using System;
using System.Data;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinEditors;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.Global;

namespace OPUS.UI.Main
{
    public partial class GridHandler
    {
        /// <summary>
        /// Rebuilds the insurance type dropdown for one rule-year key and attaches it to the
        /// InsuranceType column of the record text grid. It can be called again whenever the rule
        /// year changes. Each call builds a new DataSet and rebinds. Every width, visibility and
        /// caption setting is then applied again, because the settings from an earlier binding are
        /// not relied on to carry over.
        /// </summary>
        public void ConfigureInsuranceTypeDropDown(Int32 insuranceSystem)
        {
            // Configure specific InsuranceType dropdown

            _recTextForm.insuranceTypeDropDown.DataSource = null;

            // The DataSet holds only this one table. That is why Bands[0] further down always
            // means this table. Adding a second table or a relation to the DataSet would change
            // which band holds these columns.
            DataSet insuranceTypeValueListDataSet = new DataSet();
            // Tables.Add with a name creates the table, adds it to the set and returns it, so this
            // local variable and the set's only table are the same object. The name
            // insuranceTypeDS is not read again in this method, because the dropdown is bound to
            // the whole DataSet and not to the table by name. Since a new DataSet is built on
            // every call, rows from an earlier call never mix with the ones added below.
            DataTable insuranceTypeValueListTable = insuranceTypeValueListDataSet.Tables.Add("insuranceTypeDS");
            // The stored code is Int32, and the grid's InsuranceType values are looked up against
            // it through ValueMember. It stays hidden in the list, so only the two text columns
            // are visible.
            insuranceTypeValueListTable.Columns.Add("InsuranceType", Type.GetType("System.Int32"));
            // These three column names are repeated as strings in ValueMember, DisplayMember and
            // the Columns[...] lookups below. A rename here has to be made in all of those places
            // too.
            insuranceTypeValueListTable.Columns.Add("InsuranceTypeDescription", Type.GetType("System.String"));
            // These three Add calls fix the column order as code, short name, description. Every
            // Rows.Add below passes its values by position in that same order. Reordering these
            // definitions would send text into the Int32 column, and the first row would then
            // throw when "Ingen" cannot be converted to Int32.
            insuranceTypeValueListTable.Columns.Add("InsuranceTextDescription", Type.GetType("System.String"));

            // Each case key is one rule year, and each list is built in full within its own case.
            // Codes 201001, 201101 and 201201 are the only ones that share rows, through
            // fall-through. Every list starts with 0 "Ingen", so a text with no category always
            // has a matching row. The codes are not contiguous, and 1, 2, 6, 8, 10 and 13 never
            // occur. The order of the Add calls is the order the rows are bound in, not the order
            // of the codes. A code keeps its number across years while its short name or
            // description may change. So the same stored value can be labelled differently
            // depending on the year chosen.
            switch (insuranceSystem)
            {
                // This list holds 23 rows: 0, 3, 17, 15, 14, 12, 11, 9, 16, 18, 7, 19, 20, 21, 4,
                // 5, 22, 23, 24, 25, 26, 27, 29. It is the 202501 list with 17 "Lg" added as the
                // third row.
                case 202601:
                    // Being added first, code 0 is the top entry of the open list. The literal 0
                    // is an int and fits the Int32 column as it is. The table has no primary key,
                    // so nothing here would reject a code added twice in one case. A duplicate
                    // would simply appear as a second row carrying the same stored value.
                    insuranceTypeValueListTable.Rows.Add(0, "Ingen", "Ingen");
                    // Across the whole switch, only codes 4, 14, 15, 20, 23 and 24 change their
                    // text from one key to another, and of those only 24 changes its short name.
                    // Every other code, wherever it is present, has the same short name and
                    // description under every key. That includes this code 3 with its one-letter
                    // short name M.
                    insuranceTypeValueListTable.Rows.Add(3, "M", "Sjelden medisinsk tilstand");
                    // Worked example: a cell holding 17 shows Lg while the grid is set up with
                    // 202601. If the method is called again with 202501, or with any key that
                    // reaches the default branch, the new list has no 17 row, so that same cell no
                    // longer has a short name to show.
                    insuranceTypeValueListTable.Rows.Add(17, "Lg", "Leppe-kjeve-ganespalte");
                    // Code 15 reads "Svulster i munnhulen, m.m" under every key except 200801. Its
                    // short name Km never changes, so a stored 15 looks the same in the closed
                    // cell under all keys.
                    insuranceTypeValueListTable.Rows.Add(15, "Km", "Svulster i munnhulen, m.m");
                    // Code 14 has two descriptions across the switch. It reads "...tannbehandling"
                    // from 201501 upward and in the default, and "...behandling" from 201401 down
                    // to 200801. Its short name Ib is the same throughout.
                    insuranceTypeValueListTable.Rows.Add(14, "Ib", "Infeksjonsforebyggende tannbehandling");
                    insuranceTypeValueListTable.Rows.Add(12, "Sa", "Sykdommer og anomalier i munn og kjeve");
                    insuranceTypeValueListTable.Rows.Add(11, "Ps", "Perio - Systematisk beh.");
                    insuranceTypeValueListTable.Rows.Add(9, "Pr", "Perio - Rehab. ved tanntap");
                    insuranceTypeValueListTable.Rows.Add(16, "Tf", "Tannutviklingsforstyrrelser");
                    insuranceTypeValueListTable.Rows.Add(18, "Bf", "Bittanomalier - Forundersøkelse");
                    // Codes 18 and 7 share the leading word of their descriptions. Since the
                    // closed cell shows only the short name, Bf and Ba are what tell them apart
                    // once the list is closed.
                    insuranceTypeValueListTable.Rows.Add(7, "Ba", "Bittanomalier");
                    insuranceTypeValueListTable.Rows.Add(19, "At", "Attrisjon/erosjon");
                    // This spelling of code 20's description is used from 202601 down to 201001
                    // and in the default branch, while 200901 and 200801 use the other spelling.
                    // The short name Hy is the same in all of them, so only the open list differs.
                    insuranceTypeValueListTable.Rows.Add(20, "Hy", "Hyposalivasjon");
                    insuranceTypeValueListTable.Rows.Add(21, "Al", "Allergiske reaksjoner mot tannrestaureringsmateriale");
                    // Code 4 has this description under every key down to 201301, while 201201 and
                    // the keys below it label the same code just "Yrkesskade". The short name Y
                    // does not change, so the closed cell looks identical and only the open list
                    // shows the difference.
                    insuranceTypeValueListTable.Rows.Add(4, "Y", "Tannskader ved godkjent yrkesskade");
                    insuranceTypeValueListTable.Rows.Add(5, "K", "Krigspensjon");
                    insuranceTypeValueListTable.Rows.Add(22, "Tu", "Tannskade - Omfattende tannskade ved ulykke");
                    // Code 23 keeps the short name Tr and is present under every key. Its
                    // description is this long form from 201401 upward and in the default, and the
                    // shorter "...ved fallskader" form from 201301 down to 200801.
                    insuranceTypeValueListTable.Rows.Add(23, "Tr", "Tannskade - Traumatiske tannskader hos bruker som lider av sykdommer som kan gi fallskader");
                    // Code 24 appears in four combinations across the switch: Sn with this text
                    // from 201401 upward and in the default, Sn with a shorter text under 201301,
                    // Me with a third text under 201001 to 201201, and Me with a fourth under
                    // 200901 and 200801. Worked example: a cell holding 24 shows Sn after a call
                    // with 202601 and Me after a call with 201101.
                    insuranceTypeValueListTable.Rows.Add(24, "Sn", "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom eller varig nedsatt funksjonsevne");
                    // The descriptions of code 25 and code 26 both end in a space, and that space
                    // is repeated in every list that has these codes. A search or comparison
                    // against these descriptions has to include it. Code 25 is present from 200901
                    // upward and in the default, and only 200801 lacks it.
                    insuranceTypeValueListTable.Rows.Add(25, "Ty", "Tannlegeerklæring ved yrkesskade ");
                    // Code 26 has the same range as 25: present under every key from 200901 upward
                    // and in the default, absent only under 200801.
                    insuranceTypeValueListTable.Rows.Add(26, "Rl", "Røntgen rekvirert av lege ");
                    // Code 27 is present from 201001 upward and in the default branch, and it is
                    // missing under 200901 and 200801.
                    insuranceTypeValueListTable.Rows.Add(27, "Tk", "Kjeveort. TUF");
                    // Code 29 is present under every key from 201401 upward and in the default.
                    // Worked example: a cell set to 29 while the grid is bound for 202601 loses
                    // its short name if the method is later called with 201201.
                    insuranceTypeValueListTable.Rows.Add(29, "Ta", "Helt eller delvis tanntap, uten egne tenner i underkjeven");
                    // Every case ends with a break because C# does not let a non-empty case run on
                    // into the next. The only way two keys can share rows is by stacking empty
                    // labels, as 201001, 201101 and 201201 do further down.
                    break;
                // This list has the same 22 rows, in the same order and with the same texts, as
                // the default branch. The two are separate copies, so a change to one does not
                // carry over to the other. Code 17 "Lg" is not in this list.
                case 202501:
                    // 202501 is the only key in the switch where a code is missing while both
                    // neighbouring keys have it. Code 17 is present under 202601 and again under
                    // 202401, but not here.
                    insuranceTypeValueListTable.Rows.Add(0, "Ingen", "Ingen");
                    insuranceTypeValueListTable.Rows.Add(3, "M", "Sjelden medisinsk tilstand");
                    insuranceTypeValueListTable.Rows.Add(15, "Km", "Svulster i munnhulen, m.m");
                    insuranceTypeValueListTable.Rows.Add(14, "Ib", "Infeksjonsforebyggende tannbehandling");
                    insuranceTypeValueListTable.Rows.Add(12, "Sa", "Sykdommer og anomalier i munn og kjeve");
                    insuranceTypeValueListTable.Rows.Add(11, "Ps", "Perio - Systematisk beh.");
                    insuranceTypeValueListTable.Rows.Add(9, "Pr", "Perio - Rehab. ved tanntap");
                    insuranceTypeValueListTable.Rows.Add(16, "Tf", "Tannutviklingsforstyrrelser");
                    insuranceTypeValueListTable.Rows.Add(18, "Bf", "Bittanomalier - Forundersøkelse");
                    insuranceTypeValueListTable.Rows.Add(7, "Ba", "Bittanomalier");
                    insuranceTypeValueListTable.Rows.Add(19, "At", "Attrisjon/erosjon");
                    insuranceTypeValueListTable.Rows.Add(20, "Hy", "Hyposalivasjon");
                    insuranceTypeValueListTable.Rows.Add(21, "Al", "Allergiske reaksjoner mot tannrestaureringsmateriale");
                    insuranceTypeValueListTable.Rows.Add(4, "Y", "Tannskader ved godkjent yrkesskade");
                    insuranceTypeValueListTable.Rows.Add(5, "K", "Krigspensjon");
                    insuranceTypeValueListTable.Rows.Add(22, "Tu", "Tannskade - Omfattende tannskade ved ulykke");
                    insuranceTypeValueListTable.Rows.Add(23, "Tr", "Tannskade - Traumatiske tannskader hos bruker som lider av sykdommer som kan gi fallskader");
                    insuranceTypeValueListTable.Rows.Add(24, "Sn", "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom eller varig nedsatt funksjonsevne");
                    insuranceTypeValueListTable.Rows.Add(25, "Ty", "Tannlegeerklæring ved yrkesskade ");
                    insuranceTypeValueListTable.Rows.Add(26, "Rl", "Røntgen rekvirert av lege ");
                    insuranceTypeValueListTable.Rows.Add(27, "Tk", "Kjeveort. TUF");
                    insuranceTypeValueListTable.Rows.Add(29, "Ta", "Helt eller delvis tanntap, uten egne tenner i underkjeven");
                    break;
                // From 202401 down to 201501, each case adds the same 23 rows as 202601, with
                // identical codes, short names and descriptions. Each year is its own copy of
                // those rows. Changing a description for one year means editing only that case,
                // and the others stay as they are.
                case 202401:
                    // The lists under 202601 and under each key from here down to 201501 carry
                    // identical rows, eleven lists in all. Switching the key among them never
                    // changes what any cell shows.
                    insuranceTypeValueListTable.Rows.Add(0, "Ingen", "Ingen");
                    insuranceTypeValueListTable.Rows.Add(3, "M", "Sjelden medisinsk tilstand");
                    insuranceTypeValueListTable.Rows.Add(17, "Lg", "Leppe-kjeve-ganespalte");
                    insuranceTypeValueListTable.Rows.Add(15, "Km", "Svulster i munnhulen, m.m");
                    insuranceTypeValueListTable.Rows.Add(14, "Ib", "Infeksjonsforebyggende tannbehandling");
                    insuranceTypeValueListTable.Rows.Add(12, "Sa", "Sykdommer og anomalier i munn og kjeve");
                    insuranceTypeValueListTable.Rows.Add(11, "Ps", "Perio - Systematisk beh.");
                    insuranceTypeValueListTable.Rows.Add(9, "Pr", "Perio - Rehab. ved tanntap");
                    insuranceTypeValueListTable.Rows.Add(16, "Tf", "Tannutviklingsforstyrrelser");
                    insuranceTypeValueListTable.Rows.Add(18, "Bf", "Bittanomalier - Forundersøkelse");
                    insuranceTypeValueListTable.Rows.Add(7, "Ba", "Bittanomalier");
                    insuranceTypeValueListTable.Rows.Add(19, "At", "Attrisjon/erosjon");
                    insuranceTypeValueListTable.Rows.Add(20, "Hy", "Hyposalivasjon");
                    insuranceTypeValueListTable.Rows.Add(21, "Al", "Allergiske reaksjoner mot tannrestaureringsmateriale");
                    insuranceTypeValueListTable.Rows.Add(4, "Y", "Tannskader ved godkjent yrkesskade");
                    insuranceTypeValueListTable.Rows.Add(5, "K", "Krigspensjon");
                    insuranceTypeValueListTable.Rows.Add(22, "Tu", "Tannskade - Omfattende tannskade ved ulykke");
                    insuranceTypeValueListTable.Rows.Add(23, "Tr", "Tannskade - Traumatiske tannskader hos bruker som lider av sykdommer som kan gi fallskader");
                    insuranceTypeValueListTable.Rows.Add(24, "Sn", "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom eller varig nedsatt funksjonsevne");
                    insuranceTypeValueListTable.Rows.Add(25, "Ty", "Tannlegeerklæring ved yrkesskade ");
                    insuranceTypeValueListTable.Rows.Add(26, "Rl", "Røntgen rekvirert av lege ");
                    insuranceTypeValueListTable.Rows.Add(27, "Tk", "Kjeveort. TUF");
                    insuranceTypeValueListTable.Rows.Add(29, "Ta", "Helt eller delvis tanntap, uten egne tenner i underkjeven");
                    break;
                // Labels match exact values only. 202301 lands here, but a key such as 202302
                // matches no label and gets the default rows, which have no code 17.
                case 202301:
                    insuranceTypeValueListTable.Rows.Add(0, "Ingen", "Ingen");
                    insuranceTypeValueListTable.Rows.Add(3, "M", "Sjelden medisinsk tilstand");
                    insuranceTypeValueListTable.Rows.Add(17, "Lg", "Leppe-kjeve-ganespalte");
                    insuranceTypeValueListTable.Rows.Add(15, "Km", "Svulster i munnhulen, m.m");
                    insuranceTypeValueListTable.Rows.Add(14, "Ib", "Infeksjonsforebyggende tannbehandling");
                    insuranceTypeValueListTable.Rows.Add(12, "Sa", "Sykdommer og anomalier i munn og kjeve");
                    insuranceTypeValueListTable.Rows.Add(11, "Ps", "Perio - Systematisk beh.");
                    insuranceTypeValueListTable.Rows.Add(9, "Pr", "Perio - Rehab. ved tanntap");
                    insuranceTypeValueListTable.Rows.Add(16, "Tf", "Tannutviklingsforstyrrelser");
                    insuranceTypeValueListTable.Rows.Add(18, "Bf", "Bittanomalier - Forundersøkelse");
                    insuranceTypeValueListTable.Rows.Add(7, "Ba", "Bittanomalier");
                    insuranceTypeValueListTable.Rows.Add(19, "At", "Attrisjon/erosjon");
                    insuranceTypeValueListTable.Rows.Add(20, "Hy", "Hyposalivasjon");
                    insuranceTypeValueListTable.Rows.Add(21, "Al", "Allergiske reaksjoner mot tannrestaureringsmateriale");
                    insuranceTypeValueListTable.Rows.Add(4, "Y", "Tannskader ved godkjent yrkesskade");
                    insuranceTypeValueListTable.Rows.Add(5, "K", "Krigspensjon");
                    insuranceTypeValueListTable.Rows.Add(22, "Tu", "Tannskade - Omfattende tannskade ved ulykke");
                    insuranceTypeValueListTable.Rows.Add(23, "Tr", "Tannskade - Traumatiske tannskader hos bruker som lider av sykdommer som kan gi fallskader");
                    insuranceTypeValueListTable.Rows.Add(24, "Sn", "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom eller varig nedsatt funksjonsevne");
                    insuranceTypeValueListTable.Rows.Add(25, "Ty", "Tannlegeerklæring ved yrkesskade ");
                    insuranceTypeValueListTable.Rows.Add(26, "Rl", "Røntgen rekvirert av lege ");
                    insuranceTypeValueListTable.Rows.Add(27, "Tk", "Kjeveort. TUF");
                    insuranceTypeValueListTable.Rows.Add(29, "Ta", "Helt eller delvis tanntap, uten egne tenner i underkjeven");
                    break;
                case 202201:
                    insuranceTypeValueListTable.Rows.Add(0, "Ingen", "Ingen");
                    insuranceTypeValueListTable.Rows.Add(3, "M", "Sjelden medisinsk tilstand");
                    insuranceTypeValueListTable.Rows.Add(17, "Lg", "Leppe-kjeve-ganespalte");
                    insuranceTypeValueListTable.Rows.Add(15, "Km", "Svulster i munnhulen, m.m");
                    insuranceTypeValueListTable.Rows.Add(14, "Ib", "Infeksjonsforebyggende tannbehandling");
                    insuranceTypeValueListTable.Rows.Add(12, "Sa", "Sykdommer og anomalier i munn og kjeve");
                    insuranceTypeValueListTable.Rows.Add(11, "Ps", "Perio - Systematisk beh.");
                    insuranceTypeValueListTable.Rows.Add(9, "Pr", "Perio - Rehab. ved tanntap");
                    insuranceTypeValueListTable.Rows.Add(16, "Tf", "Tannutviklingsforstyrrelser");
                    insuranceTypeValueListTable.Rows.Add(18, "Bf", "Bittanomalier - Forundersøkelse");
                    insuranceTypeValueListTable.Rows.Add(7, "Ba", "Bittanomalier");
                    insuranceTypeValueListTable.Rows.Add(19, "At", "Attrisjon/erosjon");
                    insuranceTypeValueListTable.Rows.Add(20, "Hy", "Hyposalivasjon");
                    insuranceTypeValueListTable.Rows.Add(21, "Al", "Allergiske reaksjoner mot tannrestaureringsmateriale");
                    insuranceTypeValueListTable.Rows.Add(4, "Y", "Tannskader ved godkjent yrkesskade");
                    insuranceTypeValueListTable.Rows.Add(5, "K", "Krigspensjon");
                    insuranceTypeValueListTable.Rows.Add(22, "Tu", "Tannskade - Omfattende tannskade ved ulykke");
                    insuranceTypeValueListTable.Rows.Add(23, "Tr", "Tannskade - Traumatiske tannskader hos bruker som lider av sykdommer som kan gi fallskader");
                    insuranceTypeValueListTable.Rows.Add(24, "Sn", "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom eller varig nedsatt funksjonsevne");
                    insuranceTypeValueListTable.Rows.Add(25, "Ty", "Tannlegeerklæring ved yrkesskade ");
                    insuranceTypeValueListTable.Rows.Add(26, "Rl", "Røntgen rekvirert av lege ");
                    insuranceTypeValueListTable.Rows.Add(27, "Tk", "Kjeveort. TUF");
                    insuranceTypeValueListTable.Rows.Add(29, "Ta", "Helt eller delvis tanntap, uten egne tenner i underkjeven");
                    break;
                // The order of the labels in this switch does not decide which case runs. A key of
                // 202101 reaches these rows wherever its label stands, because C# matches case
                // labels by value and refuses two labels with the same value.
                case 202101:
                    insuranceTypeValueListTable.Rows.Add(0, "Ingen", "Ingen");
                    insuranceTypeValueListTable.Rows.Add(3, "M", "Sjelden medisinsk tilstand");
                    insuranceTypeValueListTable.Rows.Add(17, "Lg", "Leppe-kjeve-ganespalte");
                    insuranceTypeValueListTable.Rows.Add(15, "Km", "Svulster i munnhulen, m.m");
                    insuranceTypeValueListTable.Rows.Add(14, "Ib", "Infeksjonsforebyggende tannbehandling");
                    insuranceTypeValueListTable.Rows.Add(12, "Sa", "Sykdommer og anomalier i munn og kjeve");
                    insuranceTypeValueListTable.Rows.Add(11, "Ps", "Perio - Systematisk beh.");
                    insuranceTypeValueListTable.Rows.Add(9, "Pr", "Perio - Rehab. ved tanntap");
                    insuranceTypeValueListTable.Rows.Add(16, "Tf", "Tannutviklingsforstyrrelser");
                    insuranceTypeValueListTable.Rows.Add(18, "Bf", "Bittanomalier - Forundersøkelse");
                    insuranceTypeValueListTable.Rows.Add(7, "Ba", "Bittanomalier");
                    insuranceTypeValueListTable.Rows.Add(19, "At", "Attrisjon/erosjon");
                    insuranceTypeValueListTable.Rows.Add(20, "Hy", "Hyposalivasjon");
                    insuranceTypeValueListTable.Rows.Add(21, "Al", "Allergiske reaksjoner mot tannrestaureringsmateriale");
                    insuranceTypeValueListTable.Rows.Add(4, "Y", "Tannskader ved godkjent yrkesskade");
                    insuranceTypeValueListTable.Rows.Add(5, "K", "Krigspensjon");
                    insuranceTypeValueListTable.Rows.Add(22, "Tu", "Tannskade - Omfattende tannskade ved ulykke");
                    insuranceTypeValueListTable.Rows.Add(23, "Tr", "Tannskade - Traumatiske tannskader hos bruker som lider av sykdommer som kan gi fallskader");
                    insuranceTypeValueListTable.Rows.Add(24, "Sn", "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom eller varig nedsatt funksjonsevne");
                    insuranceTypeValueListTable.Rows.Add(25, "Ty", "Tannlegeerklæring ved yrkesskade ");
                    insuranceTypeValueListTable.Rows.Add(26, "Rl", "Røntgen rekvirert av lege ");
                    insuranceTypeValueListTable.Rows.Add(27, "Tk", "Kjeveort. TUF");
                    insuranceTypeValueListTable.Rows.Add(29, "Ta", "Helt eller delvis tanntap, uten egne tenner i underkjeven");
                    break;
                case 202001:
                    insuranceTypeValueListTable.Rows.Add(0, "Ingen", "Ingen");
                    insuranceTypeValueListTable.Rows.Add(3, "M", "Sjelden medisinsk tilstand");
                    insuranceTypeValueListTable.Rows.Add(17, "Lg", "Leppe-kjeve-ganespalte");
                    insuranceTypeValueListTable.Rows.Add(15, "Km", "Svulster i munnhulen, m.m");
                    insuranceTypeValueListTable.Rows.Add(14, "Ib", "Infeksjonsforebyggende tannbehandling");
                    insuranceTypeValueListTable.Rows.Add(12, "Sa", "Sykdommer og anomalier i munn og kjeve");
                    insuranceTypeValueListTable.Rows.Add(11, "Ps", "Perio - Systematisk beh.");
                    insuranceTypeValueListTable.Rows.Add(9, "Pr", "Perio - Rehab. ved tanntap");
                    insuranceTypeValueListTable.Rows.Add(16, "Tf", "Tannutviklingsforstyrrelser");
                    insuranceTypeValueListTable.Rows.Add(18, "Bf", "Bittanomalier - Forundersøkelse");
                    insuranceTypeValueListTable.Rows.Add(7, "Ba", "Bittanomalier");
                    insuranceTypeValueListTable.Rows.Add(19, "At", "Attrisjon/erosjon");
                    insuranceTypeValueListTable.Rows.Add(20, "Hy", "Hyposalivasjon");
                    insuranceTypeValueListTable.Rows.Add(21, "Al", "Allergiske reaksjoner mot tannrestaureringsmateriale");
                    insuranceTypeValueListTable.Rows.Add(4, "Y", "Tannskader ved godkjent yrkesskade");
                    insuranceTypeValueListTable.Rows.Add(5, "K", "Krigspensjon");
                    insuranceTypeValueListTable.Rows.Add(22, "Tu", "Tannskade - Omfattende tannskade ved ulykke");
                    insuranceTypeValueListTable.Rows.Add(23, "Tr", "Tannskade - Traumatiske tannskader hos bruker som lider av sykdommer som kan gi fallskader");
                    insuranceTypeValueListTable.Rows.Add(24, "Sn", "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom eller varig nedsatt funksjonsevne");
                    insuranceTypeValueListTable.Rows.Add(25, "Ty", "Tannlegeerklæring ved yrkesskade ");
                    insuranceTypeValueListTable.Rows.Add(26, "Rl", "Røntgen rekvirert av lege ");
                    insuranceTypeValueListTable.Rows.Add(27, "Tk", "Kjeveort. TUF");
                    insuranceTypeValueListTable.Rows.Add(29, "Ta", "Helt eller delvis tanntap, uten egne tenner i underkjeven");
                    break;
                case 201901:
                    insuranceTypeValueListTable.Rows.Add(0, "Ingen", "Ingen");
                    insuranceTypeValueListTable.Rows.Add(3, "M", "Sjelden medisinsk tilstand");
                    insuranceTypeValueListTable.Rows.Add(17, "Lg", "Leppe-kjeve-ganespalte");
                    insuranceTypeValueListTable.Rows.Add(15, "Km", "Svulster i munnhulen, m.m");
                    insuranceTypeValueListTable.Rows.Add(14, "Ib", "Infeksjonsforebyggende tannbehandling");
                    insuranceTypeValueListTable.Rows.Add(12, "Sa", "Sykdommer og anomalier i munn og kjeve");
                    insuranceTypeValueListTable.Rows.Add(11, "Ps", "Perio - Systematisk beh.");
                    insuranceTypeValueListTable.Rows.Add(9, "Pr", "Perio - Rehab. ved tanntap");
                    insuranceTypeValueListTable.Rows.Add(16, "Tf", "Tannutviklingsforstyrrelser");
                    insuranceTypeValueListTable.Rows.Add(18, "Bf", "Bittanomalier - Forundersøkelse");
                    insuranceTypeValueListTable.Rows.Add(7, "Ba", "Bittanomalier");
                    insuranceTypeValueListTable.Rows.Add(19, "At", "Attrisjon/erosjon");
                    insuranceTypeValueListTable.Rows.Add(20, "Hy", "Hyposalivasjon");
                    insuranceTypeValueListTable.Rows.Add(21, "Al", "Allergiske reaksjoner mot tannrestaureringsmateriale");
                    insuranceTypeValueListTable.Rows.Add(4, "Y", "Tannskader ved godkjent yrkesskade");
                    insuranceTypeValueListTable.Rows.Add(5, "K", "Krigspensjon");
                    insuranceTypeValueListTable.Rows.Add(22, "Tu", "Tannskade - Omfattende tannskade ved ulykke");
                    insuranceTypeValueListTable.Rows.Add(23, "Tr", "Tannskade - Traumatiske tannskader hos bruker som lider av sykdommer som kan gi fallskader");
                    insuranceTypeValueListTable.Rows.Add(24, "Sn", "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom eller varig nedsatt funksjonsevne");
                    insuranceTypeValueListTable.Rows.Add(25, "Ty", "Tannlegeerklæring ved yrkesskade ");
                    insuranceTypeValueListTable.Rows.Add(26, "Rl", "Røntgen rekvirert av lege ");
                    insuranceTypeValueListTable.Rows.Add(27, "Tk", "Kjeveort. TUF");
                    insuranceTypeValueListTable.Rows.Add(29, "Ta", "Helt eller delvis tanntap, uten egne tenner i underkjeven");
                    break;
                case 201801:
                    insuranceTypeValueListTable.Rows.Add(0, "Ingen", "Ingen");
                    insuranceTypeValueListTable.Rows.Add(3, "M", "Sjelden medisinsk tilstand");
                    insuranceTypeValueListTable.Rows.Add(17, "Lg", "Leppe-kjeve-ganespalte");
                    insuranceTypeValueListTable.Rows.Add(15, "Km", "Svulster i munnhulen, m.m");
                    insuranceTypeValueListTable.Rows.Add(14, "Ib", "Infeksjonsforebyggende tannbehandling");
                    insuranceTypeValueListTable.Rows.Add(12, "Sa", "Sykdommer og anomalier i munn og kjeve");
                    insuranceTypeValueListTable.Rows.Add(11, "Ps", "Perio - Systematisk beh.");
                    insuranceTypeValueListTable.Rows.Add(9, "Pr", "Perio - Rehab. ved tanntap");
                    insuranceTypeValueListTable.Rows.Add(16, "Tf", "Tannutviklingsforstyrrelser");
                    insuranceTypeValueListTable.Rows.Add(18, "Bf", "Bittanomalier - Forundersøkelse");
                    insuranceTypeValueListTable.Rows.Add(7, "Ba", "Bittanomalier");
                    insuranceTypeValueListTable.Rows.Add(19, "At", "Attrisjon/erosjon");
                    insuranceTypeValueListTable.Rows.Add(20, "Hy", "Hyposalivasjon");
                    insuranceTypeValueListTable.Rows.Add(21, "Al", "Allergiske reaksjoner mot tannrestaureringsmateriale");
                    insuranceTypeValueListTable.Rows.Add(4, "Y", "Tannskader ved godkjent yrkesskade");
                    insuranceTypeValueListTable.Rows.Add(5, "K", "Krigspensjon");
                    insuranceTypeValueListTable.Rows.Add(22, "Tu", "Tannskade - Omfattende tannskade ved ulykke");
                    insuranceTypeValueListTable.Rows.Add(23, "Tr", "Tannskade - Traumatiske tannskader hos bruker som lider av sykdommer som kan gi fallskader");
                    insuranceTypeValueListTable.Rows.Add(24, "Sn", "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom eller varig nedsatt funksjonsevne");
                    insuranceTypeValueListTable.Rows.Add(25, "Ty", "Tannlegeerklæring ved yrkesskade ");
                    insuranceTypeValueListTable.Rows.Add(26, "Rl", "Røntgen rekvirert av lege ");
                    insuranceTypeValueListTable.Rows.Add(27, "Tk", "Kjeveort. TUF");
                    insuranceTypeValueListTable.Rows.Add(29, "Ta", "Helt eller delvis tanntap, uten egne tenner i underkjeven");
                    break;
                case 201701:
                    insuranceTypeValueListTable.Rows.Add(0, "Ingen", "Ingen");
                    insuranceTypeValueListTable.Rows.Add(3, "M", "Sjelden medisinsk tilstand");
                    insuranceTypeValueListTable.Rows.Add(17, "Lg", "Leppe-kjeve-ganespalte");
                    insuranceTypeValueListTable.Rows.Add(15, "Km", "Svulster i munnhulen, m.m");
                    insuranceTypeValueListTable.Rows.Add(14, "Ib", "Infeksjonsforebyggende tannbehandling");
                    insuranceTypeValueListTable.Rows.Add(12, "Sa", "Sykdommer og anomalier i munn og kjeve");
                    insuranceTypeValueListTable.Rows.Add(11, "Ps", "Perio - Systematisk beh.");
                    insuranceTypeValueListTable.Rows.Add(9, "Pr", "Perio - Rehab. ved tanntap");
                    insuranceTypeValueListTable.Rows.Add(16, "Tf", "Tannutviklingsforstyrrelser");
                    insuranceTypeValueListTable.Rows.Add(18, "Bf", "Bittanomalier - Forundersøkelse");
                    insuranceTypeValueListTable.Rows.Add(7, "Ba", "Bittanomalier");
                    insuranceTypeValueListTable.Rows.Add(19, "At", "Attrisjon/erosjon");
                    insuranceTypeValueListTable.Rows.Add(20, "Hy", "Hyposalivasjon");
                    insuranceTypeValueListTable.Rows.Add(21, "Al", "Allergiske reaksjoner mot tannrestaureringsmateriale");
                    insuranceTypeValueListTable.Rows.Add(4, "Y", "Tannskader ved godkjent yrkesskade");
                    insuranceTypeValueListTable.Rows.Add(5, "K", "Krigspensjon");
                    insuranceTypeValueListTable.Rows.Add(22, "Tu", "Tannskade - Omfattende tannskade ved ulykke");
                    insuranceTypeValueListTable.Rows.Add(23, "Tr", "Tannskade - Traumatiske tannskader hos bruker som lider av sykdommer som kan gi fallskader");
                    insuranceTypeValueListTable.Rows.Add(24, "Sn", "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom eller varig nedsatt funksjonsevne");
                    insuranceTypeValueListTable.Rows.Add(25, "Ty", "Tannlegeerklæring ved yrkesskade ");
                    insuranceTypeValueListTable.Rows.Add(26, "Rl", "Røntgen rekvirert av lege ");
                    insuranceTypeValueListTable.Rows.Add(27, "Tk", "Kjeveort. TUF");
                    insuranceTypeValueListTable.Rows.Add(29, "Ta", "Helt eller delvis tanntap, uten egne tenner i underkjeven");
                    break;
                case 201601:
                    insuranceTypeValueListTable.Rows.Add(0, "Ingen", "Ingen");
                    insuranceTypeValueListTable.Rows.Add(3, "M", "Sjelden medisinsk tilstand");
                    insuranceTypeValueListTable.Rows.Add(17, "Lg", "Leppe-kjeve-ganespalte");
                    insuranceTypeValueListTable.Rows.Add(15, "Km", "Svulster i munnhulen, m.m");
                    insuranceTypeValueListTable.Rows.Add(14, "Ib", "Infeksjonsforebyggende tannbehandling");
                    insuranceTypeValueListTable.Rows.Add(12, "Sa", "Sykdommer og anomalier i munn og kjeve");
                    insuranceTypeValueListTable.Rows.Add(11, "Ps", "Perio - Systematisk beh.");
                    insuranceTypeValueListTable.Rows.Add(9, "Pr", "Perio - Rehab. ved tanntap");
                    insuranceTypeValueListTable.Rows.Add(16, "Tf", "Tannutviklingsforstyrrelser");
                    insuranceTypeValueListTable.Rows.Add(18, "Bf", "Bittanomalier - Forundersøkelse");
                    insuranceTypeValueListTable.Rows.Add(7, "Ba", "Bittanomalier");
                    insuranceTypeValueListTable.Rows.Add(19, "At", "Attrisjon/erosjon");
                    insuranceTypeValueListTable.Rows.Add(20, "Hy", "Hyposalivasjon");
                    insuranceTypeValueListTable.Rows.Add(21, "Al", "Allergiske reaksjoner mot tannrestaureringsmateriale");
                    insuranceTypeValueListTable.Rows.Add(4, "Y", "Tannskader ved godkjent yrkesskade");
                    insuranceTypeValueListTable.Rows.Add(5, "K", "Krigspensjon");
                    insuranceTypeValueListTable.Rows.Add(22, "Tu", "Tannskade - Omfattende tannskade ved ulykke");
                    insuranceTypeValueListTable.Rows.Add(23, "Tr", "Tannskade - Traumatiske tannskader hos bruker som lider av sykdommer som kan gi fallskader");
                    insuranceTypeValueListTable.Rows.Add(24, "Sn", "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom eller varig nedsatt funksjonsevne");
                    insuranceTypeValueListTable.Rows.Add(25, "Ty", "Tannlegeerklæring ved yrkesskade ");
                    insuranceTypeValueListTable.Rows.Add(26, "Rl", "Røntgen rekvirert av lege ");
                    insuranceTypeValueListTable.Rows.Add(27, "Tk", "Kjeveort. TUF");
                    insuranceTypeValueListTable.Rows.Add(29, "Ta", "Helt eller delvis tanntap, uten egne tenner i underkjeven");
                    break;
                // 201501 is the lowest key that shows the "tannbehandling" text for code 14 and
                // the long texts for codes 23 and 24. From 201401 downward code 14 changes, and
                // from 201301 downward codes 23 and 24 change as well.
                case 201501:
                    insuranceTypeValueListTable.Rows.Add(0, "Ingen", "Ingen");
                    insuranceTypeValueListTable.Rows.Add(3, "M", "Sjelden medisinsk tilstand");
                    insuranceTypeValueListTable.Rows.Add(17, "Lg", "Leppe-kjeve-ganespalte");
                    insuranceTypeValueListTable.Rows.Add(15, "Km", "Svulster i munnhulen, m.m");
                    insuranceTypeValueListTable.Rows.Add(14, "Ib", "Infeksjonsforebyggende tannbehandling");
                    insuranceTypeValueListTable.Rows.Add(12, "Sa", "Sykdommer og anomalier i munn og kjeve");
                    insuranceTypeValueListTable.Rows.Add(11, "Ps", "Perio - Systematisk beh.");
                    insuranceTypeValueListTable.Rows.Add(9, "Pr", "Perio - Rehab. ved tanntap");
                    insuranceTypeValueListTable.Rows.Add(16, "Tf", "Tannutviklingsforstyrrelser");
                    insuranceTypeValueListTable.Rows.Add(18, "Bf", "Bittanomalier - Forundersøkelse");
                    insuranceTypeValueListTable.Rows.Add(7, "Ba", "Bittanomalier");
                    insuranceTypeValueListTable.Rows.Add(19, "At", "Attrisjon/erosjon");
                    insuranceTypeValueListTable.Rows.Add(20, "Hy", "Hyposalivasjon");
                    insuranceTypeValueListTable.Rows.Add(21, "Al", "Allergiske reaksjoner mot tannrestaureringsmateriale");
                    insuranceTypeValueListTable.Rows.Add(4, "Y", "Tannskader ved godkjent yrkesskade");
                    insuranceTypeValueListTable.Rows.Add(5, "K", "Krigspensjon");
                    insuranceTypeValueListTable.Rows.Add(22, "Tu", "Tannskade - Omfattende tannskade ved ulykke");
                    insuranceTypeValueListTable.Rows.Add(23, "Tr", "Tannskade - Traumatiske tannskader hos bruker som lider av sykdommer som kan gi fallskader");
                    insuranceTypeValueListTable.Rows.Add(24, "Sn", "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom eller varig nedsatt funksjonsevne");
                    insuranceTypeValueListTable.Rows.Add(25, "Ty", "Tannlegeerklæring ved yrkesskade ");
                    insuranceTypeValueListTable.Rows.Add(26, "Rl", "Røntgen rekvirert av lege ");
                    insuranceTypeValueListTable.Rows.Add(27, "Tk", "Kjeveort. TUF");
                    insuranceTypeValueListTable.Rows.Add(29, "Ta", "Helt eller delvis tanntap, uten egne tenner i underkjeven");
                    break;
                // This list matches 201501 except for one text: code 14 "Ib" reads
                // "Infeksjonsforebyggende behandling" here instead of "...tannbehandling". The
                // codes and short names are the same.
                case 201401:
                    insuranceTypeValueListTable.Rows.Add(0, "Ingen", "Ingen");
                    insuranceTypeValueListTable.Rows.Add(3, "M", "Sjelden medisinsk tilstand");
                    insuranceTypeValueListTable.Rows.Add(17, "Lg", "Leppe-kjeve-ganespalte");
                    insuranceTypeValueListTable.Rows.Add(15, "Km", "Svulster i munnhulen, m.m");
                    // Under this key and under 201501, a stored 14 shows the same Ib in the closed
                    // cell. Only the description in the open list differs between the two.
                    insuranceTypeValueListTable.Rows.Add(14, "Ib", "Infeksjonsforebyggende behandling");
                    insuranceTypeValueListTable.Rows.Add(12, "Sa", "Sykdommer og anomalier i munn og kjeve");
                    insuranceTypeValueListTable.Rows.Add(11, "Ps", "Perio - Systematisk beh.");
                    insuranceTypeValueListTable.Rows.Add(9, "Pr", "Perio - Rehab. ved tanntap");
                    insuranceTypeValueListTable.Rows.Add(16, "Tf", "Tannutviklingsforstyrrelser");
                    insuranceTypeValueListTable.Rows.Add(18, "Bf", "Bittanomalier - Forundersøkelse");
                    insuranceTypeValueListTable.Rows.Add(7, "Ba", "Bittanomalier");
                    insuranceTypeValueListTable.Rows.Add(19, "At", "Attrisjon/erosjon");
                    insuranceTypeValueListTable.Rows.Add(20, "Hy", "Hyposalivasjon");
                    insuranceTypeValueListTable.Rows.Add(21, "Al", "Allergiske reaksjoner mot tannrestaureringsmateriale");
                    insuranceTypeValueListTable.Rows.Add(4, "Y", "Tannskader ved godkjent yrkesskade");
                    insuranceTypeValueListTable.Rows.Add(5, "K", "Krigspensjon");
                    insuranceTypeValueListTable.Rows.Add(22, "Tu", "Tannskade - Omfattende tannskade ved ulykke");
                    insuranceTypeValueListTable.Rows.Add(23, "Tr", "Tannskade - Traumatiske tannskader hos bruker som lider av sykdommer som kan gi fallskader");
                    insuranceTypeValueListTable.Rows.Add(24, "Sn", "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom eller varig nedsatt funksjonsevne");
                    insuranceTypeValueListTable.Rows.Add(25, "Ty", "Tannlegeerklæring ved yrkesskade ");
                    insuranceTypeValueListTable.Rows.Add(26, "Rl", "Røntgen rekvirert av lege ");
                    insuranceTypeValueListTable.Rows.Add(27, "Tk", "Kjeveort. TUF");
                    insuranceTypeValueListTable.Rows.Add(29, "Ta", "Helt eller delvis tanntap, uten egne tenner i underkjeven");
                    break;
                // This is the only list with code 28 "Un", and it has no code 29 "Ta". A record
                // text stored with 29 finds no row in this year, and one stored with 28 finds no
                // row in any other year. Codes 23 "Tr" and 24 "Sn" carry shorter descriptions than
                // in the later years.
                case 201301:
                    insuranceTypeValueListTable.Rows.Add(0, "Ingen", "Ingen");
                    insuranceTypeValueListTable.Rows.Add(3, "M", "Sjelden medisinsk tilstand");
                    insuranceTypeValueListTable.Rows.Add(17, "Lg", "Leppe-kjeve-ganespalte");
                    insuranceTypeValueListTable.Rows.Add(15, "Km", "Svulster i munnhulen, m.m");
                    insuranceTypeValueListTable.Rows.Add(14, "Ib", "Infeksjonsforebyggende behandling");
                    insuranceTypeValueListTable.Rows.Add(12, "Sa", "Sykdommer og anomalier i munn og kjeve");
                    insuranceTypeValueListTable.Rows.Add(11, "Ps", "Perio - Systematisk beh.");
                    insuranceTypeValueListTable.Rows.Add(9, "Pr", "Perio - Rehab. ved tanntap");
                    insuranceTypeValueListTable.Rows.Add(16, "Tf", "Tannutviklingsforstyrrelser");
                    insuranceTypeValueListTable.Rows.Add(18, "Bf", "Bittanomalier - Forundersøkelse");
                    insuranceTypeValueListTable.Rows.Add(7, "Ba", "Bittanomalier");
                    insuranceTypeValueListTable.Rows.Add(19, "At", "Attrisjon/erosjon");
                    insuranceTypeValueListTable.Rows.Add(20, "Hy", "Hyposalivasjon");
                    insuranceTypeValueListTable.Rows.Add(21, "Al", "Allergiske reaksjoner mot tannrestaureringsmateriale");
                    insuranceTypeValueListTable.Rows.Add(4, "Y", "Tannskader ved godkjent yrkesskade");
                    insuranceTypeValueListTable.Rows.Add(5, "K", "Krigspensjon");
                    insuranceTypeValueListTable.Rows.Add(22, "Tu", "Tannskade - Omfattende tannskade ved ulykke");
                    // This shorter description of code 23 is used under 201301 and under every key
                    // below it, down to 200801.
                    insuranceTypeValueListTable.Rows.Add(23, "Tr", "Tannskade - Traumatiske tannskader ved fallskader");
                    // This wording of code 24, with the short name Sn and "ved varig sykdom eller
                    // ved varig nedsatt funksjonsevne", appears under no other key.
                    insuranceTypeValueListTable.Rows.Add(24, "Sn", "Sterkt nedsatt evne til egenomsorg ved varig sykdom eller ved varig nedsatt funksjonsevne");
                    insuranceTypeValueListTable.Rows.Add(25, "Ty", "Tannlegeerklæring ved yrkesskade ");
                    insuranceTypeValueListTable.Rows.Add(26, "Rl", "Røntgen rekvirert av lege ");
                    insuranceTypeValueListTable.Rows.Add(27, "Tk", "Kjeveort. TUF");
                    // Code 28 takes the last position, where the lists from 201401 upward put code
                    // 29. Its short name Un is not used under any other key.
                    insuranceTypeValueListTable.Rows.Add(28, "Un", "Undersøkelse fra fylte 75 år");
                    break;
                // Three rule-year keys share this list through fall-through, so it is 22 rows for
                // each of them. Here code 24 has the short name "Me", where later years use "Sn"
                // for the same number, so the same stored 24 shows as "Me" under these years. Code
                // 4 is just "Yrkesskade", and neither 28 nor 29 is present.
                case 201001:
                // 201101 and 201201 are empty labels stacked with 201001, so all three keys run
                // the same Add calls and build identical tables. Editing any row below changes it
                // for all three keys at once.
                case 201101:
                case 201201:
                    insuranceTypeValueListTable.Rows.Add(0, "Ingen", "Ingen");
                    insuranceTypeValueListTable.Rows.Add(3, "M", "Sjelden medisinsk tilstand");
                    insuranceTypeValueListTable.Rows.Add(17, "Lg", "Leppe-kjeve-ganespalte");
                    insuranceTypeValueListTable.Rows.Add(15, "Km", "Svulster i munnhulen, m.m");
                    insuranceTypeValueListTable.Rows.Add(14, "Ib", "Infeksjonsforebyggende behandling");
                    insuranceTypeValueListTable.Rows.Add(12, "Sa", "Sykdommer og anomalier i munn og kjeve");
                    insuranceTypeValueListTable.Rows.Add(11, "Ps", "Perio - Systematisk beh.");
                    insuranceTypeValueListTable.Rows.Add(9, "Pr", "Perio - Rehab. ved tanntap");
                    insuranceTypeValueListTable.Rows.Add(16, "Tf", "Tannutviklingsforstyrrelser");
                    insuranceTypeValueListTable.Rows.Add(18, "Bf", "Bittanomalier - Forundersøkelse");
                    insuranceTypeValueListTable.Rows.Add(7, "Ba", "Bittanomalier");
                    insuranceTypeValueListTable.Rows.Add(19, "At", "Attrisjon/erosjon");
                    insuranceTypeValueListTable.Rows.Add(20, "Hy", "Hyposalivasjon");
                    insuranceTypeValueListTable.Rows.Add(21, "Al", "Allergiske reaksjoner mot tannrestaureringsmateriale");
                    insuranceTypeValueListTable.Rows.Add(4, "Y", "Yrkesskade");
                    insuranceTypeValueListTable.Rows.Add(5, "K", "Krigspensjon");
                    insuranceTypeValueListTable.Rows.Add(22, "Tu", "Tannskade - Omfattende tannskade ved ulykke");
                    insuranceTypeValueListTable.Rows.Add(23, "Tr", "Tannskade - Traumatiske tannskader ved fallskader");
                    // This description stops at "varig sykdom", whereas the Sn text of the later
                    // keys goes on with "eller varig nedsatt funksjonsevne".
                    insuranceTypeValueListTable.Rows.Add(24, "Me", "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom");
                    insuranceTypeValueListTable.Rows.Add(25, "Ty", "Tannlegeerklæring ved yrkesskade ");
                    insuranceTypeValueListTable.Rows.Add(26, "Rl", "Røntgen rekvirert av lege ");
                    insuranceTypeValueListTable.Rows.Add(27, "Tk", "Kjeveort. TUF");
                    break;
                // There is no 27 "Tk" here, so this list has 21 rows. Code 24 keeps "Me" but with
                // the description "Manglende evne til egenomsorg ved varig sykdom". Code 20 uses a
                // different spelling of its description than the later years do.
                case 200901:
                    insuranceTypeValueListTable.Rows.Add(0, "Ingen", "Ingen");
                    insuranceTypeValueListTable.Rows.Add(3, "M", "Sjelden medisinsk tilstand");
                    insuranceTypeValueListTable.Rows.Add(17, "Lg", "Leppe-kjeve-ganespalte");
                    insuranceTypeValueListTable.Rows.Add(15, "Km", "Svulster i munnhulen, m.m");
                    insuranceTypeValueListTable.Rows.Add(14, "Ib", "Infeksjonsforebyggende behandling");
                    insuranceTypeValueListTable.Rows.Add(12, "Sa", "Sykdommer og anomalier i munn og kjeve");
                    insuranceTypeValueListTable.Rows.Add(11, "Ps", "Perio - Systematisk beh.");
                    insuranceTypeValueListTable.Rows.Add(9, "Pr", "Perio - Rehab. ved tanntap");
                    insuranceTypeValueListTable.Rows.Add(16, "Tf", "Tannutviklingsforstyrrelser");
                    insuranceTypeValueListTable.Rows.Add(18, "Bf", "Bittanomalier - Forundersøkelse");
                    insuranceTypeValueListTable.Rows.Add(7, "Ba", "Bittanomalier");
                    insuranceTypeValueListTable.Rows.Add(19, "At", "Attrisjon/erosjon");
                    insuranceTypeValueListTable.Rows.Add(20, "Hy", "Hyposaliviasjon");
                    insuranceTypeValueListTable.Rows.Add(21, "Al", "Allergiske reaksjoner mot tannrestaureringsmateriale");
                    insuranceTypeValueListTable.Rows.Add(4, "Y", "Yrkesskade");
                    insuranceTypeValueListTable.Rows.Add(5, "K", "Krigspensjon");
                    insuranceTypeValueListTable.Rows.Add(22, "Tu", "Tannskade - Omfattende tannskade ved ulykke");
                    insuranceTypeValueListTable.Rows.Add(23, "Tr", "Tannskade - Traumatiske tannskader ved fallskader");
                    // Both 200901 and 200801 give code 24 this text with the short name Me. A
                    // stored 24 therefore shows Me in the closed cell under these two keys and
                    // under 201001 to 201201 alike, and differs only in the open list.
                    insuranceTypeValueListTable.Rows.Add(24, "Me", "Manglende evne til egenomsorg ved varig sykdom");
                    insuranceTypeValueListTable.Rows.Add(25, "Ty", "Tannlegeerklæring ved yrkesskade ");
                    // This list ends at 26. Under this key a stored 27 has no row, while under
                    // 201001 and later keys it shows Tk.
                    insuranceTypeValueListTable.Rows.Add(26, "Rl", "Røntgen rekvirert av lege ");
                    break;
                // This is the shortest list, at 19 rows. Codes 25 "Ty", 26 "Rl" and 27 "Tk" are
                // not present. Code 15 "Km" has the description "Kreft i munnhulen, m.m" instead
                // of "Svulster i munnhulen, m.m". The description of code 20 is the same as in
                // 200901.
                case 200801:
                    insuranceTypeValueListTable.Rows.Add(0, "Ingen", "Ingen");
                    insuranceTypeValueListTable.Rows.Add(3, "M", "Sjelden medisinsk tilstand");
                    insuranceTypeValueListTable.Rows.Add(17, "Lg", "Leppe-kjeve-ganespalte");
                    insuranceTypeValueListTable.Rows.Add(15, "Km", "Kreft i munnhulen, m.m");
                    insuranceTypeValueListTable.Rows.Add(14, "Ib", "Infeksjonsforebyggende behandling");
                    insuranceTypeValueListTable.Rows.Add(12, "Sa", "Sykdommer og anomalier i munn og kjeve");
                    insuranceTypeValueListTable.Rows.Add(11, "Ps", "Perio - Systematisk beh.");
                    insuranceTypeValueListTable.Rows.Add(9, "Pr", "Perio - Rehab. ved tanntap");
                    insuranceTypeValueListTable.Rows.Add(16, "Tf", "Tannutviklingsforstyrrelser");
                    insuranceTypeValueListTable.Rows.Add(18, "Bf", "Bittanomalier - Forundersøkelse");
                    insuranceTypeValueListTable.Rows.Add(7, "Ba", "Bittanomalier");
                    insuranceTypeValueListTable.Rows.Add(19, "At", "Attrisjon/erosjon");
                    insuranceTypeValueListTable.Rows.Add(20, "Hy", "Hyposaliviasjon");
                    insuranceTypeValueListTable.Rows.Add(21, "Al", "Allergiske reaksjoner mot tannrestaureringsmateriale");
                    insuranceTypeValueListTable.Rows.Add(4, "Y", "Yrkesskade");
                    insuranceTypeValueListTable.Rows.Add(5, "K", "Krigspensjon");
                    insuranceTypeValueListTable.Rows.Add(22, "Tu", "Tannskade - Omfattende tannskade ved ulykke");
                    insuranceTypeValueListTable.Rows.Add(23, "Tr", "Tannskade - Traumatiske tannskader ved fallskader");
                    // Code 24 is the last row added under this key, so a stored 25, 26 or 27 finds
                    // no row when the grid is set up with 200801.
                    insuranceTypeValueListTable.Rows.Add(24, "Me", "Manglende evne til egenomsorg ved varig sykdom");
                    break;
                // Any key not matched above falls here. That includes keys after 202601, keys
                // before 200801, zero and negative numbers. No key is rejected, so the dropdown is
                // never left empty. A new rule year that needs a different set of rows must get
                // its own case, or it will silently get this list.
                default:
                    // This branch repeats the rows of 202501 rather than those of 202601. Worked
                    // example: a key such as 202701 matches no label and ends here, so it gets a
                    // list without code 17.
                    insuranceTypeValueListTable.Rows.Add(0, "Ingen", "Ingen");
                    insuranceTypeValueListTable.Rows.Add(3, "M", "Sjelden medisinsk tilstand");
                    insuranceTypeValueListTable.Rows.Add(15, "Km", "Svulster i munnhulen, m.m");
                    insuranceTypeValueListTable.Rows.Add(14, "Ib", "Infeksjonsforebyggende tannbehandling");
                    insuranceTypeValueListTable.Rows.Add(12, "Sa", "Sykdommer og anomalier i munn og kjeve");
                    insuranceTypeValueListTable.Rows.Add(11, "Ps", "Perio - Systematisk beh.");
                    insuranceTypeValueListTable.Rows.Add(9, "Pr", "Perio - Rehab. ved tanntap");
                    insuranceTypeValueListTable.Rows.Add(16, "Tf", "Tannutviklingsforstyrrelser");
                    insuranceTypeValueListTable.Rows.Add(18, "Bf", "Bittanomalier - Forundersøkelse");
                    insuranceTypeValueListTable.Rows.Add(7, "Ba", "Bittanomalier");
                    insuranceTypeValueListTable.Rows.Add(19, "At", "Attrisjon/erosjon");
                    insuranceTypeValueListTable.Rows.Add(20, "Hy", "Hyposalivasjon");
                    insuranceTypeValueListTable.Rows.Add(21, "Al", "Allergiske reaksjoner mot tannrestaureringsmateriale");
                    insuranceTypeValueListTable.Rows.Add(4, "Y", "Tannskader ved godkjent yrkesskade");
                    insuranceTypeValueListTable.Rows.Add(5, "K", "Krigspensjon");
                    insuranceTypeValueListTable.Rows.Add(22, "Tu", "Tannskade - Omfattende tannskade ved ulykke");
                    insuranceTypeValueListTable.Rows.Add(23, "Tr", "Tannskade - Traumatiske tannskader hos bruker som lider av sykdommer som kan gi fallskader");
                    insuranceTypeValueListTable.Rows.Add(24, "Sn", "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom eller varig nedsatt funksjonsevne");
                    insuranceTypeValueListTable.Rows.Add(25, "Ty", "Tannlegeerklæring ved yrkesskade ");
                    insuranceTypeValueListTable.Rows.Add(26, "Rl", "Røntgen rekvirert av lege ");
                    insuranceTypeValueListTable.Rows.Add(27, "Tk", "Kjeveort. TUF");
                    insuranceTypeValueListTable.Rows.Add(29, "Ta", "Helt eller delvis tanntap, uten egne tenner i underkjeven");
                    // C# requires this break even in the last section of the switch, because a
                    // switch section may not fall off its end.
                    break;
            }

            // Assigned only after every row has been added. The Columns["..."] lookups below find
            // these columns only once this binding is in place. The width, hidden, caption and
            // ValueList lines therefore have to stay after this assignment.
            _recTextForm.insuranceTypeDropDown.DataSource = insuranceTypeValueListDataSet;
            // The Int32 code is the value written to and read from the grid cell. Because of this,
            // relabelling a short name or description in the lists above never changes stored
            // data.
            _recTextForm.insuranceTypeDropDown.ValueMember = "InsuranceType";
            // The short name, such as "Ps" or "Me", is the text shown for a value. The longer
            // description appears only as a column inside the open dropdown.
            _recTextForm.insuranceTypeDropDown.DisplayMember = "InsuranceTypeDescription";
            // The description column gets 260 and the short name 80. This leaves room for the long
            // descriptions of codes 23 and 24 next to the two-letter short names.
            _recTextForm.insuranceTypeDropDown.DisplayLayout.Bands[0].Columns["InsuranceTextDescription"].Width = 260;
            // The short names run from one letter (M, Y, K) to the five letters of Ingen, so this
            // column gets far less width than the description column. Like the other layout
            // settings, it is set again on every call because each new DataSource gives the band
            // fresh columns.
            _recTextForm.insuranceTypeDropDown.DisplayLayout.Bands[0].Columns["InsuranceTypeDescription"].Width = 80;
            // Hidden because the code is only the binding value. The user picks by short name and
            // description, and the number is never shown in the list.
            _recTextForm.insuranceTypeDropDown.DisplayLayout.Bands[0].Columns["InsuranceType"].Hidden = true;

            // Attached only after the dropdown is bound and laid out, so the grid picks up the
            // current year's rows. This is the step that makes the grid show a short name instead
            // of the raw number in its InsuranceType cells. A code stored under another year that
            // is missing from the current list has no row here to supply a short name.
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["InsuranceType"].ValueList = _recTextForm.insuranceTypeDropDown;


            // Configure header texts
            _recTextForm.insuranceTypeDropDown.DisplayLayout.Bands[0].Columns["InsuranceTypeDescription"].Header.Caption = Properties.Resources.frmRecordTexts_InsuranceTypeHeader;
            // Only the two visible columns get captions from resources, so their headers follow
            // the resource culture. The hidden code column keeps the header that comes from its
            // column name.
            _recTextForm.insuranceTypeDropDown.DisplayLayout.Bands[0].Columns["InsuranceTextDescription"].Header.Caption = Properties.Resources.frmRecordTexts_InsuranceTypeDescriptionHeader;
        }
    }
}
