/*
 * Builds the schema description for the FKassen table by creating a Table, registering it in
 * objDB.Tables and then adding its columns, primary key and indexes to it. The single method runs
 * straight through with no branching, and each column is declared by one tb.Fields.Add call whose
 * arguments after the name and FieldType vary by overload: a length, boolean flags, or OpusAppVer
 * and numeric arguments. Most detail columns come in numbered families such as 0 to 11 or 0 to 5,
 * where every member shares one type and length. Two names, dMemo and dBesk0 to dBesk11, are each
 * declared twice with different types and version arguments. The finished table is returned to the
 * caller.
 */
using System.Windows.Forms;

namespace OPUS.DataAccess
{
    partial class OpusTables
    {
        #region Tables
        /// <summary>
        /// The OpusDB attribute carries the table name FKassen and the number 10105 as they stand.
        /// The same name is repeated in the Table constructor and inside the key and index names
        /// below, so a rename touches all of them.
        /// </summary>
        [OpusDB("FKassen", 10105)]
        public Table TableFKassen()
        {
            Table tb = new Table("FKassen");
            // OrderNum comes from the enclosing OpusTables instance, not from a constant here, so
            // the table takes whatever value that instance holds when this method runs.
            tb.OrderNum = OrderNum;
            // The table is added to objDB.Tables before it has any column. Every field, the key
            // and the indexes are added to tb afterwards, and tb is also what the method returns.
            objDB.Tables.Add(tb);

            // ID is the only field added with two boolean arguments after its type, and it is the
            // column the primary key is built on at the end of the method.
            tb.Fields.Add("ID", FieldType.opInt, false, true);
            // FKID, PID, BID and RID are plain int columns with no length or flags. Each gets its
            // own index at the end, as TVRID does later.
            tb.Fields.Add("FKID", FieldType.opInt);
            tb.Fields.Add("PID", FieldType.opInt);
            tb.Fields.Add("BID", FieldType.opInt);
            tb.Fields.Add("RID", FieldType.opInt);
            // Text columns take their maximum length as the third argument. Here the names and
            // address lines hold 50 characters, tPost 5 and tSted 20, and the p-prefixed group
            // from pNavn to pSted repeats those same lengths.
            tb.Fields.Add("tNavn", FieldType.opVarchar, 50);
            tb.Fields.Add("tAdr1", FieldType.opVarchar, 50);
            tb.Fields.Add("tAdr2", FieldType.opVarchar, 50);
            tb.Fields.Add("tPost", FieldType.opVarchar, 5);
            tb.Fields.Add("tSted", FieldType.opVarchar, 20);
            // Bit columns are added with false as the third argument and then looked up by name to
            // set Default to "0". The name in Add and in the indexer must stay identical for the
            // default to land on the column just created.
            tb.Fields.Add("tSpes", FieldType.opBit, false);
            tb.Fields["tSpes"].Default = "0";
            tb.Fields.Add("tFSkatt", FieldType.opBit, false);
            tb.Fields["tFSkatt"].Default = "0";
            tb.Fields.Add("tFSkattText", FieldType.opVarchar, 50);
            tb.Fields.Add("pFKLand", FieldType.opVarchar, 50);
            // pPersnr allows 30 characters, shorter than the 50 used by the surrounding p-columns.
            tb.Fields.Add("pPersnr", FieldType.opVarchar, 30);
            tb.Fields.Add("pNavn", FieldType.opVarchar, 50);
            tb.Fields.Add("pAdr1", FieldType.opVarchar, 50);
            tb.Fields.Add("pAdr2", FieldType.opVarchar, 50);
            tb.Fields.Add("pPost", FieldType.opVarchar, 5);
            tb.Fields.Add("pSted", FieldType.opVarchar, 20);
            // All_Mnd0 to All_Mnd5 are six 20-character texts that line up by suffix with the six
            // int columns All_Belop0 to All_Belop5. A single All_Sum int follows, and nothing in
            // this method derives it from the others.
            tb.Fields.Add("All_Mnd0", FieldType.opVarchar, 20);
            tb.Fields.Add("All_Mnd1", FieldType.opVarchar, 20);
            tb.Fields.Add("All_Mnd2", FieldType.opVarchar, 20);
            tb.Fields.Add("All_Mnd3", FieldType.opVarchar, 20);
            tb.Fields.Add("All_Mnd4", FieldType.opVarchar, 20);
            tb.Fields.Add("All_Mnd5", FieldType.opVarchar, 20);
            tb.Fields.Add("All_Belop0", FieldType.opInt);
            tb.Fields.Add("All_Belop1", FieldType.opInt);
            tb.Fields.Add("All_Belop2", FieldType.opInt);
            tb.Fields.Add("All_Belop3", FieldType.opInt);
            tb.Fields.Add("All_Belop4", FieldType.opInt);
            tb.Fields.Add("All_Belop5", FieldType.opInt);
            tb.Fields.Add("All_Sum", FieldType.opInt);
            // Behl_Start and Behl_Stopp are two date-time columns with no default, and no
            // constraint here ties one to the other.
            tb.Fields.Add("Behl_Start", FieldType.opDateTime);
            tb.Fields.Add("Behl_Stopp", FieldType.opDateTime);
            tb.Fields.Add("FProvad", FieldType.opVarchar, 50);
            tb.Fields.Add("pRem_Text", FieldType.opVarchar, 50);
            tb.Fields.Add("pRem", FieldType.opSmallInt);
            // EUESS, KonvPass and ForProv follow the same bit-with-default-"0" pattern as tSpes.
            tb.Fields.Add("EUESS", FieldType.opBit, false);
            tb.Fields["EUESS"].Default = "0";
            tb.Fields.Add("KonvPass", FieldType.opBit, false);
            tb.Fields["KonvPass"].Default = "0";
            tb.Fields.Add("ForProv", FieldType.opBit, false);
            tb.Fields["ForProv"].Default = "0";

            // From here, most d-prefixed families have twelve slots, suffixed 0 to 11. For
            // example, dKode0 to dKode11 are twelve 5-character texts. Because later families such
            // as dTann, dGaranti and dDatum use the same suffixes, changing the slot count means
            // changing every such family to keep them aligned.
            tb.Fields.Add("dKode0", FieldType.opVarchar, 5);
            tb.Fields.Add("dKode1", FieldType.opVarchar, 5);
            tb.Fields.Add("dKode2", FieldType.opVarchar, 5);
            tb.Fields.Add("dKode3", FieldType.opVarchar, 5);
            tb.Fields.Add("dKode4", FieldType.opVarchar, 5);
            tb.Fields.Add("dKode5", FieldType.opVarchar, 5);
            tb.Fields.Add("dKode6", FieldType.opVarchar, 5);
            tb.Fields.Add("dKode7", FieldType.opVarchar, 5);
            tb.Fields.Add("dKode8", FieldType.opVarchar, 5);
            tb.Fields.Add("dKode9", FieldType.opVarchar, 5);
            tb.Fields.Add("dKode10", FieldType.opVarchar, 5);
            tb.Fields.Add("dKode11", FieldType.opVarchar, 5);

            // dTann uses 20-character texts for each of its twelve slots.
            tb.Fields.Add("dTann0", FieldType.opVarchar, 20);
            tb.Fields.Add("dTann1", FieldType.opVarchar, 20);
            tb.Fields.Add("dTann2", FieldType.opVarchar, 20);
            tb.Fields.Add("dTann3", FieldType.opVarchar, 20);
            tb.Fields.Add("dTann4", FieldType.opVarchar, 20);
            tb.Fields.Add("dTann5", FieldType.opVarchar, 20);
            tb.Fields.Add("dTann6", FieldType.opVarchar, 20);
            tb.Fields.Add("dTann7", FieldType.opVarchar, 20);
            tb.Fields.Add("dTann8", FieldType.opVarchar, 20);
            tb.Fields.Add("dTann9", FieldType.opVarchar, 20);
            tb.Fields.Add("dTann10", FieldType.opVarchar, 20);
            tb.Fields.Add("dTann11", FieldType.opVarchar, 20);

            // dGaranti slots are date-times rather than text, with no default.
            tb.Fields.Add("dGaranti0", FieldType.opDateTime);
            tb.Fields.Add("dGaranti1", FieldType.opDateTime);
            tb.Fields.Add("dGaranti2", FieldType.opDateTime);
            tb.Fields.Add("dGaranti3", FieldType.opDateTime);
            tb.Fields.Add("dGaranti4", FieldType.opDateTime);
            tb.Fields.Add("dGaranti5", FieldType.opDateTime);
            tb.Fields.Add("dGaranti6", FieldType.opDateTime);
            tb.Fields.Add("dGaranti7", FieldType.opDateTime);
            tb.Fields.Add("dGaranti8", FieldType.opDateTime);
            tb.Fields.Add("dGaranti9", FieldType.opDateTime);
            tb.Fields.Add("dGaranti10", FieldType.opDateTime);
            tb.Fields.Add("dGaranti11", FieldType.opDateTime);

            // dMinutt and dFylling both use 10-character texts per slot, so values are stored as
            // strings even where they might look numeric.
            tb.Fields.Add("dMinutt0", FieldType.opVarchar, 10);
            tb.Fields.Add("dMinutt1", FieldType.opVarchar, 10);
            tb.Fields.Add("dMinutt2", FieldType.opVarchar, 10);
            tb.Fields.Add("dMinutt3", FieldType.opVarchar, 10);
            tb.Fields.Add("dMinutt4", FieldType.opVarchar, 10);
            tb.Fields.Add("dMinutt5", FieldType.opVarchar, 10);
            tb.Fields.Add("dMinutt6", FieldType.opVarchar, 10);
            tb.Fields.Add("dMinutt7", FieldType.opVarchar, 10);
            tb.Fields.Add("dMinutt8", FieldType.opVarchar, 10);
            tb.Fields.Add("dMinutt9", FieldType.opVarchar, 10);
            tb.Fields.Add("dMinutt10", FieldType.opVarchar, 10);
            tb.Fields.Add("dMinutt11", FieldType.opVarchar, 10);

            tb.Fields.Add("dFylling0", FieldType.opVarchar, 10);
            tb.Fields.Add("dFylling1", FieldType.opVarchar, 10);
            tb.Fields.Add("dFylling2", FieldType.opVarchar, 10);
            tb.Fields.Add("dFylling3", FieldType.opVarchar, 10);
            tb.Fields.Add("dFylling4", FieldType.opVarchar, 10);
            tb.Fields.Add("dFylling5", FieldType.opVarchar, 10);
            tb.Fields.Add("dFylling6", FieldType.opVarchar, 10);
            tb.Fields.Add("dFylling7", FieldType.opVarchar, 10);
            tb.Fields.Add("dFylling8", FieldType.opVarchar, 10);
            tb.Fields.Add("dFylling9", FieldType.opVarchar, 10);
            tb.Fields.Add("dFylling10", FieldType.opVarchar, 10);
            tb.Fields.Add("dFylling11", FieldType.opVarchar, 10);

            // dBelop is the first twelve-slot family stored as int.
            tb.Fields.Add("dBelop0", FieldType.opInt);
            tb.Fields.Add("dBelop1", FieldType.opInt);
            tb.Fields.Add("dBelop2", FieldType.opInt);
            tb.Fields.Add("dBelop3", FieldType.opInt);
            tb.Fields.Add("dBelop4", FieldType.opInt);
            tb.Fields.Add("dBelop5", FieldType.opInt);
            tb.Fields.Add("dBelop6", FieldType.opInt);
            tb.Fields.Add("dBelop7", FieldType.opInt);
            tb.Fields.Add("dBelop8", FieldType.opInt);
            tb.Fields.Add("dBelop9", FieldType.opInt);
            tb.Fields.Add("dBelop10", FieldType.opInt);
            tb.Fields.Add("dBelop11", FieldType.opInt);

            // The dAnt columns break the twelve-slot pattern. dAntall, dAntall_Belop and
            // dAnt_Summa each have four slots (0 to 3), and dAnt_Total has only three (0 to 2).
            tb.Fields.Add("dAntall0", FieldType.opInt);
            tb.Fields.Add("dAntall1", FieldType.opInt);
            tb.Fields.Add("dAntall2", FieldType.opInt);
            tb.Fields.Add("dAntall3", FieldType.opInt);
            tb.Fields.Add("dAntall_Belop0", FieldType.opInt);
            tb.Fields.Add("dAntall_Belop1", FieldType.opInt);
            tb.Fields.Add("dAntall_Belop2", FieldType.opInt);
            tb.Fields.Add("dAntall_Belop3", FieldType.opInt);
            tb.Fields.Add("dAnt_Summa0", FieldType.opInt);
            tb.Fields.Add("dAnt_Summa1", FieldType.opInt);
            tb.Fields.Add("dAnt_Summa2", FieldType.opInt);
            tb.Fields.Add("dAnt_Summa3", FieldType.opInt);
            tb.Fields.Add("dAnt_Total0", FieldType.opInt);
            tb.Fields.Add("dAnt_Total1", FieldType.opInt);
            tb.Fields.Add("dAnt_Total2", FieldType.opInt);

            // dMemo is declared twice under one name. This ntext form carries Opus51, a 0, the
            // "[Deprecated]" text and the pair Opus70, 1934, and the next line declares an
            // nvarchar form with the same Opus70, 1934 pair. Editing one pair without the other
            // puts the two forms out of step.
            tb.Fields.Add("dMemo", FieldType.opNtext, true, OpusAppVer.Opus51, 0, "[Deprecated]", OpusAppVer.Opus70, 1934);//since Opus 51
            // The nvarchar form passes 0 in the position where other text columns pass a length,
            // followed by true and the version arguments.
            tb.Fields.Add("dMemo", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);

            // pTotal has eight int slots (0 to 7) and dTotal has four (0 to 3), so neither matches
            // the twelve-slot families.
            tb.Fields.Add("pTotal0", FieldType.opInt);
            tb.Fields.Add("pTotal1", FieldType.opInt);
            tb.Fields.Add("pTotal2", FieldType.opInt);
            tb.Fields.Add("pTotal3", FieldType.opInt);
            tb.Fields.Add("pTotal4", FieldType.opInt);
            tb.Fields.Add("pTotal5", FieldType.opInt);
            tb.Fields.Add("pTotal6", FieldType.opInt);
            tb.Fields.Add("pTotal7", FieldType.opInt);
            tb.Fields.Add("dTotal0", FieldType.opInt);
            tb.Fields.Add("dTotal1", FieldType.opInt);
            tb.Fields.Add("dTotal2", FieldType.opInt);
            tb.Fields.Add("dTotal3", FieldType.opInt);
            // RegDato is a single date-time column with no default.
            tb.Fields.Add("RegDato", FieldType.opDateTime);
            tb.Fields.Add("Par9", FieldType.opBit, false);
            tb.Fields["Par9"].Default = "0";
            // TVRID is indexed at the end, like FKID. The numbered TVRNo columns added later are
            // not indexed.
            tb.Fields.Add("TVRID", FieldType.opInt);
            tb.Fields.Add("Side", FieldType.opSmallInt);

            // dDatum0 to dDatum11 are twelve date-times that use the same suffixes as dKode and
            // the other twelve-slot families.
            tb.Fields.Add("dDatum0", FieldType.opDateTime);
            tb.Fields.Add("dDatum1", FieldType.opDateTime);
            tb.Fields.Add("dDatum2", FieldType.opDateTime);
            tb.Fields.Add("dDatum3", FieldType.opDateTime);
            tb.Fields.Add("dDatum4", FieldType.opDateTime);
            tb.Fields.Add("dDatum5", FieldType.opDateTime);
            tb.Fields.Add("dDatum6", FieldType.opDateTime);
            tb.Fields.Add("dDatum7", FieldType.opDateTime);
            tb.Fields.Add("dDatum8", FieldType.opDateTime);
            tb.Fields.Add("dDatum9", FieldType.opDateTime);
            tb.Fields.Add("dDatum10", FieldType.opDateTime);
            tb.Fields.Add("dDatum11", FieldType.opDateTime);

            // The twelve dBesk ntext declarations use exactly the arguments the ntext dMemo uses,
            // including "[Deprecated]" and Opus70, 1934.
            tb.Fields.Add("dBesk0", FieldType.opNtext, true, OpusAppVer.Opus51, 0, "[Deprecated]", OpusAppVer.Opus70, 1934);//since Opus 51
            tb.Fields.Add("dBesk1", FieldType.opNtext, true, OpusAppVer.Opus51, 0, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk2", FieldType.opNtext, true, OpusAppVer.Opus51, 0, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk3", FieldType.opNtext, true, OpusAppVer.Opus51, 0, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk4", FieldType.opNtext, true, OpusAppVer.Opus51, 0, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk5", FieldType.opNtext, true, OpusAppVer.Opus51, 0, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk6", FieldType.opNtext, true, OpusAppVer.Opus51, 0, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk7", FieldType.opNtext, true, OpusAppVer.Opus51, 0, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk8", FieldType.opNtext, true, OpusAppVer.Opus51, 0, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk9", FieldType.opNtext, true, OpusAppVer.Opus51, 0, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk10", FieldType.opNtext, true, OpusAppVer.Opus51, 0, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk11", FieldType.opNtext, true, OpusAppVer.Opus51, 0, "[Deprecated]", OpusAppVer.Opus70, 1934);

            // Every name from dBesk0 to dBesk11 appears in both this block and the one above, so
            // adding or removing a slot means doing it in both blocks with matching version
            // arguments.
            tb.Fields.Add("dBesk0", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);//since Opus 70
            tb.Fields.Add("dBesk1", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk2", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk3", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk4", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk5", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk6", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk7", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk8", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk9", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk10", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);
            tb.Fields.Add("dBesk11", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);

            // dFK1_0 to dFK1_11 are twelve ints. The similarly named FK1_0 added further down is a
            // separate single column without the d prefix.
            tb.Fields.Add("dFK1_0", FieldType.opInt);
            tb.Fields.Add("dFK1_1", FieldType.opInt);
            tb.Fields.Add("dFK1_2", FieldType.opInt);
            tb.Fields.Add("dFK1_3", FieldType.opInt);
            tb.Fields.Add("dFK1_4", FieldType.opInt);
            tb.Fields.Add("dFK1_5", FieldType.opInt);
            tb.Fields.Add("dFK1_6", FieldType.opInt);
            tb.Fields.Add("dFK1_7", FieldType.opInt);
            tb.Fields.Add("dFK1_8", FieldType.opInt);
            tb.Fields.Add("dFK1_9", FieldType.opInt);
            tb.Fields.Add("dFK1_10", FieldType.opInt);
            tb.Fields.Add("dFK1_11", FieldType.opInt);

            // p_0 to p_3 are four int slots.
            tb.Fields.Add("p_0", FieldType.opInt);
            tb.Fields.Add("p_1", FieldType.opInt);
            tb.Fields.Add("p_2", FieldType.opInt);
            tb.Fields.Add("p_3", FieldType.opInt);

            // FK2_0 to FK2_4 are five int slots, distinct from the twelve-slot dFK2_ family added
            // later.
            tb.Fields.Add("FK2_0", FieldType.opInt);
            tb.Fields.Add("FK2_1", FieldType.opInt);
            tb.Fields.Add("FK2_2", FieldType.opInt);
            tb.Fields.Add("FK2_3", FieldType.opInt);
            tb.Fields.Add("FK2_4", FieldType.opInt);

            // tNej_0 to tNej_3 are four bit slots, and each is given Default "0" right after it is
            // added.
            tb.Fields.Add("tNej_0", FieldType.opBit, false);
            tb.Fields["tNej_0"].Default = "0";
            tb.Fields.Add("tNej_1", FieldType.opBit, false);
            tb.Fields["tNej_1"].Default = "0";
            tb.Fields.Add("tNej_2", FieldType.opBit, false);
            tb.Fields["tNej_2"].Default = "0";
            tb.Fields.Add("tNej_3", FieldType.opBit, false);
            tb.Fields["tNej_3"].Default = "0";

            tb.Fields.Add("FK1_0", FieldType.opInt);

            // tund11_12 is a bit with default "0", paired by name with the int column dund11_12deb
            // below.
            tb.Fields.Add("tund11_12", FieldType.opBit, false);
            tb.Fields["tund11_12"].Default = "0";

            tb.Fields["tSpes"].Default = "0";
            tb.Fields.Add("dund11_12deb", FieldType.opInt);
            // SenasteRaknDatum is a date-time, SummaAvdrKarens an int, and BehandlandeTL_HY, at
            // 100 characters, is the widest fixed-length text column in the table.
            tb.Fields.Add("SenasteRaknDatum", FieldType.opDateTime);
            tb.Fields.Add("SummaAvdrKarens", FieldType.opInt);
            tb.Fields.Add("BehandlandeTL_HY", FieldType.opVarchar, 100);
            
            // dFK2_0 to dFK2_11 return to the twelve-slot int pattern.
            tb.Fields.Add("dFK2_0", FieldType.opInt);
            tb.Fields.Add("dFK2_1", FieldType.opInt);
            tb.Fields.Add("dFK2_2", FieldType.opInt);
            tb.Fields.Add("dFK2_3", FieldType.opInt);
            tb.Fields.Add("dFK2_4", FieldType.opInt);
            tb.Fields.Add("dFK2_5", FieldType.opInt);
            tb.Fields.Add("dFK2_6", FieldType.opInt);
            tb.Fields.Add("dFK2_7", FieldType.opInt);
            tb.Fields.Add("dFK2_8", FieldType.opInt);
            tb.Fields.Add("dFK2_9", FieldType.opInt);
            tb.Fields.Add("dFK2_10", FieldType.opInt);
            tb.Fields.Add("dFK2_11", FieldType.opInt);

            // TVR99, LAF, LSP and Hogkostnadsskydd are four bits, each with Default "0".
            tb.Fields.Add("TVR99", FieldType.opBit, false);
            tb.Fields["TVR99"].Default = "0";
            tb.Fields.Add("LAF", FieldType.opBit, false);
            tb.Fields["LAF"].Default = "0";
            tb.Fields.Add("LSP", FieldType.opBit, false);
            tb.Fields["LSP"].Default = "0";
            tb.Fields.Add("Hogkostnadsskydd", FieldType.opBit, false);
            tb.Fields["Hogkostnadsskydd"].Default = "0";
            // AbStart and AbEnd are independent date-time columns with no default.
            tb.Fields.Add("AbStart", FieldType.opDateTime);
            tb.Fields.Add("AbEnd", FieldType.opDateTime);
            // FHPNo is stored as int, while LevNo and ClinicNo are 20-character texts.
            tb.Fields.Add("FHPNo", FieldType.opInt);
            tb.Fields.Add("LevNo", FieldType.opVarchar, 20);
            tb.Fields.Add("ClinicNo", FieldType.opVarchar, 20);
            // TVRNo0 to TVRNo11 and Jaw0 to Jaw11 are two more twelve-slot int families that share
            // the 0 to 11 suffixes.
            tb.Fields.Add("TVRNo0", FieldType.opInt);
            tb.Fields.Add("TVRNo1", FieldType.opInt);
            tb.Fields.Add("TVRNo2", FieldType.opInt);
            tb.Fields.Add("TVRNo3", FieldType.opInt);
            tb.Fields.Add("TVRNo4", FieldType.opInt);
            tb.Fields.Add("TVRNo5", FieldType.opInt);
            tb.Fields.Add("TVRNo6", FieldType.opInt);
            tb.Fields.Add("TVRNo7", FieldType.opInt);
            tb.Fields.Add("TVRNo8", FieldType.opInt);
            tb.Fields.Add("TVRNo9", FieldType.opInt);
            tb.Fields.Add("TVRNo10", FieldType.opInt);
            tb.Fields.Add("TVRNo11", FieldType.opInt);
            tb.Fields.Add("Jaw0", FieldType.opInt);
            tb.Fields.Add("Jaw1", FieldType.opInt);
            tb.Fields.Add("Jaw2", FieldType.opInt);
            tb.Fields.Add("Jaw3", FieldType.opInt);
            tb.Fields.Add("Jaw4", FieldType.opInt);
            tb.Fields.Add("Jaw5", FieldType.opInt);
            tb.Fields.Add("Jaw6", FieldType.opInt);
            tb.Fields.Add("Jaw7", FieldType.opInt);
            tb.Fields.Add("Jaw8", FieldType.opInt);
            tb.Fields.Add("Jaw9", FieldType.opInt);
            tb.Fields.Add("Jaw10", FieldType.opInt);
            tb.Fields.Add("Jaw11", FieldType.opInt);

            // The primary key is first created by name and only then given its column.
            // PK_FKassen_ID covers ID alone.
            tb.PrimaryKey.Add("PK_FKassen_ID");
            tb.PrimaryKey.Fields.Add("ID");

            // Each index is named IX_FKassen_ plus its single column and passes false as its
            // second argument. Together they cover the five int columns FKID, BID, PID, RID and
            // TVRID.
            tb.Indexes.Add("IX_FKassen_FKID", false, new string[] { "FKID" });
            tb.Indexes.Add("IX_FKassen_BID", false, new string[] { "BID" });
            tb.Indexes.Add("IX_FKassen_PID", false, new string[] { "PID" });
            tb.Indexes.Add("IX_FKassen_RID", false, new string[] { "RID" });
            tb.Indexes.Add("IX_FKassen_TVRID", false, new string[] { "TVRID" });
            // tb is returned only after every column, the key and all indexes are in place. This
            // method does no check for repeated names or lengths.
            return tb;
        }
        #endregion
    }
}
