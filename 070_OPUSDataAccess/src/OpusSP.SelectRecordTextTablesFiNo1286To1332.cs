/*
 * Builds four versions of the SelectRecordTextTables stored procedure script, two for the Finland
 * build and two for Norway. Each method returns an SP object whose CommandLine holds the full
 * CREATE PROCEDURE text. Each method carries an OpusDB attribute and creates its SP with the same
 * procedure name and the same pair of build numbers. It then appends the script line by line to
 * the class's _commandLine field and copies the result into the SP. The Finland pairs run
 * 1284→1330 and 1330→1332, and the Norway pairs 1284→1286 and 1286→1330. All four scripts return
 * fifteen result sets in the same order and differ only in price filtering and in the insurance
 * query.
 */
using System;
using System.Linq;
using OPUS.Main;
namespace OPUS.DataAccess
{
    partial class OpusSP
    {

        #region STOREDPROCEDURES

        /// <summary>
        /// The attribute repeats the procedure name and the 1284/1330 build pair that the SP
        /// constructor below receives, and adds the Finland build marker. When a version is added
        /// or renumbered, change the attribute and the constructor together, or the two
        /// descriptions of this script will disagree.
        /// </summary>
        [OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus60, 1284, OPUS.Main.OpusBuild.Finland, 
            OpusAppVer.Opus60, 1330)]
        public SP SelectRecordTextTablesFi1330()
        {
            // The starting and ending build numbers match the attribute's. The Finland chain
            // continues from 1330 in SelectRecordTextTablesFi1332, so the ending number here
            // equals that method's starting number.
            SP sp =
                new SP("SelectRecordTextTables", OpusAppVer.Opus60, 1284, "",
                OpusAppVer.Opus60, 1330);

            // _commandLine is reset before any appends because each method only adds to it.
            // Without the reset, this script would start with whatever text the previous builder
            // left behind.
            _commandLine = "";
            // The script is a single batch that the procedure declares with one uniqueidentifier
            // parameter. Every later statement ends up inside the procedure body, up to the final
            // RETURN.
            _commandLine += "       CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
            _commandLine += "            @PriceList_GUID uniqueidentifier\n";
            _commandLine += "            AS\n";
            // SET NOCOUNT ON suppresses the row-count messages after each SELECT, so the caller
            // receives only the result sets.
            _commandLine += "	        SET NOCOUNT ON \n";
            _commandLine += "        	\n";
            // This is the first of fifteen result sets. SQL Server returns them in statement
            // order, so inserting, removing or moving a SELECT shifts the position of every set
            // after it.
            _commandLine += "	        SELECT TreatmentCodeID,FullName, [Type] FROM TreatmentCode;\n";
            _commandLine += "			-- Material\n";
            _commandLine += "	        SELECT	MaterialRegisterGUID as MaterialGUID, \n";
            _commandLine += "					ArticleName as MaterialName, \n";
            // The left join keeps a material that has no treatment-code link, with
            // TreatmentCode_ID as NULL. A material linked to three codes appears as three rows,
            // one per code.
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            // Result sets two to six use the same query against MaterialRegister. They differ only
            // in the OpusArticleType value (1 to 5) and in the column aliases, so each set has its
            // own GUID and name column names.
            _commandLine += "			where OpusArticleType = 1\n";
            _commandLine += "\n";
            _commandLine += "			-- Liner\n";
            _commandLine += "			SELECT	MaterialRegisterGUID as LinerGUID, \n";
            _commandLine += "					ArticleName as LinerName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            // Liner rows are those with OpusArticleType 2. A row with a type outside 1–5 appears
            // in none of these five sets.
            _commandLine += "			where OpusArticleType = 2\n";
            _commandLine += "\n";
            _commandLine += "			-- Bonding\n";
            _commandLine += "	        SELECT	MaterialRegisterGUID as BondingGUID, \n";
            _commandLine += "					ArticleName as BondingName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            // Bonding rows are those with OpusArticleType 3, again one row per linked treatment
            // code.
            _commandLine += "			where OpusArticleType = 3\n";
            _commandLine += "\n";
            _commandLine += "			-- Etch\n";
            _commandLine += "	        SELECT	MaterialRegisterGUID as EtchGUID, \n";
            _commandLine += "					ArticleName as EtchName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            // Etch rows are those with OpusArticleType 4.
            _commandLine += "			where OpusArticleType = 4\n";
            _commandLine += "\n";
            // The sixth result set, aliased as Cement, takes OpusArticleType 5 and follows the
            // same join shape as the four before it.
            _commandLine += "	        SELECT	MaterialRegisterGUID as CementGUID, \n";
            _commandLine += "					ArticleName as CementName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "			where OpusArticleType = 5\n";
            _commandLine += "\n";
            // Sets seven and eight are plain lookup lists of treatment colours and measurements,
            // with no filter.
            _commandLine += "	        SELECT TreatmentColourID, ColourName FROM TreatmentColour;\n";
            _commandLine += "	        SELECT MeasurementID, MeasurementName FROM Measurement;\n";
            // The ninth set joins each price to its VAT name, its rate rows and its treatment-code
            // links. The rate columns Rate1–Rate4 and IsPerHour come from Prices, and the rest
            // come from Price or VAT.
            _commandLine += "			SELECT	lnkPriceTreatmentCode.TreatmentCode_ID, Price.PriceGUID, Price.TS_Price, Price.Business_ID, Price.Enterprise_ID, \n";
            _commandLine += "					VAT.VATName, Price.PriceGroup_ID, Price.ValidSurfaces, Price.ValidQuantities, Price.PriceName, Price.PriceCode, \n";
            _commandLine += "					Price.Description, Prices.Rate1, Prices.Rate2, Prices.Rate3, Prices.Rate4, Prices.IsPerHour, Price.VAT_ID \n";
            _commandLine += "			FROM	Price LEFT OUTER JOIN \n";
            // Because every join is a LEFT OUTER JOIN, a price with no VAT, rates or links still
            // appears with NULLs. A price with two Prices rows and three lnkPriceTreatmentCode
            // rows appears 2 × 3 = 6 times.
            _commandLine += "					VAT ON Price.VAT_ID = VAT.VATID LEFT OUTER JOIN \n";
            _commandLine += "					Prices ON Price.PriceGUID = Prices.Price_GUID LEFT OUTER JOIN \n";
            // In this version the statement ends here with no WHERE clause, so the set holds every
            // price row rather than only those of @PriceList_GUID. The 1332 version adds that
            // filter.
            _commandLine += "					lnkPriceTreatmentCode ON lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID; \n";
            // Sets ten to thirteen return the Prices, ICD10, VAT and lnkPriceTreatmentCode tables.
            // Prices, ICD10 and lnkPriceTreatmentCode are returned with SELECT *, so their column
            // lists follow the table definitions.
            _commandLine += "	        SELECT * FROM Prices;\n";
            _commandLine += "	        SELECT * FROM ICD10;\n";
            _commandLine += "	        SELECT VATID, VatName FROM VAT;\n";
            _commandLine += "	        select * from lnkPriceTreatmentCode;\n";
            _commandLine += "        	\n";
            // The fourteenth set lists insurances together with the name column. The inner join to
            // InsuranceRatesFi drops any insurance that has no rate row.
            _commandLine += "	        select InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, Description  from Insurance \n";
            _commandLine += "	        join InsuranceRatesFi on InsuranceRatesFI.Insurance_GUID = Insurance.InsuranceGUID\n";
            // Insurance rows are chosen by price lists with Type 2 that are both active and
            // default, not by @PriceList_GUID. An insurance with rate rows in two such lists
            // appears twice.
            _commandLine += "	        where PriceList_GUID in (select PriceListGUID  from PriceList where Type = 2 and Active = 1 and DefaultList = 1 )\n";
            // The Finland variant sorts insurances by their code.
            _commandLine += "	        order by Insurance.InsuranceCode\n";
            _commandLine += "\n";
            // The fifteenth and last set returns every price list of Type 1, whichever list was
            // passed in.
            _commandLine += "	        select * from PriceList where [Type] = 1;\n";
            _commandLine += "        	\n";
            _commandLine += "        	\n";
            // RETURN ends the procedure with a status of 0.
            _commandLine += "	        RETURN      \n";

            // The finished script is copied into the SP only after all appends. The SP's
            // CommandLine therefore holds the complete text, and _commandLine keeps a copy until
            // the next builder resets it.
            sp.CommandLine = _commandLine;

            return sp;
        }


