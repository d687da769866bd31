/*
 * Builds the CREATE PROCEDURE scripts for the article register, its links to treatment codes, the
 * separate Liner table, and one large read that returns treatment, material, price and insurance
 * lookups together. Each public method clears the shared _commandLine field, appends the T-SQL
 * line by line, stores the text on a new SP named after the procedure and returns it; nothing is
 * executed here. In every method, the name, app version and second number in the OpusDB attribute
 * match those passed to the SP constructor. Only SelectRecordTextTables changes its text, choosing
 * the insurance rate table and columns from the current build; every other script is fixed.
 */
using System;
using System.Linq;

namespace OPUS.DataAccess
{
    //ns:OPUS.DataAccess
    internal partial class OpusSP
    {


        /// <summary>
        /// Emits a procedure that returns many result sets in one call: treatment codes, one set
        /// for each article type 1 to 8, colours, measurements, prices, rate rows, ICD10, VAT,
        /// price links, insurances and the two price list types. The order of the SELECT statements
        /// fixes the order of the result sets, so adding or moving one shifts the position of every
        /// later set for whatever reads them.
        /// </summary>
        [OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus71, 2911, OPUS.Main.OpusBuild.General)]
        public SP SelectRecordTextTables()
        {
            // sp gets the procedure name and the same version values as the attribute above; its
            // CommandLine is set only at the end, once the whole text is built.
            SP sp = new SP("SelectRecordTextTables", OpusAppVer.Opus71, 2911, "");

            // temp1 holds the insurance rate table name, temp2 the leading insurance columns and
            // temp3 an optional trailing clause; all three are spliced into the insurance SELECT
            // near the end of the script.
            string temp1 = "";
            string temp2 = "";
            string temp3 = "";


            // The build picks one rate table per country. Sweden, Finland and Iceland share the
            // same column list and add no ordering, and each internal build falls through to its
            // country's case.
            switch (this.DB.CurrentBuild)
            {
                case (OPUS.Main.OpusBuild.InternalSweden):
                case (OPUS.Main.OpusBuild.Sweden):
                    temp1 = "InsuranceRatesSe";
                    // temp2 ends with a comma and space because the generated CASE ... AS Active
                    // column is appended directly after it in the SELECT list.
                    temp2 = "InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
                    temp3 = "";
                    break;
                case (OPUS.Main.OpusBuild.InternalNorway):
                case (OPUS.Main.OpusBuild.Norway):
                    temp1 = "InsuranceRatesNo";
                    // The Norway list leaves out InsuranceName and adds the rate columns of
                    // InsuranceRatesNo; for an insurance with no matching rate row these columns
                    // come back NULL through the left join.
                    temp2 = "InsuranceGUID, TS_Insurance, InsuranceCode, [Description], InsuranceRatesNo.RateLow, InsuranceRatesNo.Rate, InsuranceRatesNo.RateHigh, InsuranceRatesNo.RateHour, InsuranceRatesNo.Amount, InsuranceRatesNo.InsuranceType, ";
                    // Only Norway gets an ORDER BY, appended after the join conditions, so the
                    // insurance set is sorted by the rate table's SortIndex; insurances without a
                    // rate row have a NULL SortIndex, which SQL Server puts first in ascending
                    // order.
                    temp3 = "		ORDER BY InsuranceRatesNo.SortIndex;";
                    break;
                case (OPUS.Main.OpusBuild.Finland):
                    temp1 = "InsuranceRatesFi";
                    temp2 = "InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
                    temp3 = "";
                    break;
                case (OPUS.Main.OpusBuild.Iceland):
                    temp1 = "InsuranceRatesIs";
                    temp2 = "InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
                    temp3 = "";
                    break;
            }


            // _commandLine is an instance field that every builder in this class writes to, so it
            // is reset before appending; one build must finish and store its text on sp before
            // another builder on the same instance starts.
            this._commandLine = "";
            this._commandLine += "CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
            this._commandLine += "		@PriceList_GUID uniqueidentifier,\n";
            this._commandLine += "		@InsuranceList_GUID uniqueidentifier\n";
            // @BehDato is declared for every build but is read only by the Norway date filter
            // further down; it arrives as text and is cast to DATE there.
            this._commandLine += "		,@BehDato varchar(10)\n";
            this._commandLine += "		AS\n";
            this._commandLine += "		SET NOCOUNT ON \n";
            this._commandLine += "\n";
            this._commandLine += "		SELECT	TreatmentCodeID,FullName, [Type] \n";
            this._commandLine += "		FROM		TreatmentCode;\n";
            this._commandLine += "\n";
            this._commandLine += "			-- Material\n";
            // Each article type uses the same MaterialRegister query, changing only
            // OpusArticleType and the column aliases. The left join gives one row per treatment
            // code link, so an article linked to two codes appears twice, and an unlinked article
            // appears once with a NULL TreatmentCode_ID.
            this._commandLine += "		SELECT	MaterialRegisterGUID as MaterialGUID, ArticleName as MaterialName, TreatmentCode_ID \n";
            this._commandLine += "		FROM		MaterialRegister left join \n";
            this._commandLine += "				lnkMaterialTreatmentCode on \n";
            this._commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            // The aliases tie the type numbers used across this class to names: 1 material, 2
            // liner, 3 bonding, 4 etch, then below 5 cement, 6 system, 7 irrigation and 8 top
            // filling. Unlike SelectMaterialbondingByOCode, this script applies no InUse filter,
            // so inactive articles are included.
            this._commandLine += "		WHERE	OpusArticleType = 1\n";
            this._commandLine += "\n";
            this._commandLine += "			-- Liner\n";
            this._commandLine += "		SELECT	MaterialRegisterGUID as LinerGUID, ArticleName as LinerName, TreatmentCode_ID \n";
            this._commandLine += "		FROM		MaterialRegister left join \n";
            this._commandLine += "				lnkMaterialTreatmentCode on \n";
            this._commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            this._commandLine += "		WHERE	OpusArticleType = 2\n";
            this._commandLine += "\n";
            this._commandLine += "			-- Bonding\n";
            this._commandLine += "		SELECT	MaterialRegisterGUID as BondingGUID, ArticleName as BondingName, TreatmentCode_ID \n";
            this._commandLine += "		FROM		MaterialRegister left join \n";
            this._commandLine += "				lnkMaterialTreatmentCode on \n";
            this._commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            this._commandLine += "		WHERE	OpusArticleType = 3\n";
            this._commandLine += "\n";
            this._commandLine += "			-- Etch\n";
            this._commandLine += "		SELECT	MaterialRegisterGUID as EtchGUID, ArticleName as EtchName, TreatmentCode_ID \n";
            this._commandLine += "		FROM		MaterialRegister left join \n";
            this._commandLine += "				lnkMaterialTreatmentCode on \n";
            this._commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            this._commandLine += "		WHERE	OpusArticleType = 4\n";
            this._commandLine += "\n";
            this._commandLine += "		SELECT	MaterialRegisterGUID as CementGUID, ArticleName as CementName, TreatmentCode_ID \n";
            this._commandLine += "		FROM		MaterialRegister left join \n";
            this._commandLine += "				lnkMaterialTreatmentCode on \n";
            this._commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            this._commandLine += "		WHERE	OpusArticleType = 5\n";
            this._commandLine += "\n";
            this._commandLine += "		SELECT	MaterialRegisterGUID as SystemGUID, ArticleName as SystemName, TreatmentCode_ID \n";
            this._commandLine += "		FROM		MaterialRegister left join \n";
            this._commandLine += "				lnkMaterialTreatmentCode on \n";
            this._commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            this._commandLine += "		WHERE	OpusArticleType = 6\n";
            this._commandLine += "\n";
            this._commandLine += "		SELECT	MaterialRegisterGUID as IrrigationGUID, ArticleName as IrrigationName, TreatmentCode_ID \n";
            this._commandLine += "		FROM		MaterialRegister left join \n";
            this._commandLine += "				lnkMaterialTreatmentCode on \n";
            this._commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            this._commandLine += "		WHERE	OpusArticleType = 7\n";
            this._commandLine += "\n";
            this._commandLine += "		SELECT	MaterialRegisterGUID as TopFillingGUID, ArticleName as TopFillingName, TreatmentCode_ID \n";
            this._commandLine += "		FROM		MaterialRegister left join \n";
            this._commandLine += "				lnkMaterialTreatmentCode on \n";
            this._commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            this._commandLine += "		WHERE	OpusArticleType = 8\n";
            this._commandLine += "\n";
            this._commandLine += "		SELECT 	TreatmentColourID, ColourName \n";
            this._commandLine += "		FROM		TreatmentColour;\n";
            this._commandLine += "\n";
            this._commandLine += "		SELECT 	MeasurementID, MeasurementName \n";
            this._commandLine += "		FROM		Measurement;\n";
            this._commandLine += "\n";
            // Prices for the price list given by @PriceList_GUID, with the VAT name, the four
            // rates and the linked treatment codes. Because these are left outer joins, a price
            // linked to three treatment codes yields three rows, and a price without VAT or a link
            // still appears with NULLs in those columns.
            this._commandLine += "		SELECT	lnkPriceTreatmentCode.TreatmentCode_ID, Price.PriceGUID, Price.TS_Price, Price.Business_ID, Price.Enterprise_ID, \n";
            this._commandLine += "				VAT.VATName, Price.PriceGroup_ID, Price.ValidSurfaces, Price.ValidQuantities, Price.PriceName, Price.PriceCode, \n";
            this._commandLine += "				Price.Description, Prices.Rate1, Prices.Rate2, Prices.Rate3, Prices.Rate4, Prices.IsPerHour, Price.VAT_ID \n";
            this._commandLine += "		FROM		Price LEFT OUTER JOIN \n";
            this._commandLine += "				VAT ON \n";
            this._commandLine += "				Price.VAT_ID = VAT.VATID LEFT OUTER JOIN \n";
            this._commandLine += "				Prices ON \n";
            this._commandLine += "				Price.PriceGUID = Prices.Price_GUID LEFT OUTER JOIN \n";
            this._commandLine += "				lnkPriceTreatmentCode ON \n";
            this._commandLine += "				lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID \n";
            this._commandLine += "		WHERE 	PriceList_GUID = @PriceList_GUID ; \n";
            this._commandLine += "\n";
            // The unjoined Prices rows for the same price list follow, so readers get both the
            // joined view and the raw rates.
            this._commandLine += "		SELECT * \n";
            this._commandLine += "		FROM		Prices\n";
            this._commandLine += "		WHERE 	PriceList_GUID = @PriceList_GUID;\n";
            this._commandLine += "\n";
            // ICD10, VAT and the whole price-to-treatment link table are returned unfiltered,
            // whatever price list is passed.
            this._commandLine += "		SELECT * \n";
            this._commandLine += "		FROM		ICD10;\n";
            this._commandLine += "\n";
            this._commandLine += "		SELECT 	VATID, VatName \n";
            this._commandLine += "		FROM		VAT;\n";
            this._commandLine += "\n";
            this._commandLine += "		SELECT * 	\n";
            this._commandLine += "		FROM		lnkPriceTreatmentCode;\n";
            this._commandLine += "        	\n";
            // This is the insurance query: temp2 supplies the leading columns and temp1 the table
            // name. For a Sweden build the text reads 'SELECT InsuranceGUID, TS_Insurance,
            // InsuranceCode, InsuranceName, [Description], CASE WHEN
            // InsuranceRatesSe.Insurance_GUID is null THEN 0 ELSE 1 END AS Active'.
            this._commandLine += "		SELECT	" + temp2 + "\n";
            // Active is 1 when the left join found a rate row for the insurance and 0 otherwise;
            // each Insurance row appears at least once either way.
            this._commandLine += "				CASE WHEN " + temp1 + ".Insurance_GUID is null THEN 0 ELSE 1 END AS Active " + "\n";
            this._commandLine += "		FROM		Insurance left join \n";
            this._commandLine += "				" + temp1 + " on " + "\n";
            // The insurance rate rows are joined on the chosen price list and, for InsuranceRatesNo,
            // on the treatment date, so an insurance with no matching rate row still appears and
            // only its Active column drops to 0.
            this._commandLine += "				" + temp1 + ".Insurance_GUID = Insurance.InsuranceGUID AND PriceList_GUID = @InsuranceList_GUID " + "\n";
            // This exclusion sits in the ON clause, not in a WHERE, so insurances with these four
            // codes are still listed; they never match a rate row, so they get Active 0 and NULL
            // rate columns.
            this._commandLine += "		        AND (NOT Insurance.InsuranceCode IN('50110','50115','50120','50130')) " + "\n";
            // The date window is appended only when temp1 is the Norway table; every other build
            // gets just the newline. A rate row matches when its FraDato is on or before the cast
            // @BehDato and its TilDato is NULL or on or after it, so a row with no end date stays
            // current from its start date onward.
            this._commandLine += (temp1 == "InsuranceRatesNo" ? "				AND (InsuranceRatesNo.TilDato >= CAST(@BehDato AS DATE) OR InsuranceRatesNo.TilDato IS NULL) AND (InsuranceRatesNo.FraDato <= CAST(@BehDato AS DATE)) " : "") + "\n";
            // temp3 closes the insurance statement. It is empty for every build except Norway,
            // where it carries the ORDER BY and the semicolon.
            this._commandLine += "" + temp3 + "\n";
            this._commandLine += "\n";
            // The last two result sets are the price lists of Type 1 and Type 2, read without any
            // parameter.
            this._commandLine += "		SELECT * FROM PriceList WHERE [Type] = 1;\n";
            this._commandLine += "\n";
            this._commandLine += "		SELECT * FROM PriceList where [Type] = 2;\n";
            this._commandLine += "        	\n";
            this._commandLine += "		RETURN\n";
            sp.CommandLine = this._commandLine;
            return sp;
        }

