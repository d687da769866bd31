/*
 * Builds the T-SQL text of CREATE PROCEDURE statements and returns each one inside an SP object:
 * three builders for SelectRecordTextTables and one for SelectBookingByID. Each method clears the
 * shared _commandLine field, appends the statement line by line, copies the finished text into
 * sp.CommandLine and returns sp, so the field ends up holding the text of whichever builder ran
 * last. Before building, the SelectRecordTextTables builders read DB.CurrentBuild to pick a
 * country insurance rate table, its extra columns and an optional ORDER BY. Those strings are then
 * spliced into the insurance query. No SQL is executed here; the methods only assemble text.
 */
using System;
using OPUS.BusinessLogic;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// Tags the first SelectRecordTextTables builder with the procedure name and two
        /// version/number pairs. Its closing pair, Opus71 and 2192, is the opening pair of the next
        /// builder's attribute, and that builder's closing 2767 opens the third, so the three
        /// attributes form an unbroken chain.
        /// </summary>
        [OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus60, 1332, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2192)]
        public SP SelectRecordTextTablesNo2192()
        {
            // The SP is created before any text exists; the statement is attached through
            // CommandLine only after the last line has been appended.
            SP sp = new SP("SelectRecordTextTables", OpusAppVer.Opus60, 1512, "", OpusAppVer.Opus71, 2192);
            // These strings stay empty unless the switch below matches the current build, and they
            // are pasted into the insurance query as raw SQL text.
            string tableName = "";
            // customFields must end with a comma and a space, because the Active CASE column is
            // appended straight after it; without that separator the last field and CASE would run
            // together.
            string customFields = "";
            // customOrder is appended after the join condition as a line of its own, so when set
            // it must be a whole ORDER BY clause; left empty, the insurance rows come back in no
            // stated order.
            string customOrder = "";


            // Only the listed builds set the strings. Any other DB.CurrentBuild value, General
            // included, leaves all three empty, and the insurance query is then emitted with no
            // table name before .Insurance_GUID.
            switch(DB.CurrentBuild)
            {
                // InternalSweden and Sweden share one case, so both use InsuranceRatesSe and the
                // same five columns.
                case OpusBuild.InternalSweden:
                case OpusBuild.Sweden:
                    tableName = "InsuranceRatesSe";
                    customFields = @"InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
                    customOrder = @"";
                    break;
                case OpusBuild.InternalNorway:
                case OpusBuild.Norway:
                    tableName = "InsuranceRatesNo";
                    // The Norwegian column list qualifies the rate columns with InsuranceRatesNo
                    // and leaves out InsuranceName, unlike the other three branches, which all
                    // select the same five Insurance columns.
                    customFields = @"InsuranceGUID, TS_Insurance, InsuranceCode, [Description], InsuranceRatesNo.RateLow, InsuranceRatesNo.Rate, InsuranceRatesNo.RateHigh, InsuranceRatesNo.RateHour, InsuranceRatesNo.Amount, InsuranceRatesNo.InsuranceType, ";
                    // Only this branch orders its rows, by the joined rate row's SortIndex.
                    // Insurances with no matching rate row have a null SortIndex, which SQL Server
                    // places first in ascending order.
                    customOrder = @"		ORDER BY InsuranceRatesNo.SortIndex;";
                    break;
                // Iceland and Finland each have a single case and reuse the Swedish column list;
                // only the table name differs.
                case OpusBuild.Iceland:
                    tableName = "InsuranceRatesIs";
                    customFields = @"InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
                    customOrder = @"";
                    break;
                case OpusBuild.Finland:
                    tableName = "InsuranceRatesFi";
                    customFields = @"InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
                    customOrder = @"";
                    break;

            }
            // Reset first, because _commandLine is shared by every builder shown here and still
            // holds the text from the previous call.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
            // A caller must supply both GUIDs. @PriceList_GUID filters the two price queries, and
            // @InsuranceList_GUID selects which rate rows join in the insurance query.
            _commandLine += "		@PriceList_GUID uniqueidentifier,\n";
            _commandLine += "		@InsuranceList_GUID uniqueidentifier\n";
            _commandLine += "		AS\n";
            // SET NOCOUNT ON suppresses the row-count message after each SELECT, so the caller
            // receives only the result sets.
            _commandLine += "		SET NOCOUNT ON \n";
            _commandLine += "\n";
            // Each SELECT that follows returns one result set, sixteen in all, in the order
            // written. Moving or inserting a SELECT shifts the position of every later set.
            _commandLine += "		SELECT	TreatmentCodeID,FullName, [Type] \n";
            _commandLine += "		FROM		TreatmentCode;\n";
            _commandLine += "\n";
            _commandLine += "			-- Material\n";
            // The five MaterialRegister queries differ only in the OpusArticleType value and in
            // their aliases, which give each result set its own GUID and name column names. The
            // left join keeps a material that has no treatment code link, with a null
            // TreatmentCode_ID, and repeats a material once for each linked code.
            _commandLine += "		SELECT	MaterialRegisterGUID as MaterialGUID, ArticleName as MaterialName, TreatmentCode_ID \n";
            _commandLine += "		FROM		MaterialRegister left join \n";
            _commandLine += "				lnkMaterialTreatmentCode on \n";
            _commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            // Rows whose OpusArticleType is outside 1 to 5 appear in none of the five material
            // sets.
            _commandLine += "		WHERE	OpusArticleType = 1\n";
            _commandLine += "\n";
            _commandLine += "			-- Liner\n";
            _commandLine += "		SELECT	MaterialRegisterGUID as LinerGUID, ArticleName as LinerName, TreatmentCode_ID \n";
            _commandLine += "		FROM		MaterialRegister left join \n";
            _commandLine += "				lnkMaterialTreatmentCode on \n";
            _commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "		WHERE	OpusArticleType = 2\n";
            _commandLine += "\n";
            _commandLine += "			-- Bonding\n";
            _commandLine += "		SELECT	MaterialRegisterGUID as BondingGUID, ArticleName as BondingName, TreatmentCode_ID \n";
            _commandLine += "		FROM		MaterialRegister left join \n";
            _commandLine += "				lnkMaterialTreatmentCode on \n";
            _commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "		WHERE	OpusArticleType = 3\n";
            _commandLine += "\n";
            _commandLine += "			-- Etch\n";
            _commandLine += "		SELECT	MaterialRegisterGUID as EtchGUID, ArticleName as EtchName, TreatmentCode_ID \n";
            _commandLine += "		FROM		MaterialRegister left join \n";
            _commandLine += "				lnkMaterialTreatmentCode on \n";
            _commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "		WHERE	OpusArticleType = 4\n";
            _commandLine += "\n";
            // Type 5 uses Cement aliases; like the four sets before it, it ignores both
            // parameters.
            _commandLine += "		SELECT	MaterialRegisterGUID as CementGUID, ArticleName as CementName, TreatmentCode_ID \n";
            _commandLine += "		FROM		MaterialRegister left join \n";
            _commandLine += "				lnkMaterialTreatmentCode on \n";
            _commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "		WHERE	OpusArticleType = 5\n";
            _commandLine += "\n";
            // TreatmentColour and Measurement are returned whole, as ID and name pairs.
            _commandLine += "		SELECT 	TreatmentColourID, ColourName \n";
            _commandLine += "		FROM		TreatmentColour;\n";
            _commandLine += "\n";
            _commandLine += "		SELECT 	MeasurementID, MeasurementName \n";
            _commandLine += "		FROM		Measurement;\n";
            _commandLine += "\n";
            // Price is left-joined to VAT, Prices and lnkPriceTreatmentCode. A price with no VAT
            // row, rate row or link still appears, with nulls in those columns. A price with two
            // Prices rows and three links appears six times, once per combination.
            _commandLine += "		SELECT	lnkPriceTreatmentCode.TreatmentCode_ID, Price.PriceGUID, Price.TS_Price, Price.Business_ID, Price.Enterprise_ID, \n";
            _commandLine += "				VAT.VATName, Price.PriceGroup_ID, Price.ValidSurfaces, Price.ValidQuantities, Price.PriceName, Price.PriceCode, \n";
            _commandLine += "				Price.Description, Prices.Rate1, Prices.Rate2, Prices.Rate3, Prices.Rate4, Prices.IsPerHour, Price.VAT_ID \n";
            _commandLine += "		FROM		Price LEFT OUTER JOIN \n";
            _commandLine += "				VAT ON \n";
            _commandLine += "				Price.VAT_ID = VAT.VATID LEFT OUTER JOIN \n";
            _commandLine += "				Prices ON \n";
            _commandLine += "				Price.PriceGUID = Prices.Price_GUID LEFT OUTER JOIN \n";
            _commandLine += "				lnkPriceTreatmentCode ON \n";
            _commandLine += "				lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID \n";
            // If no row matches @PriceList_GUID, this set is empty, but every later set is still
            // returned.
            _commandLine += "		WHERE 	PriceList_GUID = @PriceList_GUID ; \n";
            _commandLine += "\n";
            // Returns every column of the list's Prices rows on their own, without the joins used
            // above.
            _commandLine += "		SELECT * \n";
            _commandLine += "		FROM		Prices\n";
            _commandLine += "		WHERE 	PriceList_GUID = @PriceList_GUID;\n";
            _commandLine += "\n";
            // ICD10, VAT and the whole lnkPriceTreatmentCode table are returned without any
            // filter, so these sets do not depend on either parameter.
            _commandLine += "		SELECT * \n";
            _commandLine += "		FROM		ICD10;\n";
            _commandLine += "\n";
            _commandLine += "		SELECT 	VATID, VatName \n";
            _commandLine += "		FROM		VAT;\n";
            _commandLine += "\n";
            _commandLine += "		SELECT * \t\n";
            _commandLine += "		FROM		lnkPriceTreatmentCode;\n";
            _commandLine += "        	\n";
            // The column list comes from the switch: rate columns for the Norwegian build,
            // InsuranceName and Description for the others.
            _commandLine += "		SELECT	" + customFields + "\n";
            // Active is 1 when a rate row joined for that insurance and 0 when none did, because
            // the CASE tests the joined table's Insurance_GUID.
            _commandLine += "				CASE WHEN "+ tableName + ".Insurance_GUID is null THEN 0 ELSE 1 END AS Active " + "\n";
            // Every Insurance row is returned, because the list test sits in the ON clause of a
            // left join rather than in a WHERE. An insurance without a rate row in
            // @InsuranceList_GUID comes back with Active 0 and null rate columns.
            _commandLine += "		FROM		Insurance left join \n";
            _commandLine += "				"+ tableName +" on " + "\n";
            _commandLine += "				"+ tableName + ".Insurance_GUID = Insurance.InsuranceGUID AND PriceList_GUID = @InsuranceList_GUID"+ "\n";
            // customOrder is appended after the join so that the ORDER BY closes this statement;
            // when it is empty, only a newline is added.
            _commandLine += customOrder + "\n";
            _commandLine += "\n";
            // The last two sets hold all price lists of Type 1 and of Type 2, whatever the
            // parameters.
            _commandLine += "		SELECT * FROM PriceList WHERE [Type] = 1;\n";
            _commandLine += "\n";
            _commandLine += "		SELECT * FROM PriceList where [Type] = 2;\n";
            _commandLine += "        	\n";
            // RETURN with no value ends the procedure with status 0, after all sixteen result sets
            // have been sent.
            _commandLine += "		RETURN\n";

            // Strings are immutable in C#, so later appends to _commandLine by another builder do
            // not change the text already stored in this SP.
            sp.CommandLine = _commandLine;

            return sp;
        }


        /// <summary>
        /// The second builder produces the same text as the first, except for an insurance code
        /// filter added to the join condition.
        /// </summary>
        [OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus71, 2192, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2767)]
        public SP SelectRecordTextTablesNo2767()
        {
            SP sp = new SP("SelectRecordTextTables", OpusAppVer.Opus71, 2192, "", OpusAppVer.Opus71, 2767);
            string tableName = "";
            string customFields = "";
            string customOrder = "";


            // Same build-to-table mapping as the first builder.
            switch (DB.CurrentBuild)
            {
                case OpusBuild.InternalSweden:
                case OpusBuild.Sweden:
                    tableName = "InsuranceRatesSe";
                    customFields = @"InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
                    customOrder = @"";
                    break;
                case OpusBuild.InternalNorway:
                case OpusBuild.Norway:
                    tableName = "InsuranceRatesNo";
                    customFields = @"InsuranceGUID, TS_Insurance, InsuranceCode, [Description], InsuranceRatesNo.RateLow, InsuranceRatesNo.Rate, InsuranceRatesNo.RateHigh, InsuranceRatesNo.RateHour, InsuranceRatesNo.Amount, InsuranceRatesNo.InsuranceType, ";
                    customOrder = @"		ORDER BY InsuranceRatesNo.SortIndex;";
                    break;
                case OpusBuild.Iceland:
                    tableName = "InsuranceRatesIs";
                    customFields = @"InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
                    customOrder = @"";
                    break;
                case OpusBuild.Finland:
                    tableName = "InsuranceRatesFi";
                    customFields = @"InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
                    customOrder = @"";
                    break;

            }
            // Cleared for the same reason as in the first builder, then rebuilt with an identical
            // header and parameter list.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
            _commandLine += "		@PriceList_GUID uniqueidentifier,\n";
            _commandLine += "		@InsuranceList_GUID uniqueidentifier\n";
            _commandLine += "		AS\n";
            _commandLine += "		SET NOCOUNT ON \n";
            _commandLine += "\n";
            _commandLine += "		SELECT	TreatmentCodeID,FullName, [Type] \n";
            _commandLine += "		FROM		TreatmentCode;\n";
            _commandLine += "\n";
            _commandLine += "			-- Material\n";
            _commandLine += "		SELECT	MaterialRegisterGUID as MaterialGUID, ArticleName as MaterialName, TreatmentCode_ID \n";
            _commandLine += "		FROM		MaterialRegister left join \n";
            _commandLine += "				lnkMaterialTreatmentCode on \n";
            _commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "		WHERE	OpusArticleType = 1\n";
            _commandLine += "\n";
            _commandLine += "			-- Liner\n";
            _commandLine += "		SELECT	MaterialRegisterGUID as LinerGUID, ArticleName as LinerName, TreatmentCode_ID \n";
            _commandLine += "		FROM		MaterialRegister left join \n";
            _commandLine += "				lnkMaterialTreatmentCode on \n";
            _commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "		WHERE	OpusArticleType = 2\n";
            _commandLine += "\n";
            _commandLine += "			-- Bonding\n";
            _commandLine += "		SELECT	MaterialRegisterGUID as BondingGUID, ArticleName as BondingName, TreatmentCode_ID \n";
            _commandLine += "		FROM		MaterialRegister left join \n";
            _commandLine += "				lnkMaterialTreatmentCode on \n";
            _commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "		WHERE	OpusArticleType = 3\n";
            _commandLine += "\n";
            _commandLine += "			-- Etch\n";
            _commandLine += "		SELECT	MaterialRegisterGUID as EtchGUID, ArticleName as EtchName, TreatmentCode_ID \n";
            _commandLine += "		FROM		MaterialRegister left join \n";
            _commandLine += "				lnkMaterialTreatmentCode on \n";
            _commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "		WHERE	OpusArticleType = 4\n";
            _commandLine += "\n";
            _commandLine += "		SELECT	MaterialRegisterGUID as CementGUID, ArticleName as CementName, TreatmentCode_ID \n";
            _commandLine += "		FROM		MaterialRegister left join \n";
            _commandLine += "				lnkMaterialTreatmentCode on \n";
            _commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "		WHERE	OpusArticleType = 5\n";
            _commandLine += "\n";
            _commandLine += "		SELECT 	TreatmentColourID, ColourName \n";
            _commandLine += "		FROM		TreatmentColour;\n";
            _commandLine += "\n";
            _commandLine += "		SELECT 	MeasurementID, MeasurementName \n";
            _commandLine += "		FROM		Measurement;\n";
            _commandLine += "\n";
            _commandLine += "		SELECT	lnkPriceTreatmentCode.TreatmentCode_ID, Price.PriceGUID, Price.TS_Price, Price.Business_ID, Price.Enterprise_ID, \n";
            _commandLine += "				VAT.VATName, Price.PriceGroup_ID, Price.ValidSurfaces, Price.ValidQuantities, Price.PriceName, Price.PriceCode, \n";
            _commandLine += "				Price.Description, Prices.Rate1, Prices.Rate2, Prices.Rate3, Prices.Rate4, Prices.IsPerHour, Price.VAT_ID \n";
            _commandLine += "		FROM		Price LEFT OUTER JOIN \n";
            _commandLine += "				VAT ON \n";
            _commandLine += "				Price.VAT_ID = VAT.VATID LEFT OUTER JOIN \n";
            _commandLine += "				Prices ON \n";
            _commandLine += "				Price.PriceGUID = Prices.Price_GUID LEFT OUTER JOIN \n";
            _commandLine += "				lnkPriceTreatmentCode ON \n";
            _commandLine += "				lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID \n";
            _commandLine += "		WHERE 	PriceList_GUID = @PriceList_GUID ; \n";
            _commandLine += "\n";
            _commandLine += "		SELECT * \n";
            _commandLine += "		FROM		Prices\n";
            _commandLine += "		WHERE 	PriceList_GUID = @PriceList_GUID;\n";
            _commandLine += "\n";
            _commandLine += "		SELECT * \n";
            _commandLine += "		FROM		ICD10;\n";
            _commandLine += "\n";
            _commandLine += "		SELECT 	VATID, VatName \n";
            _commandLine += "		FROM		VAT;\n";
            _commandLine += "\n";
            _commandLine += "		SELECT * \t\n";
            _commandLine += "		FROM		lnkPriceTreatmentCode;\n";
            _commandLine += "        	\n";
            // The splice points are unchanged; the new filter line goes between the join condition
            // and customOrder, so a Norwegian ORDER BY still ends the statement.
            _commandLine += "		SELECT	" + customFields + "\n";
            _commandLine += "				CASE WHEN " + tableName + ".Insurance_GUID is null THEN 0 ELSE 1 END AS Active " + "\n";
            _commandLine += "		FROM		Insurance left join \n";
            _commandLine += "				" + tableName + " on " + "\n";
            _commandLine += "				" + tableName + ".Insurance_GUID = Insurance.InsuranceGUID AND PriceList_GUID = @InsuranceList_GUID" + "\n";
            // The four codes are excluded inside the ON clause, so those insurances are still
            // returned, always with Active 0 and null rate columns, even when @InsuranceList_GUID
            // has a rate row for them. InsuranceCode is compared with these as text, so only exact
            // string matches are excluded.
            _commandLine += "		AND (NOT Insurance.InsuranceCode IN('50110','50115','50120','50130')) \n";
            _commandLine += customOrder + "\n";
            _commandLine += "\n";
            _commandLine += "		SELECT * FROM PriceList WHERE [Type] = 1;\n";
            _commandLine += "\n";
            _commandLine += "		SELECT * FROM PriceList where [Type] = 2;\n";
            _commandLine += "        	\n";
            _commandLine += "		RETURN\n";

            sp.CommandLine = _commandLine;

            return sp;
        }

        [OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus71, 2767, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2911)]
        public SP SelectRecordTextTables2911()
        {
            // The SP repeats the attribute's two pairs, Opus71 with 2767 and Opus71 with 2911.
            SP sp = new SP("SelectRecordTextTables", OpusAppVer.Opus71, 2767, "", OpusAppVer.Opus71, 2911);
            string tableName = "";
            string customFields = "";
            string customOrder = "";


            // The switch is unchanged. Further down, tableName also decides whether the @BehDato
            // test is emitted.
            switch (DB.CurrentBuild)
            {
                case OpusBuild.InternalSweden:
                case OpusBuild.Sweden:
                    tableName = "InsuranceRatesSe";
                    customFields = @"InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
                    customOrder = @"";
                    break;
                case OpusBuild.InternalNorway:
                case OpusBuild.Norway:
                    tableName = "InsuranceRatesNo";
                    customFields = @"InsuranceGUID, TS_Insurance, InsuranceCode, [Description], InsuranceRatesNo.RateLow, InsuranceRatesNo.Rate, InsuranceRatesNo.RateHigh, InsuranceRatesNo.RateHour, InsuranceRatesNo.Amount, InsuranceRatesNo.InsuranceType, ";
                    // The date test further down checks this exact string, not the build value, so
                    // renaming the table here would silently drop that test.
                    customOrder = @"		ORDER BY InsuranceRatesNo.SortIndex;";
                    break;
                case OpusBuild.Iceland:
                    tableName = "InsuranceRatesIs";
                    customFields = @"InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
                    customOrder = @"";
                    break;
                case OpusBuild.Finland:
                    tableName = "InsuranceRatesFi";
                    customFields = @"InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
                    customOrder = @"";
                    break;

            }
            // This header differs from the two earlier ones only in the extra @BehDato parameter.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
            _commandLine += "		@PriceList_GUID uniqueidentifier,\n";
            _commandLine += "		@InsuranceList_GUID uniqueidentifier\n";
            // The leading comma continues the parameter list. @BehDato has no default, so every
            // caller of this procedure must pass it, even on builds whose text never reads it.
            _commandLine += "		,@BehDato varchar(10)\n";
            _commandLine += "		AS\n";
            _commandLine += "		SET NOCOUNT ON \n";
            _commandLine += "\n";
            _commandLine += "		SELECT	TreatmentCodeID,FullName, [Type] \n";
            _commandLine += "		FROM		TreatmentCode;\n";
            _commandLine += "\n";
            _commandLine += "			-- Material\n";
            _commandLine += "		SELECT	MaterialRegisterGUID as MaterialGUID, ArticleName as MaterialName, TreatmentCode_ID \n";
            _commandLine += "		FROM		MaterialRegister left join \n";
            _commandLine += "				lnkMaterialTreatmentCode on \n";
            _commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "		WHERE	OpusArticleType = 1\n";
            _commandLine += "\n";
            _commandLine += "			-- Liner\n";
            _commandLine += "		SELECT	MaterialRegisterGUID as LinerGUID, ArticleName as LinerName, TreatmentCode_ID \n";
            _commandLine += "		FROM		MaterialRegister left join \n";
            _commandLine += "				lnkMaterialTreatmentCode on \n";
            _commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "		WHERE	OpusArticleType = 2\n";
            _commandLine += "\n";
            _commandLine += "			-- Bonding\n";
            _commandLine += "		SELECT	MaterialRegisterGUID as BondingGUID, ArticleName as BondingName, TreatmentCode_ID \n";
            _commandLine += "		FROM		MaterialRegister left join \n";
            _commandLine += "				lnkMaterialTreatmentCode on \n";
            _commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "		WHERE	OpusArticleType = 3\n";
            _commandLine += "\n";
            _commandLine += "			-- Etch\n";
            _commandLine += "		SELECT	MaterialRegisterGUID as EtchGUID, ArticleName as EtchName, TreatmentCode_ID \n";
            _commandLine += "		FROM		MaterialRegister left join \n";
            _commandLine += "				lnkMaterialTreatmentCode on \n";
            _commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "		WHERE	OpusArticleType = 4\n";
            _commandLine += "\n";
            _commandLine += "		SELECT	MaterialRegisterGUID as CementGUID, ArticleName as CementName, TreatmentCode_ID \n";
            _commandLine += "		FROM		MaterialRegister left join \n";
            _commandLine += "				lnkMaterialTreatmentCode on \n";
            _commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "		WHERE	OpusArticleType = 5\n";
            _commandLine += "\n";
            _commandLine += "		SELECT 	TreatmentColourID, ColourName \n";
            _commandLine += "		FROM		TreatmentColour;\n";
            _commandLine += "\n";
            _commandLine += "		SELECT 	MeasurementID, MeasurementName \n";
            _commandLine += "		FROM		Measurement;\n";
            _commandLine += "\n";
            _commandLine += "		SELECT	lnkPriceTreatmentCode.TreatmentCode_ID, Price.PriceGUID, Price.TS_Price, Price.Business_ID, Price.Enterprise_ID, \n";
            _commandLine += "				VAT.VATName, Price.PriceGroup_ID, Price.ValidSurfaces, Price.ValidQuantities, Price.PriceName, Price.PriceCode, \n";
            _commandLine += "				Price.Description, Prices.Rate1, Prices.Rate2, Prices.Rate3, Prices.Rate4, Prices.IsPerHour, Price.VAT_ID \n";
            _commandLine += "		FROM		Price LEFT OUTER JOIN \n";
            _commandLine += "				VAT ON \n";
            _commandLine += "				Price.VAT_ID = VAT.VATID LEFT OUTER JOIN \n";
            _commandLine += "				Prices ON \n";
            _commandLine += "				Price.PriceGUID = Prices.Price_GUID LEFT OUTER JOIN \n";
            _commandLine += "				lnkPriceTreatmentCode ON \n";
            _commandLine += "				lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID \n";
            _commandLine += "		WHERE 	PriceList_GUID = @PriceList_GUID ; \n";
            _commandLine += "\n";
            _commandLine += "		SELECT * \n";
            _commandLine += "		FROM		Prices\n";
            _commandLine += "		WHERE 	PriceList_GUID = @PriceList_GUID;\n";
            _commandLine += "\n";
            _commandLine += "		SELECT * \n";
            _commandLine += "		FROM		ICD10;\n";
            _commandLine += "\n";
            _commandLine += "		SELECT 	VATID, VatName \n";
            _commandLine += "		FROM		VAT;\n";
            _commandLine += "\n";
            _commandLine += "		SELECT * \t\n";
            _commandLine += "		FROM		lnkPriceTreatmentCode;\n";
            _commandLine += "        	\n";
            _commandLine += "		SELECT	" + customFields + "\n";
            _commandLine += "				CASE WHEN " + tableName + ".Insurance_GUID is null THEN 0 ELSE 1 END AS Active " + "\n";
            _commandLine += "		FROM		Insurance left join \n";
            _commandLine += "				" + tableName + " on " + "\n";
            _commandLine += "				" + tableName + ".Insurance_GUID = Insurance.InsuranceGUID AND PriceList_GUID = @InsuranceList_GUID " + "\n";
            // This is the same exclusion as in the second builder. It comes before the date test,
            // and both are part of the ON clause.
            _commandLine += "		        AND (NOT Insurance.InsuranceCode IN('50110','50115','50120','50130')) " + "\n";
            // For InsuranceRatesNo, the rate row must also be valid on @BehDato for the insurance
            // to count as active. A
            // null TilDato means the rate has no end date. FraDato has no null branch, so a rate
            // row with a null FraDato never matches. @BehDato is a varchar(10) cast to DATE, so a
            // yyyy-mm-dd text fits, and text that cannot be converted makes the procedure fail.
            // Because this test sits in the ON clause, an insurance with no valid rate on that day
            // still returns a row, with Active 0 and null rate columns.
            _commandLine += (tableName == "InsuranceRatesNo" ? "				AND (InsuranceRatesNo.TilDato >= CAST(@BehDato AS DATE) OR InsuranceRatesNo.TilDato IS NULL) AND (InsuranceRatesNo.FraDato <= CAST(@BehDato AS DATE)) " : "") + "\n";
            // Stays after the date test so that the Norwegian ORDER BY still closes the statement.
            _commandLine += customOrder + "\n";
            _commandLine += "\n";
            _commandLine += "		SELECT * FROM PriceList WHERE [Type] = 1;\n";
            _commandLine += "\n";
            _commandLine += "		SELECT * FROM PriceList where [Type] = 2;\n";
            _commandLine += "        	\n";
            _commandLine += "		RETURN\n";

            sp.CommandLine = _commandLine;

            return sp;
        }

        /// <summary>
        /// Tags the SelectBookingByID builder; its closing pair, Opus60 and 1199, matches the
        /// suffix of the method name.
        /// </summary>
        [OpusDB("SelectBookingByID", 1770, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1199)]
        public SP SelectBookingByID1199()
        {
            SP sp = new SP("SelectBookingByID", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1199);

            _commandLine = "";
            _commandLine += "	CREATE PROCEDURE dbo.SelectBookingByID \n";
            // @BookingID is the only filter; if no booking has that ID, the result set is empty.
            _commandLine += "@BookingID int\n";
            _commandLine += "AS \n";
            // This block comment is part of the procedure text, so it is stored with the procedure
            // in the database, not only in C#.
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	Booking \n";
            _commandLine += "*/ \n";
            // Only the booking result set reaches the caller, with no row-count messages.
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "\n";
            // The correlated subquery counts, for each booking, the Journal rows with Status 'U'
            // for the booking's Actor_ID whose Kode is outside the five listed values. A null Kode
            // is never counted, because NOT IN with a null operand is not true. The bounds are
            // text built from DatePart without zero padding, so a month of 3 and a day of 5 become
            // -3-5. The range runs from 00:00:00 on Start's day to 23:59:59 on End's day.
            _commandLine += "	SELECT *, (Select Count(*) From Journal Where Status = 'U' AND Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= Booking.Actor_ID AND Dato BETWEEN CAST(DatePart(yyyy, Start) as varchar(4)) + '-' + CAST(DatePart(m, Start) as varchar(4)) +  '-' + CAST(DatePart(d, Start) as varchar(4)) + ' 00:00:00' AND CAST(DatePart(yyyy, [End]) as varchar(4)) + '-' + CAST(DatePart(m, [End]) as varchar(4)) +  '-' + CAST(DatePart(d, [End]) as varchar(4)) + ' 23:59:59')  AS Journal \n";
            _commandLine += "	FROM Booking \n";
            _commandLine += "	WHERE BookingID = @BookingID \n";
            _commandLine += "RETURN\n";


            // Assigned once, after RETURN has been appended, so the SP only ever receives the
            // complete statement.
            sp.CommandLine = _commandLine;

            return sp;
        }

    }
}