        /// <summary>
        /// This attribute starts at 1330, where SelectRecordTextTablesFi1330 ends, and carries the
        /// Finland script on to build 1332.
        /// </summary>
        [OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus60, 1330, OPUS.Main.OpusBuild.Finland,
            OpusAppVer.Opus60, 1332)]
        public SP SelectRecordTextTablesFi1332()
        {
            // The constructor's build pair, 1330 and 1332, must match the attribute above.
            SP sp =
                new SP("SelectRecordTextTables", OpusAppVer.Opus60, 1330, "",
                OpusAppVer.Opus60, 1332);

            // _commandLine is reset here as well, so this script does not append to the text of
            // the Finland 1330 builder.
            _commandLine = "";
            _commandLine += "       CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
            _commandLine += "            @PriceList_GUID uniqueidentifier\n";
            _commandLine += "            AS\n";
            _commandLine += "	        SET NOCOUNT ON \n";
            _commandLine += "        	\n";
            // Apart from the price query, the fifteen result sets are the same in order and shape
            // as the Finland 1330 script.
            _commandLine += "	        SELECT TreatmentCodeID,FullName, [Type] FROM TreatmentCode;\n";
            _commandLine += "			-- Material\n";
            _commandLine += "	        SELECT	MaterialRegisterGUID as MaterialGUID, \n";
            _commandLine += "					ArticleName as MaterialName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "			where OpusArticleType = 1\n";
            _commandLine += "\n";
            _commandLine += "			-- Liner\n";
            _commandLine += "			SELECT	MaterialRegisterGUID as LinerGUID, \n";
            _commandLine += "					ArticleName as LinerName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "			where OpusArticleType = 2\n";
            _commandLine += "\n";
            _commandLine += "			-- Bonding\n";
            _commandLine += "	        SELECT	MaterialRegisterGUID as BondingGUID, \n";
            _commandLine += "					ArticleName as BondingName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "			where OpusArticleType = 3\n";
            _commandLine += "\n";
            _commandLine += "			-- Etch\n";
            _commandLine += "	        SELECT	MaterialRegisterGUID as EtchGUID, \n";
            _commandLine += "					ArticleName as EtchName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "			where OpusArticleType = 4\n";
            _commandLine += "\n";
            _commandLine += "	        SELECT	MaterialRegisterGUID as CementGUID, \n";
            _commandLine += "					ArticleName as CementName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "			where OpusArticleType = 5\n";
            _commandLine += "\n";
            _commandLine += "	        SELECT TreatmentColourID, ColourName FROM TreatmentColour;\n";
            _commandLine += "	        SELECT MeasurementID, MeasurementName FROM Measurement;\n";
            // The column list and the four outer joins match the 1330 version. A price still
            // appears once per combination of its Prices rows and treatment-code links.
            _commandLine += "			SELECT	lnkPriceTreatmentCode.TreatmentCode_ID, Price.PriceGUID, Price.TS_Price, Price.Business_ID, Price.Enterprise_ID, \n";
            _commandLine += "					VAT.VATName, Price.PriceGroup_ID, Price.ValidSurfaces, Price.ValidQuantities, Price.PriceName, Price.PriceCode, \n";
            _commandLine += "					Price.Description, Prices.Rate1, Prices.Rate2, Prices.Rate3, Prices.Rate4, Prices.IsPerHour, Price.VAT_ID \n";
            _commandLine += "			FROM	Price LEFT OUTER JOIN \n";
            _commandLine += "					VAT ON Price.VAT_ID = VAT.VATID LEFT OUTER JOIN \n";
            _commandLine += "					Prices ON Price.PriceGUID = Prices.Price_GUID LEFT OUTER JOIN \n";
            // The semicolon has moved from this line to the WHERE line, so the join and the filter
            // form one statement.
            _commandLine += "					lnkPriceTreatmentCode ON lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID \n";
            // This is the only change from 1330. The ninth set is now limited to rows whose
            // PriceList_GUID equals the procedure's parameter, and a NULL argument matches no
            // rows.
            _commandLine += "					WHERE PriceList_GUID = @PriceList_GUID ; \n";
            // Sets ten to thirteen are still unfiltered and return every row of their tables,
            // whatever price list was passed.
            _commandLine += "	        SELECT * FROM Prices;\n";
            _commandLine += "	        SELECT * FROM ICD10;\n";
            _commandLine += "	        SELECT VATID, VatName FROM VAT;\n";
            _commandLine += "	        select * from lnkPriceTreatmentCode;\n";
            _commandLine += "        	\n";
            // The Finland insurance query is unchanged from 1330: it still includes InsuranceName,
            // joins InsuranceRatesFi and sorts by InsuranceCode.
            _commandLine += "	        select InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, Description  from Insurance \n";
            _commandLine += "	        join InsuranceRatesFi on InsuranceRatesFI.Insurance_GUID = Insurance.InsuranceGUID\n";
            _commandLine += "	        where PriceList_GUID in (select PriceListGUID  from PriceList where Type = 2 and Active = 1 and DefaultList = 1 )\n";
            _commandLine += "	        order by Insurance.InsuranceCode\n";
            _commandLine += "\n";
            // The last set again returns all price lists of Type 1.
            _commandLine += "	        select * from PriceList where [Type] = 1;\n";
            _commandLine += "        	\n";
            _commandLine += "        	\n";
            _commandLine += "	        RETURN      \n";

            // As before, the SP receives the finished text after the final RETURN line has been
            // appended.
            sp.CommandLine = _commandLine;

            return sp;
        }


        /// <summary>
        /// This is the first Norway step, from 1284 to 1286, marked with the Norway build. It
        /// starts at the same build number as the first Finland step, and the build marker keeps
        /// the two apart.
        /// </summary>
        [OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus60, 1284, 
            OPUS.Main.OpusBuild.Norway, OpusAppVer.Opus60, 1286)]
            public SP SelectRecordTextTablesNo1286()
        {
            // The constructor's 1284/1286 pair repeats the attribute's.
            // SelectRecordTextTablesNo1330 starts at 1286.
            SP sp =
                new SP("SelectRecordTextTables", OpusAppVer.Opus60, 1284, "",
                OpusAppVer.Opus60, 1286);

            // _commandLine is reset before the Norway text is appended.
            _commandLine = "";
            _commandLine += "       CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
            _commandLine += "            @PriceList_GUID uniqueidentifier\n";
            _commandLine += "            AS\n";
            _commandLine += "	        SET NOCOUNT ON \n";
            _commandLine += "        	\n";
            // The first thirteen result sets match the Finland 1330 script, including the
            // unfiltered price query. Only the insurance set differs.
            _commandLine += "	        SELECT TreatmentCodeID,FullName, [Type] FROM TreatmentCode;\n";
            _commandLine += "\n";
            _commandLine += "			-- Material\n";
            _commandLine += "	        SELECT	MaterialRegisterGUID as MaterialGUID, \n";
            _commandLine += "					ArticleName as MaterialName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "			where OpusArticleType = 1\n";
            _commandLine += "\n";
            _commandLine += "			-- Liner\n";
            _commandLine += "			SELECT	MaterialRegisterGUID as LinerGUID, \n";
            _commandLine += "					ArticleName as LinerName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "			where OpusArticleType = 2\n";
            _commandLine += "\n";
            _commandLine += "			-- Bonding\n";
            _commandLine += "	        SELECT	MaterialRegisterGUID as BondingGUID, \n";
            _commandLine += "					ArticleName as BondingName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "			where OpusArticleType = 3\n";
            _commandLine += "\n";
            _commandLine += "			-- Etch\n";
            _commandLine += "	        SELECT	MaterialRegisterGUID as EtchGUID, \n";
            _commandLine += "					ArticleName as EtchName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "			where OpusArticleType = 4\n";
            _commandLine += "\n";
            _commandLine += "	        SELECT	MaterialRegisterGUID as CementGUID, \n";
            _commandLine += "					ArticleName as CementName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "			where OpusArticleType = 5\n";
            _commandLine += "\n";
            _commandLine += "	        SELECT TreatmentColourID, ColourName FROM TreatmentColour;\n";
            _commandLine += "	        SELECT MeasurementID, MeasurementName FROM Measurement;\n";
            // There is no WHERE here either, so the ninth set covers every price, and a price row
            // repeats for each pairing of rate and link rows.
            _commandLine += "			SELECT	lnkPriceTreatmentCode.TreatmentCode_ID, Price.PriceGUID, Price.TS_Price, Price.Business_ID, Price.Enterprise_ID, \n";
            _commandLine += "					VAT.VATName, Price.PriceGroup_ID, Price.ValidSurfaces, Price.ValidQuantities, Price.PriceName, Price.PriceCode, \n";
            _commandLine += "					Price.Description, Prices.Rate1, Prices.Rate2, Prices.Rate3, Prices.Rate4, Prices.IsPerHour, Price.VAT_ID \n";
            _commandLine += "			FROM	Price LEFT OUTER JOIN \n";
            _commandLine += "					VAT ON Price.VAT_ID = VAT.VATID LEFT OUTER JOIN \n";
            _commandLine += "					Prices ON Price.PriceGUID = Prices.Price_GUID LEFT OUTER JOIN \n";
            _commandLine += "					lnkPriceTreatmentCode ON lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID; \n";
            _commandLine += "	        SELECT * FROM Prices;\n";
            _commandLine += "	        SELECT * FROM ICD10;\n";
            _commandLine += "	        SELECT VATID, VatName FROM VAT;\n";
            _commandLine += "	        select * from lnkPriceTreatmentCode;\n";
            _commandLine += "        	\n";
            // The Norway insurance set has no InsuranceName column and joins InsuranceRatesNo
            // instead of the Finland rates table. A reader of this set therefore sees one column
            // fewer than in the Finland scripts.
            _commandLine += "	        select InsuranceGUID, TS_Insurance, InsuranceCode, Description  from Insurance \n";
            _commandLine += "	        join InsuranceRatesNo on InsuranceRatesNo.Insurance_GUID = Insurance.InsuranceGUID\n";
            // The price-list filter is the same as Finland's: only active, default lists of Type
            // 2. An insurance without a matching InsuranceRatesNo row is dropped by the inner
            // join.
            _commandLine += "	        where PriceList_GUID in (select PriceListGUID  from PriceList where Type = 2 and Active = 1 and DefaultList = 1 )\n";
            // Norway sorts by the SortIndex column of the rates table rather than by insurance
            // code. If several rows share a SortIndex, their relative order is not fixed.
            _commandLine += "	        order by InsuranceRatesNo.SortIndex\n";
            _commandLine += "\n";
            // The fifteenth set returns the Type 1 price lists, as in every other version.
            _commandLine += "	        select * from PriceList where [Type] = 1;\n";
            _commandLine += "        	\n";
            _commandLine += "        	\n";
            _commandLine += "	        RETURN      \n";

            sp.CommandLine = _commandLine;

            // The returned SP holds this Norway 1286 script.
            return sp;
        }

        /// <summary>
        /// This is the second Norway step, from 1286 to 1330, and it ends on the same build number
        /// as the first Finland step.
        /// </summary>
        [OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus60, 1286,
            OPUS.Main.OpusBuild.Norway, OpusAppVer.Opus60, 1330)]
        public SP SelectRecordTextTablesNo1330()
        {
            // The constructor's 1286/1330 pair must stay in step with the attribute.
            SP sp =
                new SP("SelectRecordTextTables", OpusAppVer.Opus60, 1286, "",
                OpusAppVer.Opus60, 1330);

            _commandLine = "";
            // Unlike the other three scripts, CREATE PROCEDURE starts this line with no leading
            // spaces. The SQL is unaffected because whitespace before it is insignificant.
            _commandLine += "CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
            _commandLine += "            @PriceList_GUID uniqueidentifier\n";
            _commandLine += "            AS\n";
            _commandLine += "	        SET NOCOUNT ON \n";
            _commandLine += "        	\n";
            // The result-set order and the first thirteen queries are the same as in
            // SelectRecordTextTablesNo1286.
            _commandLine += "	        SELECT TreatmentCodeID,FullName, [Type] FROM TreatmentCode;\n";
            _commandLine += "\n";
            _commandLine += "			-- Material\n";
            _commandLine += "	        SELECT	MaterialRegisterGUID as MaterialGUID, \n";
            _commandLine += "					ArticleName as MaterialName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "			where OpusArticleType = 1\n";
            _commandLine += "\n";
            _commandLine += "			-- Liner\n";
            _commandLine += "			SELECT	MaterialRegisterGUID as LinerGUID, \n";
            _commandLine += "					ArticleName as LinerName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "			where OpusArticleType = 2\n";
            _commandLine += "\n";
            _commandLine += "			-- Bonding\n";
            _commandLine += "	        SELECT	MaterialRegisterGUID as BondingGUID, \n";
            _commandLine += "					ArticleName as BondingName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "			where OpusArticleType = 3\n";
            _commandLine += "\n";
            _commandLine += "			-- Etch\n";
            _commandLine += "	        SELECT	MaterialRegisterGUID as EtchGUID, \n";
            _commandLine += "					ArticleName as EtchName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "			where OpusArticleType = 4\n";
            _commandLine += "\n";
            _commandLine += "	        SELECT	MaterialRegisterGUID as CementGUID, \n";
            _commandLine += "					ArticleName as CementName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "			where OpusArticleType = 5\n";
            _commandLine += "\n";
            _commandLine += "	        SELECT TreatmentColourID, ColourName FROM TreatmentColour;\n";
            _commandLine += "	        SELECT MeasurementID, MeasurementName FROM Measurement;\n";
            _commandLine += "			SELECT	lnkPriceTreatmentCode.TreatmentCode_ID, Price.PriceGUID, Price.TS_Price, Price.Business_ID, Price.Enterprise_ID, \n";
            _commandLine += "					VAT.VATName, Price.PriceGroup_ID, Price.ValidSurfaces, Price.ValidQuantities, Price.PriceName, Price.PriceCode, \n";
            _commandLine += "					Price.Description, Prices.Rate1, Prices.Rate2, Prices.Rate3, Prices.Rate4, Prices.IsPerHour, Price.VAT_ID \n";
            _commandLine += "			FROM	Price LEFT OUTER JOIN \n";
            _commandLine += "					VAT ON Price.VAT_ID = VAT.VATID LEFT OUTER JOIN \n";
            _commandLine += "					Prices ON Price.PriceGUID = Prices.Price_GUID LEFT OUTER JOIN \n";
            // The price query is still unfiltered in this Norway version, unlike Finland 1332.
            _commandLine += "					lnkPriceTreatmentCode ON lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID; \n";
            _commandLine += "	        SELECT * FROM Prices;\n";
            _commandLine += "	        SELECT * FROM ICD10;\n";
            _commandLine += "	        SELECT VATID, VatName FROM VAT;\n";
            _commandLine += "	        select * from lnkPriceTreatmentCode;\n";
            _commandLine += "        	\n";
            // The insurance set now also returns six columns from InsuranceRatesNo, from RateLow
            // through InsuranceType. A reader of this set sees those columns after Description,
            // and [Description] is bracketed.
            _commandLine += "	        select InsuranceGUID, TS_Insurance, InsuranceCode, [Description], InsuranceRatesNo.RateLow, InsuranceRatesNo.Rate, InsuranceRatesNo.RateHigh, InsuranceRatesNo.RateHour, InsuranceRatesNo.Amount, InsuranceRatesNo.InsuranceType  from Insurance \n";
            // The inner join means each insurance appears once per matching InsuranceRatesNo row,
            // so each row carries one set of rate values.
            _commandLine += "	        join InsuranceRatesNo on InsuranceRatesNo.Insurance_GUID = Insurance.InsuranceGUID\n";
            _commandLine += "	        where PriceList_GUID in (select PriceListGUID  from PriceList where Type = 2 and Active = 1 and DefaultList = 1 )\n";
            // The ordering by SortIndex is kept from the 1286 Norway script.
            _commandLine += "	        order by InsuranceRatesNo.SortIndex\n";
            _commandLine += "\n";
            // The last set is unchanged: all price lists of Type 1.
            _commandLine += "	        select * from PriceList where [Type] = 1;\n";
            _commandLine += "        	\n";
            _commandLine += "        	\n";
            // RETURN is the final line here, with no trailing spaces.
            _commandLine += "	        RETURN\n";
            // The script is copied into the SP directly after the last append, and the method
            // returns it as the Norway 1330 version.
            sp.CommandLine = _commandLine;

            return sp;
        }
        #endregion STOREDPROCEDURES
    }
}
