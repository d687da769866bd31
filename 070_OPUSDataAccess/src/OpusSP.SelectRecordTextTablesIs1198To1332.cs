/*
 * Builds several CREATE PROCEDURE scripts for one stored procedure named SelectRecordTextTables.
 * Each script is tagged with a build range and an OpusBuild value through an OpusDB attribute, and
 * the same range is repeated in the SP object the method returns. Every method clears the shared
 * _commandLine field, appends the T-SQL one line at a time with explicit \n separators, copies the
 * finished text into sp.CommandLine and returns the SP. The procedure takes one @PriceList_GUID
 * parameter and returns a fixed sequence of result sets: treatment codes, material-register
 * articles split by OpusArticleType, colours, measurements, prices, lookup tables, insurance rates
 * and type-1 price lists. The Iceland methods chain build ranges 1189–1198, 1198–1284, 1284–1330
 * and 1330–1332, and the Norway method covers 1330–1332; the versions differ in whether a type-5
 * set exists, in the shape and filtering of the price query, and in which insurance rate table is
 * joined.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {

        #region SelectRecordTextTables
        [OpusDB(
             "SelectRecordTextTables"
         , 2200, OpusAppVer.Opus60, 1330, OpusBuild.Norway, OpusAppVer.Opus60, 1332)]
        public SP SelectRecordTextTablesNo1332()
        {
            // The build pair 1330 and 1332 repeats the attribute's values and matches the 1332
            // suffix in the method name.
            SP sp = new SP(
                  "SelectRecordTextTables"
                , OpusAppVer.Opus60, 1330
                , ""
                , OpusAppVer.Opus60, 1332
                );

            #region CommandLine
            // _commandLine is a field shared by every method here, so it is cleared first; without
            // this the text of an earlier call would be prefixed to this script and the CREATE
            // statement would fail or be wrong.
            _commandLine = "";
            // Each appended piece ends with \n, so the script is a sequence of real lines; in this
            // version only the price query refers to the single uniqueidentifier parameter.
            _commandLine += "CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
            _commandLine += "            @PriceList_GUID uniqueidentifier\n";
            _commandLine += "            AS\n";
            // SET NOCOUNT ON stops SQL Server from sending a rows-affected message after each
            // statement, so the client receives only the result sets.
            _commandLine += "	        SET NOCOUNT ON \n";
            _commandLine += "        	\n";
            // First of 15 result sets; the client sees them in the order the SELECT statements
            // appear, so inserting or removing any statement shifts the position of every later
            // set.
            _commandLine += "	        SELECT TreatmentCodeID,FullName, [Type] FROM TreatmentCode;\n";
            _commandLine += "\n";
            // This -- comment ends at the \n of its own piece; if that \n were dropped, the SELECT
            // appended next would become part of the comment and vanish from the script without an
            // error.
            _commandLine += "			-- Material\n";
            _commandLine += "	        SELECT	MaterialRegisterGUID as MaterialGUID, \n";
            _commandLine += "					ArticleName as MaterialName, \n";
            // The left join keeps every article of the type even without a treatment-code link,
            // giving a NULL TreatmentCode_ID, and repeats an article once per link: an article
            // with three link rows yields three rows.
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            // OpusArticleType picks one article group per result set; values 1 through 5 feed the
            // Material, Liner, Bonding, Etch and Cement sets, and each set renames
            // MaterialRegisterGUID and ArticleName to its own column names.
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
            // The type-5 set has no SQL label and is the sixth result set; compared with the
            // Iceland 1198 layout, which lacks it, every later set sits one position further on.
            _commandLine += "	        SELECT	MaterialRegisterGUID as CementGUID, \n";
            _commandLine += "					ArticleName as CementName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "			where OpusArticleType = 5\n";
            _commandLine += "\n";
            // Two plain lookups with no filter; each returns every row of its table.
            _commandLine += "	        SELECT TreatmentColourID, ColourName FROM TreatmentColour;\n";
            _commandLine += "	        SELECT MeasurementID, MeasurementName FROM Measurement;\n";
            // The price set lists its columns explicitly, taking VATName from VAT and the four
            // rates plus IsPerHour from Prices, so its shape does not change when columns are
            // added to Price.
            _commandLine += "			SELECT	lnkPriceTreatmentCode.TreatmentCode_ID, Price.PriceGUID, Price.TS_Price, Price.Business_ID, Price.Enterprise_ID, \n";
            _commandLine += "					VAT.VATName, Price.PriceGroup_ID, Price.ValidSurfaces, Price.ValidQuantities, Price.PriceName, Price.PriceCode, \n";
            _commandLine += "					Price.Description, Prices.Rate1, Prices.Rate2, Prices.Rate3, Prices.Rate4, Prices.IsPerHour, Price.VAT_ID \n";
            // All three joins are left outer, so a price with no VAT, no Prices row or no
            // treatment-code link still appears, with NULLs in those columns; matches multiply, so
            // a price with two Prices rows and three links comes back as 2 × 3 = 6 rows.
            _commandLine += "			FROM	Price LEFT OUTER JOIN \n";
            _commandLine += "					VAT ON Price.VAT_ID = VAT.VATID LEFT OUTER JOIN \n";
            _commandLine += "					Prices ON Price.PriceGUID = Prices.Price_GUID LEFT OUTER JOIN \n";
            _commandLine += "					lnkPriceTreatmentCode ON lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID \n";
            // The filter runs after the joins and keeps only rows whose PriceList_GUID equals the
            // parameter; with ANSI_NULLS on, passing NULL matches nothing and this set comes back
            // empty, while the other sets are unaffected.
            _commandLine += "					WHERE PriceList_GUID = @PriceList_GUID ; \n";
            // The full Prices table is returned as its own set even though its rates were already
            // joined into the price set above, and it is not limited to the requested price list.
            _commandLine += "	        SELECT * FROM Prices;\n";
            _commandLine += "	        SELECT * FROM ICD10;\n";
            _commandLine += "	        SELECT VATID, VatName FROM VAT;\n";
            // The whole link table is returned too, so the caller gets price-to-treatment-code
            // pairs for all prices, not just those of the filtered list.
            _commandLine += "	        select * from lnkPriceTreatmentCode;\n";
            _commandLine += "        	\n";
            // This insurance set selects the rate columns of InsuranceRatesNo, including Amount
            // and InsuranceType, so its columns differ from the Iceland versions, which select
            // InsuranceName and no rate columns.
            _commandLine += "	        select InsuranceGUID, TS_Insurance, InsuranceCode, [Description], InsuranceRatesNo.RateLow, InsuranceRatesNo.Rate, InsuranceRatesNo.RateHigh, InsuranceRatesNo.RateHour, InsuranceRatesNo.Amount, InsuranceRatesNo.InsuranceType  from Insurance \n";
            // This is an inner join: an insurance with no rate row is left out, and one with
            // several rate rows appears once per rate.
            _commandLine += "	        join InsuranceRatesNo on InsuranceRatesNo.Insurance_GUID = Insurance.InsuranceGUID\n";
            // The subquery accepts any price list with Type 2 that is both active and default; if
            // several qualify, their insurances are all included, and if none does, this set is
            // empty.
            _commandLine += "	        where PriceList_GUID in (select PriceListGUID  from PriceList where Type = 2 and Active = 1 and DefaultList = 1 )\n";
            // Rows follow the rate table's SortIndex rather than the InsuranceCode order used by
            // the Iceland versions.
            _commandLine += "	        order by InsuranceRatesNo.SortIndex\n";
            _commandLine += "\n";
            // Last result set: every price list with Type 1, independent of the parameter.
            _commandLine += "	        select * from PriceList where [Type] = 1;\n";
            _commandLine += "        	\n";
            _commandLine += "        	\n";
            // RETURN ends the procedure body; with no value given, it returns status 0.
            _commandLine += "	        RETURN\n";
            #endregion

            // Assigning here, after the last append, hands the complete script to the returned SP.
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Iceland script for builds 1189 to 1198, the earliest range in the Iceland chain. It
        /// returns 14 result sets because there is no type-5 article query, returns Price.* with
        /// treatment codes for every price regardless of price list, and joins InsuranceRatesIs.
        /// </summary>
        [OpusDB(
             "SelectRecordTextTables"
         , 2200, OpusAppVer.Opus60, 1189, OpusBuild.Iceland, OpusAppVer.Opus60, 1198)]
        public SP SelectRecordTextTablesIs1198()
        {

            // The first constructor argument here reads "SelectRecordTextTables", the same name
            // that the attribute and the CREATE PROCEDURE text both use.
            SP sp = new SP(
                  "SelectRecordTextTables"
                , OpusAppVer.Opus60, 1189
                , ""
                , OpusAppVer.Opus60, 1198
                );

            #region CommandLine
            // Cleared for the same reason as in the other methods: the field is shared, and
            // leftover text would end up in front of this script.
            _commandLine = "";
            // SQL Server ignores the leading spaces before CREATE, so the Iceland and Norway texts
            // differ here only in whitespace.
            _commandLine += "       CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
            _commandLine += "            @PriceList_GUID uniqueidentifier\n";
            _commandLine += "            AS\n";
            _commandLine += "	        SET NOCOUNT ON \n";
            _commandLine += "        	\n";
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
            // The colour set is the sixth result set here because no type-5 query precedes it; in
            // the 15-set versions it is the seventh.
            _commandLine += "	        SELECT TreatmentColourID, ColourName FROM TreatmentColour;\n";
            _commandLine += "	        SELECT MeasurementID, MeasurementName FROM Measurement;\n";
            // Price.* means this set's columns track the Price table, so a column added to Price
            // appears here without editing the script; the left join repeats a price once per
            // treatment-code link and keeps unlinked prices with a NULL code.
            _commandLine += "	        select lnkPriceTreatmentCode.TreatmentCode_ID, Price.* from Price\n";
            _commandLine += "	        left Join \n";
            _commandLine += "	        lnkPriceTreatmentCode on lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID\n";
            // Prices, ICD10, VAT and the link table are returned whole, in the same order relative
            // to each other as in every version here.
            _commandLine += "	        SELECT * FROM Prices;\n";
            _commandLine += "	        SELECT * FROM ICD10;\n";
            _commandLine += "	        SELECT VATID, VatName FROM VAT;\n";
            _commandLine += "	        select * from lnkPriceTreatmentCode;\n";
            _commandLine += "        	\n";
            // This insurance set has five columns, all taken from Insurance; InsuranceRatesIs is
            // joined, but none of its columns are selected.
            _commandLine += "	        select InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, Description  from Insurance \n";
            // The inner join drops insurances with no InsuranceRatesIs row and repeats an
            // insurance once per rate row, so with two rate rows the same five columns appear
            // twice.
            _commandLine += "	        join InsuranceRatesIs on InsuranceRatesIs.Insurance_GUID = Insurance.InsuranceGUID\n";
            _commandLine += "	        where PriceList_GUID in (select PriceListGUID  from PriceList where Type = 2 and Active = 1 and DefaultList = 1 )\n";
            // Ordered by InsuranceCode; the Norway script orders by SortIndex instead.
            _commandLine += "	        order by Insurance.InsuranceCode\n";
            _commandLine += "\n";
            _commandLine += "	        select * from PriceList where [Type] = 1;\n";
            _commandLine += "        	\n";
            _commandLine += "        	\n";
            // SQL Server ignores the trailing spaces after RETURN.
            _commandLine += "	        RETURN      \n";
            #endregion

            sp.CommandLine = _commandLine;
            return sp;
        }
        /// <summary>
        /// Iceland script for builds 1198 to 1284, starting where the 1198 range ends. It is the
        /// 1198 script plus a type-5 article set, giving 15 result sets; the price and insurance
        /// queries are unchanged.
        /// </summary>
        [OpusDB(
             "SelectRecordTextTables"
         , 2200, OpusAppVer.Opus60, 1198, OpusBuild.Iceland, OpusAppVer.Opus60, 1284)]
        public SP SelectRecordTextTablesIs1284()
        {

            // 1198 and 1284 must match the attribute; the first equals the second number of the
            // preceding Iceland range, so the chain has no gap.
            SP sp = new SP(
                  "SelectRecordTextTables"
                , OpusAppVer.Opus60, 1198
                , ""
                , OpusAppVer.Opus60, 1284
                );

            #region CommandLine
            _commandLine = "";
            _commandLine += "       CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
            _commandLine += "            @PriceList_GUID uniqueidentifier\n";
            _commandLine += "            AS\n";
            _commandLine += "	        SET NOCOUNT ON \n";
            _commandLine += "        	\n";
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
            // This type-5 set is the one absent from the 1198 script; adding it pushes the colour,
            // measurement, price and all later sets down one position.
            _commandLine += "	        SELECT	MaterialRegisterGUID as CementGUID, \n";
            _commandLine += "					ArticleName as CementName, \n";
            _commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "					lnkMaterialTreatmentCode on \n";
            _commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "			where OpusArticleType = 5\n";
            _commandLine += "\n";
            _commandLine += "	        SELECT TreatmentColourID, ColourName FROM TreatmentColour;\n";
            _commandLine += "	        SELECT MeasurementID, MeasurementName FROM Measurement;\n";
            // Still Price.* joined to treatment-code links with no price-list filter, so every
            // price in the table is returned whatever @PriceList_GUID holds.
            _commandLine += "	        select lnkPriceTreatmentCode.TreatmentCode_ID, Price.* from Price\n";
            _commandLine += "	        left Join \n";
            _commandLine += "	        lnkPriceTreatmentCode on lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID\n";
            _commandLine += "	        SELECT * FROM Prices;\n";
            _commandLine += "	        SELECT * FROM ICD10;\n";
            _commandLine += "	        SELECT VATID, VatName FROM VAT;\n";
            _commandLine += "	        select * from lnkPriceTreatmentCode;\n";
            _commandLine += "        	\n";
            // Same insurance query as the 1198 version: Insurance columns only, inner-joined to
            // InsuranceRatesIs and ordered by InsuranceCode.
            _commandLine += "	        select InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, Description  from Insurance \n";
            _commandLine += "	        join InsuranceRatesIs on InsuranceRatesIs.Insurance_GUID = Insurance.InsuranceGUID\n";
            _commandLine += "	        where PriceList_GUID in (select PriceListGUID  from PriceList where Type = 2 and Active = 1 and DefaultList = 1 )\n";
            _commandLine += "	        order by Insurance.InsuranceCode\n";
            _commandLine += "\n";
            _commandLine += "	        select * from PriceList where [Type] = 1;\n";
            _commandLine += "        	\n";
            _commandLine += "        	\n";
            _commandLine += "	        RETURN      \n";
            #endregion

            // The finished 1284 script goes to the SP; _commandLine keeps the same text only until
            // another of these methods clears it.
            sp.CommandLine = _commandLine;
            return sp;
        }
        /// <summary>
        /// Iceland script for builds 1284 to 1330. Compared with the 1284 version, only the price
        /// set changes: it moves from Price.* to an explicit column list joined to VAT and Prices,
        /// but it still returns prices from every price list.
        /// </summary>
        [OpusDB(
         "SelectRecordTextTables"
     , 2200, OpusAppVer.Opus60, 1284, OpusBuild.Iceland, OpusAppVer.Opus60, 1330)]
        public SP SelectRecordTextTablesIs1330()
        {
            // 1284 and 1330 repeat the attribute's pair and continue the Iceland chain from the
            // previous method.
            SP sp = new SP(
                  "SelectRecordTextTables"
                , OpusAppVer.Opus60, 1284
                , ""
                , OpusAppVer.Opus60, 1330
                );

            #region CommandLine
            _commandLine = "";
            _commandLine += "       CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
            _commandLine += "            @PriceList_GUID uniqueidentifier\n";
            _commandLine += "            AS\n";
            _commandLine += "	        SET NOCOUNT ON \n";
            _commandLine += "        	\n";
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
            // The explicit columns give this set a fixed shape that matches the Norway and Iceland
            // 1332 price sets column for column.
            _commandLine += "			SELECT	lnkPriceTreatmentCode.TreatmentCode_ID, Price.PriceGUID, Price.TS_Price, Price.Business_ID, Price.Enterprise_ID, \n";
            _commandLine += "					VAT.VATName, Price.PriceGroup_ID, Price.ValidSurfaces, Price.ValidQuantities, Price.PriceName, Price.PriceCode, \n";
            _commandLine += "					Price.Description, Prices.Rate1, Prices.Rate2, Prices.Rate3, Prices.Rate4, Prices.IsPerHour, Price.VAT_ID \n";
            _commandLine += "			FROM	Price LEFT OUTER JOIN \n";
            _commandLine += "					VAT ON Price.VAT_ID = VAT.VATID LEFT OUTER JOIN \n";
            _commandLine += "					Prices ON Price.PriceGUID = Prices.Price_GUID LEFT OUTER JOIN \n";
            // The statement ends at this semicolon with no WHERE clause, so all prices are
            // returned, each repeated once per combination of Prices row and link, as in the
            // filtered versions.
            _commandLine += "					lnkPriceTreatmentCode ON lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID; \n";
            _commandLine += "	        SELECT * FROM Prices;\n";
            _commandLine += "	        SELECT * FROM ICD10;\n";
            _commandLine += "	        SELECT VATID, VatName FROM VAT;\n";
            _commandLine += "	        select * from lnkPriceTreatmentCode;\n";
            _commandLine += "        	\n";
            // Insurance columns without rate columns, from the same InsuranceRatesIs join as the
            // earlier Iceland versions.
            _commandLine += "	        select InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, Description  from Insurance \n";
            _commandLine += "	        join InsuranceRatesIs on InsuranceRatesIs.Insurance_GUID = Insurance.InsuranceGUID\n";
            _commandLine += "	        where PriceList_GUID in (select PriceListGUID  from PriceList where Type = 2 and Active = 1 and DefaultList = 1 )\n";
            _commandLine += "	        order by Insurance.InsuranceCode\n";
            _commandLine += "\n";
            _commandLine += "	        select * from PriceList where [Type] = 1;\n";
            _commandLine += "        	\n";
            _commandLine += "        	\n";
            _commandLine += "	        RETURN      \n";
            #endregion

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion
        #region SelectRecordTextTablesIs1332
        [OpusDB(
            "SelectRecordTextTables"
       , 2200, OpusAppVer.Opus60, 1330, OpusBuild.Iceland, OpusAppVer.Opus60, 1332)]
        public SP SelectRecordTextTablesIs1332()
        {

            // 1330 and 1332 repeat the attribute's pair; the Norway method uses the same pair.
            SP sp = new SP(
                  "SelectRecordTextTables"
                , OpusAppVer.Opus60, 1330
                , "" 
                , OpusAppVer.Opus60, 1332
                );

            #region CommandLine
            _commandLine = "";
            _commandLine += "       CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
            _commandLine += "            @PriceList_GUID uniqueidentifier\n";
            _commandLine += "            AS\n";
            _commandLine += "	        SET NOCOUNT ON \n";
            _commandLine += "        	\n";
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
            // From here on, the price set is identical to the Norway one: explicit columns and
            // left outer joins to VAT, Prices and the link table.
            _commandLine += "			SELECT	lnkPriceTreatmentCode.TreatmentCode_ID, Price.PriceGUID, Price.TS_Price, Price.Business_ID, Price.Enterprise_ID, \n";
            _commandLine += "					VAT.VATName, Price.PriceGroup_ID, Price.ValidSurfaces, Price.ValidQuantities, Price.PriceName, Price.PriceCode, \n";
            _commandLine += "					Price.Description, Prices.Rate1, Prices.Rate2, Prices.Rate3, Prices.Rate4, Prices.IsPerHour, Price.VAT_ID \n";
            _commandLine += "			FROM	Price LEFT OUTER JOIN \n";
            _commandLine += "					VAT ON Price.VAT_ID = VAT.VATID LEFT OUTER JOIN \n";
            _commandLine += "					Prices ON Price.PriceGUID = Prices.Price_GUID LEFT OUTER JOIN \n";
            _commandLine += "					lnkPriceTreatmentCode ON lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID \n";
            // This filter is the only change from the 1330 script; a NULL or unmatched
            // @PriceList_GUID empties only this set.
            _commandLine += "					WHERE PriceList_GUID = @PriceList_GUID ; \n";
            _commandLine += "	        SELECT * FROM Prices;\n";
            _commandLine += "	        SELECT * FROM ICD10;\n";
            _commandLine += "	        SELECT VATID, VatName FROM VAT;\n";
            _commandLine += "	        select * from lnkPriceTreatmentCode;\n";
            _commandLine += "        	\n";
            // The insurance query keeps the Iceland form: InsuranceRatesIs joined, no rate columns
            // selected, ordered by InsuranceCode.
            _commandLine += "	        select InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, Description  from Insurance \n";
            _commandLine += "	        join InsuranceRatesIs on InsuranceRatesIs.Insurance_GUID = Insurance.InsuranceGUID\n";
            _commandLine += "	        where PriceList_GUID in (select PriceListGUID  from PriceList where Type = 2 and Active = 1 and DefaultList = 1 )\n";
            _commandLine += "	        order by Insurance.InsuranceCode\n";
            _commandLine += "\n";
            _commandLine += "	        select * from PriceList where [Type] = 1;\n";
            _commandLine += "        	\n";
            _commandLine += "        	\n";
            _commandLine += "	        RETURN      \n";
            #endregion

            // Assigned after the final RETURN line is appended, so the SP receives the complete
            // script.
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion
    }
}