        [OpusDB("SelectMaterialsForOCode", 2162, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectMaterialsForOCode()
        {
            SP sp = new SP("SelectMaterialsForOCode", OpusAppVer.Opus60, 0, "");


            this._commandLine = "";
            this._commandLine += "CREATE PROCEDURE [dbo].[SelectMaterialsForOCode]\n";
            this._commandLine += "	@oCode int\n";
            this._commandLine += "AS\n";
            this._commandLine += "	SET NOCOUNT ON;\n";
            this._commandLine += "	SELECT * from Material where TreatmentCode_ID = @oCode\n";


            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Emits the insert for one MaterialRegister row. The caller supplies the GUID and the
        /// OpusArticleType, which is 1 to 8 in the selects here. The new article has no treatment
        /// code yet: a separate InsertlnkMaterialTreatmentCode call adds each link, and the
        /// per-code select finds only linked articles.
        /// </summary>
        [OpusDB("InsertMaterials", 2163, OpusAppVer.Opus60, 1184, OPUS.Main.OpusBuild.General)]
        public SP InsertMaterials()
        {
            SP sp = new SP("InsertMaterials", OpusAppVer.Opus60, 1184, "");


            this._commandLine = "";
            this._commandLine += "CREATE PROCEDURE [dbo].[InsertMaterials]\n";
            this._commandLine += "	@MaterialRegisterGUID uniqueidentifier,\n";
            this._commandLine += "	@ArticleID varchar(50),\n";
            this._commandLine += "	@ArticleNumber varchar(50),\n";
            this._commandLine += "	@ArticleName varchar(50),	\n";
            this._commandLine += "	@PrintOutText varchar(50),\n";
            this._commandLine += "	@OpusRegDate datetime,\n";
            this._commandLine += "	@ManufacturingDate datetime,\n";
            this._commandLine += "	@ExpireDate datetime,\n";
            this._commandLine += "	@BatchID varchar(50),\n";
            this._commandLine += "	@Manufacturer varchar(50),\n";
            this._commandLine += "	@InUse bit,\n";
            this._commandLine += "	@OpusArticleType tinyint\n";
            this._commandLine += "AS\n";
            this._commandLine += "	SET NOCOUNT ON;\n";
            this._commandLine += "\n";
            // TS_Material is not in the column list; DeleteMaterials later compares it with the
            // caller's timestamp, so that value has to be read back after the insert before a
            // delete can match.
            this._commandLine += "	INSERT INTO MaterialRegister(MaterialRegisterGUID, ArticleID, ArticleNumber,\n";
            this._commandLine += "		ArticleName, PrintOutText, OpusRegDate, ManufacturingDate, ExpireDate, BatchID, \n";
            this._commandLine += "		Manufacturer, InUse,OpusArticleType)\n";
            this._commandLine += "	VALUES(	@MaterialRegisterGUID,\n";
            this._commandLine += "			@ArticleID,\n";
            this._commandLine += "			@ArticleNumber,\n";
            this._commandLine += "			@ArticleName,	\n";
            this._commandLine += "			@PrintOutText,\n";
            this._commandLine += "			@OpusRegDate,\n";
            this._commandLine += "			@ManufacturingDate,\n";
            this._commandLine += "			@ExpireDate,\n";
            this._commandLine += "			@BatchID,\n";
            this._commandLine += "			@Manufacturer,\n";
            this._commandLine += "			@InUse,\n";
            this._commandLine += "			@OpusArticleType)\n";


            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Emits the procedure that links one article to one treatment code. Call it once per code
        /// after InsertMaterials; the procedure itself does not check whether the same pair already
        /// exists.
        /// </summary>
        [OpusDB("InsertlnkMaterialTreatmentCode", 2177, OpusAppVer.Opus60, 1184, OPUS.Main.OpusBuild.General)]
        public SP InsertlnkMaterialTreatmentCode()
        {
            SP sp = new SP("InsertlnkMaterialTreatmentCode", OpusAppVer.Opus60, 1184, "");


            this._commandLine = "";
            this._commandLine += "CREATE PROCEDURE [dbo].[InsertlnkMaterialTreatmentCode]\n";
            this._commandLine += "(\n";
            this._commandLine += "	@MaterialRegister_GUID uniqueidentifier,\n";
            this._commandLine += "	@TreatmentCode_ID int\n";
            this._commandLine += ")\n";
            this._commandLine += "AS\n";
            // SET NOCOUNT OFF lets the rows-affected count reach the caller, unlike the ON used by
            // most other procedures here.
            this._commandLine += "SET NOCOUNT OFF;\n";
            this._commandLine += "INSERT INTO lnkMaterialTreatmentCode(MaterialRegister_GUID, TreatmentCode_ID) \n";
            this._commandLine += "VALUES (@MaterialRegister_GUID, @TreatmentCode_ID);\n";


            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Emits the removal of one article-to-code link. Every row that matches both the GUID and
        /// the code is removed; if none match, nothing happens and no error is raised. Unlike
        /// DeleteMaterials, no timestamp is checked here.
        /// </summary>
        [OpusDB("DeletelnkMaterialTreatmentCode", 2178, OpusAppVer.Opus60, 1184, OPUS.Main.OpusBuild.General)]
        public SP DeletelnkMaterialTreatmentCode()
        {
            SP sp = new SP("DeletelnkMaterialTreatmentCode", OpusAppVer.Opus60, 1184, "");


            this._commandLine = "";
            this._commandLine += "CREATE PROCEDURE [dbo].[DeletelnkMaterialTreatmentCode]\n";
            this._commandLine += "(\n";
            this._commandLine += "	@MaterialRegister_GUID uniqueidentifier,\n";
            this._commandLine += "	@TreatmentCode_ID int\n";
            this._commandLine += ")\n";
            this._commandLine += "AS\n";
            this._commandLine += "DELETE FROM lnkMaterialTreatmentCode \n";
            this._commandLine += "WHERE (	MaterialRegister_GUID = @MaterialRegister_GUID \n";
            this._commandLine += "		and TreatmentCode_ID = @TreatmentCode_ID) \n";


            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Emits an insert into the Liner table, which keeps its treatment code in its own
        /// TreatmentCode_ID column rather than in lnkMaterialTreatmentCode. This table is not the
        /// same as the type 2 articles in MaterialRegister.
        /// </summary>
        [OpusDB("InsertLiner", 2164, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP InsertLiner()
        {
            SP sp = new SP("InsertLiner", OpusAppVer.Opus60, 0, "");


            this._commandLine = "";
            this._commandLine += "CREATE PROCEDURE [dbo].[InsertLiner]\n";
            this._commandLine += "	@LinerGUID uniqueidentifier,\n";
            this._commandLine += "	@LinerCode varchar(10),\n";
            this._commandLine += "	@LinerName varchar(30),\n";
            this._commandLine += "	@PrintOutText varchar(30),\n";
            this._commandLine += "	@TreatmentCode_ID int\n";
            this._commandLine += "AS\n";
            this._commandLine += "	SET NOCOUNT ON;\n";
            this._commandLine += "	insert into Liner(LinerGUID,LinerCode, LinerName, PrintOutText, TreatmentCode_ID)\n";
            this._commandLine += "	values(@LinerGUID,@LinerCode, @LinerName, @PrintOutText, @TreatmentCode_ID)\n";


            sp.CommandLine = this._commandLine;
            return sp;
        }

        [OpusDB("SelectMaterialbondingByOCode", 2165, OpusAppVer.Opus71, 2911, OPUS.Main.OpusBuild.General)]
        public SP SelectMaterialbondingByOCode()
        {
            SP sp = new SP("SelectMaterialbondingByOCode", OpusAppVer.Opus71, 2911, "");


            this._commandLine = "";
            this._commandLine += "CREATE PROCEDURE [dbo].[SelectMaterialbondingByOCode]\n";
            this._commandLine += "	@oCode int\n";
            this._commandLine += "AS\n";
            this._commandLine += "	SET NOCOUNT ON;\n";
            this._commandLine += "\n";
            // Each set renames TS_Material to a type-specific name such as TS_Bonding or TS_Etch,
            // so the timestamp for that article can be passed back to DeleteMaterials.
            this._commandLine += "	SELECT	MaterialRegisterGUID as MaterialGUID, TS_Material,\n";
            this._commandLine += "			ArticleID, ArticleNumber, ArticleName as MaterialName, PrintOutText, \n";
            this._commandLine += "			OpusRegDate, ManufacturingDate, ExpireDate, BatchID, Manufacturer, TreatmentCode_ID\n";
            this._commandLine += "	from MaterialRegister left join \n";
            this._commandLine += "					lnkMaterialTreatmentCode on \n";
            this._commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            // Although this is a left join, the WHERE test on TreatmentCode_ID drops unlinked
            // articles, whose joined value is NULL. An article linked to @oCode appears once for
            // each matching link row.
            this._commandLine += "	where	TreatmentCode_ID = @oCode and\n";
            this._commandLine += "			InUse = 1 and OpusArticleType = 1\n";
            this._commandLine += "\n";
            this._commandLine += "	SELECT	MaterialRegisterGUID as BondingGUID, TS_Material as TS_Bonding,\n";
            this._commandLine += "			ArticleID, ArticleNumber, ArticleName as BondingName, PrintOutText, \n";
            this._commandLine += "			OpusRegDate, ManufacturingDate, ExpireDate, BatchID, Manufacturer, TreatmentCode_ID\n";
            this._commandLine += "	from MaterialRegister left join \n";
            this._commandLine += "					lnkMaterialTreatmentCode on \n";
            this._commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            this._commandLine += "	where TreatmentCode_ID = @oCode and\n";
            this._commandLine += "									InUse = 1 and OpusArticleType = 3\n";
            this._commandLine += "\n";
            this._commandLine += "	SELECT	MaterialRegisterGUID as EtchGUID, TS_Material as TS_Etch,\n";
            this._commandLine += "			ArticleID, ArticleNumber, ArticleName as EtchName, PrintOutText, \n";
            this._commandLine += "			OpusRegDate, ManufacturingDate, ExpireDate, BatchID, Manufacturer, TreatmentCode_ID\n";
            this._commandLine += "	from MaterialRegister left join \n";
            this._commandLine += "					lnkMaterialTreatmentCode on \n";
            this._commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            this._commandLine += "	where TreatmentCode_ID = @oCode and\n";
            this._commandLine += "									InUse = 1 and OpusArticleType = 4\n";
            this._commandLine += "\n";
            // Type 2 (liner) is selected fourth in this script, so any reader that takes the sets
            // by index has to keep this position.
            this._commandLine += "	SELECT	MaterialRegisterGUID as LinerGUID, TS_Material as TS_Liner,\n";
            this._commandLine += "			ArticleID, ArticleNumber, ArticleName as LinerName, PrintOutText, \n";
            this._commandLine += "			OpusRegDate, ManufacturingDate, ExpireDate, BatchID, Manufacturer, TreatmentCode_ID\n";
            this._commandLine += "	from MaterialRegister left join \n";
            this._commandLine += "					lnkMaterialTreatmentCode on \n";
            this._commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            this._commandLine += "	where TreatmentCode_ID = @oCode and\n";
            this._commandLine += "									InUse = 1 and OpusArticleType = 2\n";
            this._commandLine += "\n";
            this._commandLine += "	SELECT	MaterialRegisterGUID as CementGUID, TS_Material as TS_Cement,\n";
            this._commandLine += "			ArticleID, ArticleNumber, ArticleName as CementName, PrintOutText, \n";
            this._commandLine += "			OpusRegDate, ManufacturingDate, ExpireDate, BatchID, Manufacturer, TreatmentCode_ID\n";
            this._commandLine += "	from MaterialRegister left join \n";
            this._commandLine += "					lnkMaterialTreatmentCode on \n";
            this._commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            this._commandLine += "	where TreatmentCode_ID = @oCode and\n";
            this._commandLine += "									InUse = 1 and OpusArticleType = 5\n";
            this._commandLine += "\n";
            this._commandLine += "	SELECT	MaterialRegisterGUID as SystemGUID, TS_Material as TS_System,\n";
            this._commandLine += "			ArticleID, ArticleNumber, ArticleName as SystemName, PrintOutText, \n";
            this._commandLine += "			OpusRegDate, ManufacturingDate, ExpireDate, BatchID, Manufacturer, TreatmentCode_ID\n";
            this._commandLine += "	from MaterialRegister left join \n";
            this._commandLine += "					lnkMaterialTreatmentCode on \n";
            this._commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            this._commandLine += "	where TreatmentCode_ID = @oCode and\n";
            this._commandLine += "									InUse = 1 and OpusArticleType = 6\n";
            this._commandLine += "\n";
            this._commandLine += "	SELECT	MaterialRegisterGUID as IrrigationGUID, TS_Material as TS_Irrigation,\n";
            this._commandLine += "			ArticleID, ArticleNumber, ArticleName as IrrigationName, PrintOutText, \n";
            this._commandLine += "			OpusRegDate, ManufacturingDate, ExpireDate, BatchID, Manufacturer, TreatmentCode_ID\n";
            this._commandLine += "	from MaterialRegister left join \n";
            this._commandLine += "					lnkMaterialTreatmentCode on \n";
            this._commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            this._commandLine += "	where TreatmentCode_ID = @oCode and\n";
            this._commandLine += "									InUse = 1 and OpusArticleType = 7\n";
            this._commandLine += "\n";
            this._commandLine += "	SELECT	MaterialRegisterGUID as TopFillingGUID, TS_Material as TS_TopFilling,\n";
            this._commandLine += "			ArticleID, ArticleNumber, ArticleName as TopFillingName, PrintOutText, \n";
            this._commandLine += "			OpusRegDate, ManufacturingDate, ExpireDate, BatchID, Manufacturer, TreatmentCode_ID\n";
            this._commandLine += "	from MaterialRegister left join \n";
            this._commandLine += "					lnkMaterialTreatmentCode on \n";
            this._commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            this._commandLine += "	where TreatmentCode_ID = @oCode and\n";
            this._commandLine += "									InUse = 1 and OpusArticleType = 8\n";
            this._commandLine += "\n";
            // Colours and measurements end the script without any filter; they do not depend on
            // @oCode.
            this._commandLine += "	select * from TreatmentColour\n";
            this._commandLine += "	select * from Measurement\n";


            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Emits the update of one article's editable fields, found by GUID. OpusRegDate and
        /// OpusArticleType are not parameters, so an article keeps the registration date and type
        /// it got from InsertMaterials. No timestamp is compared, so the update applies even if the
        /// row changed since the caller read it, and an unknown GUID updates nothing.
        /// </summary>
        [OpusDB("UpdateMaterials", 2166, OpusAppVer.Opus60, 1184, OPUS.Main.OpusBuild.General)]
        public SP UpdateMaterials()
        {
            SP sp = new SP("UpdateMaterials", OpusAppVer.Opus60, 1184, "");


            this._commandLine = "";
            this._commandLine += "CREATE PROCEDURE [dbo].[UpdateMaterials]\n";
            this._commandLine += "(\n";
            this._commandLine += "	@MaterialRegisterGUID uniqueidentifier,\n";
            this._commandLine += "	@ArticleID varchar(50),\n";
            this._commandLine += "	@ArticleNumber varchar(50),\n";
            this._commandLine += "	@ArticleName varchar(50),	\n";
            this._commandLine += "	@PrintOutText varchar(50),\n";
            this._commandLine += "	@ManufacturingDate datetime,\n";
            this._commandLine += "	@ExpireDate datetime,\n";
            this._commandLine += "	@BatchID varchar(50),\n";
            this._commandLine += "	@Manufacturer varchar(50),\n";
            this._commandLine += "	@InUse bit\n";
            this._commandLine += ")\n";
            this._commandLine += "AS\n";
            this._commandLine += "	SET NOCOUNT ON;\n";
            this._commandLine += "	update MaterialRegister set \n";
            this._commandLine += "		ArticleID = @ArticleID,\n";
            this._commandLine += "		ArticleNumber = @ArticleNumber,\n";
            this._commandLine += "		ArticleName = @ArticleName,\n";
            this._commandLine += "		PrintOutText = @PrintOutText,\n";
            this._commandLine += "		ManufacturingDate = @ManufacturingDate,\n";
            this._commandLine += "		ExpireDate = @ExpireDate,\n";
            this._commandLine += "		BatchID = @BatchID,\n";
            this._commandLine += "		Manufacturer = @Manufacturer,\n";
            this._commandLine += "		InUse = @InUse\n";
            this._commandLine += "	where MaterialRegisterGUID = @MaterialRegisterGUID           \n";


            sp.CommandLine = this._commandLine;
            return sp;

        }

        /// <summary>
        /// Emits a two-step delete guarded by the row timestamp the caller read earlier, for
        /// example TS_Material or an alias such as TS_Bonding from SelectMaterialbondingByOCode.
        /// </summary>
        [OpusDB("DeleteMaterials", 2167, OpusAppVer.Opus60, 1184, OPUS.Main.OpusBuild.General)]
        public SP DeleteMaterials()
        {
            SP sp = new SP("DeleteMaterials", OpusAppVer.Opus60, 1184, "");


            this._commandLine = "";
            this._commandLine += "CREATE PROCEDURE [dbo].[DeleteMaterials]\n";
            this._commandLine += "(\n";
            this._commandLine += "@MaterialRegisterGUID uniqueidentifier,\n";
            this._commandLine += "@TS_Material timestamp\n";
            this._commandLine += ")\n";
            this._commandLine += "AS\n";
            // Links are removed before the article row. The EXISTS test makes this first step
            // depend on the same GUID and timestamp pair as the second step, so both statements
            // succeed or both affect zero rows.
            this._commandLine += "delete from lnkMaterialTreatmentCode where MaterialRegister_GUID = @MaterialRegisterGUID \n";
            this._commandLine += "	and exists (select 1 from MaterialRegister where MaterialRegisterGUID = @MaterialRegisterGUID and TS_Material = @TS_Material) \n";
            // The article row is removed only when the timestamp still matches the caller's copy;
            // if another change happened in between, no row is deleted and the links above stay.
            this._commandLine += "delete from MaterialRegister where MaterialRegisterGUID = @MaterialRegisterGUID and TS_Material = @TS_Material\n";


            sp.CommandLine = this._commandLine;
            return sp;

        }

        /// <summary>
        /// Emits the Liner update, found by GUID. Only the code, name and print text change; the
        /// TreatmentCode_ID set by InsertLiner stays, and no timestamp is compared. These
        /// parameters are nvarchar, while InsertLiner declares varchar of the same lengths.
        /// </summary>
        [OpusDB("UpdateLiner", 2168, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP UpdateLiner()
        {
            SP sp = new SP("UpdateLiner", OpusAppVer.Opus60, 0, "");


            this._commandLine = "";
            this._commandLine += "CREATE PROCEDURE [dbo].[UpdateLiner]\n";
            this._commandLine += "(\n";
            this._commandLine += "	@LinerGUID uniqueidentifier, \n";
            this._commandLine += "	@LinerCode nvarchar(10),\n";
            this._commandLine += "	@LinerName nvarchar(30),\n";
            this._commandLine += "	@PrintOutText nvarchar(30)\n";
            this._commandLine += ")\n";
            this._commandLine += "AS\n";
            this._commandLine += "	SET NOCOUNT ON;\n";
            this._commandLine += "	update Liner set LinerCode = @LinerCode, LinerName = @LinerName, PrintOutText = @PrintOutText\n";
            this._commandLine += "	where LinerGUID = @LinerGUID\n";


            sp.CommandLine = this._commandLine;
            return sp;

        }

        /// <summary>
        /// Emits a Liner delete that removes the row only when both the GUID and TS_Liner match. A
        /// stale timestamp or an unknown GUID deletes nothing and raises no error, and the bare
        /// RETURN gives status 0 in every case.
        /// </summary>
        [OpusDB("DeleteLiner", 2169, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP DeleteLiner()
        {
            SP sp = new SP("DeleteLiner", OpusAppVer.Opus60, 0, "");


            this._commandLine = "";
            this._commandLine += "CREATE PROCEDURE [dbo].[DeleteLiner]\n";
            this._commandLine += "(\n";
            this._commandLine += "	@LinerGUID uniqueidentifier,\n";
            this._commandLine += "	@TS_Liner timestamp\n";
            this._commandLine += ")\n";
            this._commandLine += "AS\n";
            this._commandLine += "	delete from Liner where LinerGUID = @LinerGUID and TS_Liner = @TS_Liner\n";
            this._commandLine += "		\n";
            this._commandLine += "	RETURN\n";


            sp.CommandLine = this._commandLine;
            return sp;

        }
    }
}
