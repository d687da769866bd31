/*
 * Builds the text of a CREATE PROCEDURE script for the stored procedure SelectRecordTextTables,
 * one method per country build and application-version range, and returns it wrapped in an SP
 * object. Every method empties the shared _commandLine field, appends the script line by line,
 * copies the finished text into the new SP's CommandLine and returns that SP. The OpusDB attribute
 * on each method and the SP constructor inside it carry the same procedure name and version pair.
 * Each script returns a fixed sequence of result sets: treatment codes, material-register articles
 * split by OpusArticleType, colours, measurements, prices, ICD10 codes, VAT, links, insurances and
 * price lists. The variants differ in the insurance rate table and its ordering, in whether a
 * type-5 article set is returned, and in how price rows are selected and filtered.
 */
using System;
using System.Linq;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        #region Private fields


        #endregion //Private fields

        /// *******************************************************************************
        /// Added in version 6.0.1198.XX
        /// Purpose:This stored procedure is used in RecordText, to fetch text tables at start.
        /// Parameters: @PriceList_GUID
        /// *******************************************************************************
        [OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus60, 1198, OpusBuild.Norway, OpusAppVer.Opus60, 1284)]
        public SP SelectRecordTextTablesNo1284()
        {
             // Norway variant. The version pair passed here (Opus60 1198 to Opus60 1284) repeats
             // the one in the OpusDB attribute above, so the two should be changed together. The
             // constructor takes no build value; Norway is named only in the attribute.
             SP _newSP = new SP("SelectRecordTextTables", OpusAppVer.Opus60, 1198, "", OpusAppVer.Opus60, 1284);
             // _commandLine is a class field shared by every method here and is built with +=. It
             // must be emptied first; otherwise the previous call's script would stay in front of
             // this one and the text would hold two CREATE PROCEDURE statements.
             _commandLine = "";
             // CREATE PROCEDURE fails in SQL Server if a procedure of that name already exists, so
             // this script can only succeed where SelectRecordTextTables is not yet defined.
             _commandLine += "       CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
             _commandLine += "            @PriceList_GUID uniqueidentifier\n";
             _commandLine += "            AS\n";
             // SET NOCOUNT ON stops SQL Server from sending a row-count message after each of the
             // many SELECTs, so the client receives only the result sets.
             _commandLine += "\t        SET NOCOUNT ON \n";
             _commandLine += "        \t\n";
             // First result set. This script returns 15 sets in this order: treatment codes, five
             // material-register groups (article types 1 to 5), colours, measurements, prices with
             // treatment codes, Prices, ICD10, VAT, the price-treatment-code links, insurances and
             // type-1 price lists. Inserting, removing or moving a SELECT shifts the position of
             // every later set.
             _commandLine += "\t        SELECT TreatmentCodeID,FullName, [Type] FROM TreatmentCode;\n";
             _commandLine += "\n";
             // Every appended piece ends with \n, and here that matters beyond layout: '--' starts
             // an SQL comment that runs to the end of the line, so a missing newline would turn
             // the following SELECT into comment text.
             _commandLine += "\t\t\t-- Material\n";
             // The left join keeps every type-1 article. An article with no
             // lnkMaterialTreatmentCode row comes back once with a null TreatmentCode_ID; one
             // linked to two treatment codes comes back twice, once per code. The next four
             // SELECTs repeat this shape for types 2 to 5 and change only the aliases and the
             // OpusArticleType value.
             _commandLine += "\t        SELECT\tMaterialRegisterGUID as MaterialGUID, \n";
             _commandLine += "\t\t\t\t\tArticleName as MaterialName, \n";
             _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
             _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
             _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
             _commandLine += "\t\t\twhere OpusArticleType = 1\n";
             _commandLine += "\n";
             _commandLine += "\t\t\t-- Liner\n";
             _commandLine += "\t\t\tSELECT\tMaterialRegisterGUID as LinerGUID, \n";
             _commandLine += "\t\t\t\t\tArticleName as LinerName, \n";
             _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
             _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
             _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
             _commandLine += "\t\t\twhere OpusArticleType = 2\n";
             _commandLine += "\n";
             _commandLine += "\t\t\t-- Bonding\n";
             _commandLine += "\t        SELECT\tMaterialRegisterGUID as BondingGUID, \n";
             _commandLine += "\t\t\t\t\tArticleName as BondingName, \n";
             _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
             _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
             _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
             _commandLine += "\t\t\twhere OpusArticleType = 3\n";
             _commandLine += "\n";
             _commandLine += "\t\t\t-- Etch\n";
             _commandLine += "\t        SELECT\tMaterialRegisterGUID as EtchGUID, \n";
             _commandLine += "\t\t\t\t\tArticleName as EtchName, \n";
             _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
             _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
             _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
             _commandLine += "\t\t\twhere OpusArticleType = 4\n";
             _commandLine += "\n";
             // Type-5 articles form the sixth result set. The Swedish 1198 script leaves this
             // SELECT out and so returns one set fewer.
             _commandLine += "\t        SELECT\tMaterialRegisterGUID as CementGUID, \n";
             _commandLine += "\t\t\t\t\tArticleName as CementName, \n";
             _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
             _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
             _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
             _commandLine += "\t\t\twhere OpusArticleType = 5\n";
             _commandLine += "\n";
             // TreatmentColour and Measurement are returned whole as id and name pairs, with no
             // filter.
             _commandLine += "\t        SELECT TreatmentColourID, ColourName FROM TreatmentColour;\n";
             _commandLine += "\t        SELECT MeasurementID, MeasurementName FROM Measurement;\n";
             // Every Price row is kept. A price linked to several treatment codes appears once per
             // link, and one with no link gets a null TreatmentCode_ID, followed by all Price
             // columns. The statement has no closing semicolon; SQL Server still treats the next
             // SELECT as a new statement and a new result set.
             _commandLine += "\t        select lnkPriceTreatmentCode.TreatmentCode_ID, Price.* from Price\n";
             _commandLine += "\t        left Join \n";
             _commandLine += "\t        lnkPriceTreatmentCode on lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID\n";
             _commandLine += "\t        SELECT * FROM Prices;\n";
             _commandLine += "\t        SELECT * FROM ICD10;\n";
             _commandLine += "\t        SELECT VATID, VatName FROM VAT;\n";
             _commandLine += "\t        select * from lnkPriceTreatmentCode;\n";
             _commandLine += "        \t\n";
             // Inner join, so only insurances with at least one InsuranceRatesNo row are returned,
             // and only rows whose PriceList_GUID belongs to a price list with Type 2, Active 1
             // and DefaultList 1. IN lets several such price lists qualify. An insurance with
             // rates in two of them appears twice; if none qualifies, this set is empty.
             _commandLine += "\t        select InsuranceGUID, TS_Insurance, InsuranceCode, Description  from Insurance \n";
             _commandLine += "\t        join InsuranceRatesNo on InsuranceRatesNo.Insurance_GUID = Insurance.InsuranceGUID\n";
             _commandLine += "\t        where PriceList_GUID in (select PriceListGUID  from PriceList where Type = 2 and Active = 1 and DefaultList = 1 )\n";
             // Ordered by the rate table's SortIndex; the Swedish scripts order by
             // Insurance.InsuranceCode instead.
             _commandLine += "\t        order by InsuranceRatesNo.SortIndex\n";
             _commandLine += "\n";
             // Last result set: every price list of Type 1, with no filter on Active or
             // DefaultList.
             _commandLine += "\t        select * from PriceList where [Type] = 1;\n";
             _commandLine += "        \t\n";
             _commandLine += "        \t\n";
             // RETURN with no value ends the procedure with return status 0.
             _commandLine += "\t        RETURN      \n";
            // The finished text is stored on the SP created at the top of this method, which is
            // the only result. Nothing is executed here; the field keeps the same text until the
            // next method empties it.
            _newSP.CommandLine = _commandLine;
            return _newSP;
        }


        /// *******************************************************************************
        /// Added in version 6.0.1189.XX
        /// Purpose:This stored procedure is used in RecordText, to fetch text tables at start.
        /// To be used in Sweden. 
        /// Parameters: @PriceList_GUID
        /// *******************************************************************************
        [OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus60, 1189, OpusBuild.Sweden, OpusAppVer.Opus60, 1198)]
        public SP SelectRecordTextTablesSe1198()
        {
            // Swedish variant for the version pair Opus60 1189 to 1198, matching its OpusDB
            // attribute. Compared with the Norway script, it has no type-5 (Cement) SELECT, so it
            // returns 14 result sets, and every set after the Etch group sits one position
            // earlier.
            SP _newSP = new SP("SelectRecordTextTables", OpusAppVer.Opus60, 1189, "", OpusAppVer.Opus60, 1198);
            // Emptied for the same reason as in the other methods: += would otherwise append to
            // the previous script.
            _commandLine = "";
            _commandLine += "       CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
            _commandLine += "            @PriceList_GUID uniqueidentifier\n";
            _commandLine += "            AS\n";
            _commandLine += "\t        SET NOCOUNT ON \n";
            _commandLine += "        \t\n";
            _commandLine += "\t        SELECT TreatmentCodeID,FullName, [Type] FROM TreatmentCode;\n";
            // There is no blank line before this comment line, but the statement above ends with a
            // semicolon and a newline, so the '--' still covers only its own line.
            _commandLine += "\t\t\t-- Material\n";
            _commandLine += "\t        SELECT\tMaterialRegisterGUID as MaterialGUID, \n";
            _commandLine += "\t\t\t\t\tArticleName as MaterialName, \n";
            _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "\t\t\twhere OpusArticleType = 1\n";
            _commandLine += "\n";
            _commandLine += "\t\t\t-- Liner\n";
            _commandLine += "\t\t\tSELECT\tMaterialRegisterGUID as LinerGUID, \n";
            _commandLine += "\t\t\t\t\tArticleName as LinerName, \n";
            _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "\t\t\twhere OpusArticleType = 2\n";
            _commandLine += "\n";
            _commandLine += "\t\t\t-- Bonding\n";
            _commandLine += "\t        SELECT\tMaterialRegisterGUID as BondingGUID, \n";
            _commandLine += "\t\t\t\t\tArticleName as BondingName, \n";
            _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "\t\t\twhere OpusArticleType = 3\n";
            _commandLine += "\n";
            _commandLine += "\t\t\t-- Etch\n";
            _commandLine += "\t        SELECT\tMaterialRegisterGUID as EtchGUID, \n";
            _commandLine += "\t\t\t\t\tArticleName as EtchName, \n";
            _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "\t\t\twhere OpusArticleType = 4\n";
            _commandLine += "\n";
            // The colour set follows the Etch group directly here; in the 1284 and later Swedish
            // scripts, a type-5 group comes between them.
            _commandLine += "\t        SELECT TreatmentColourID, ColourName FROM TreatmentColour;\n";
            _commandLine += "\t        SELECT MeasurementID, MeasurementName FROM Measurement;\n";
            _commandLine += "\t        select lnkPriceTreatmentCode.TreatmentCode_ID, Price.* from Price\n";
            _commandLine += "\t        left Join \n";
            _commandLine += "\t        lnkPriceTreatmentCode on lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID\n";
            _commandLine += "\t        SELECT * FROM Prices;\n";
            _commandLine += "\t        SELECT * FROM ICD10;\n";
            _commandLine += "\t        SELECT VATID, VatName FROM VAT;\n";
            _commandLine += "\t        select * from lnkPriceTreatmentCode;\n";
            _commandLine += "        \t\n";
            // Unlike the Norway script, this query also selects InsuranceName and takes its rates
            // from InsuranceRatesSe. The same inner join and default price-list filter apply: an
            // insurance with no matching rate row is left out, and one with rates in two
            // qualifying price lists appears twice.
            _commandLine += "\t        select InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, Description  from Insurance \n";
            _commandLine += "\t        join InsuranceRatesSe on InsuranceRatesSe.Insurance_GUID = Insurance.InsuranceGUID\n";
            _commandLine += "\t        where PriceList_GUID in (select PriceListGUID  from PriceList where Type = 2 and Active = 1 and DefaultList = 1 )\n";
            // Ordered by the insurance's own code rather than by a sort index from the rate table.
            _commandLine += "\t        order by Insurance.InsuranceCode\n";
            _commandLine += "\n";
            _commandLine += "\t        select * from PriceList where [Type] = 1;\n";
            _commandLine += "        \t\n";
            _commandLine += "        \t\n";
            _commandLine += "\t        RETURN      \n";
            _newSP.CommandLine = _commandLine;
            return _newSP;
        }

        /// *******************************************************************************
        /// Added in version 6.0.1198.XX
        /// Purpose:This stored procedure is used in RecordText, to fetch text tables at start.
        /// To be used in Sweden. 
        /// Parameters: @PriceList_GUID
        /// *******************************************************************************
        [OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus60, 1198, OpusBuild.Sweden, OpusAppVer.Opus60, 1284)]
        public SP SelectRecordTextTablesSe1284()
        {
            // Swedish variant for Opus60 1198 to 1284. It matches the 1198 Swedish script except
            // for the added type-5 SELECT, which gives 15 result sets in the same order as the
            // Norway script. The two still differ in the insurance query. The Swedish ranges chain
            // on: 1189–1198, 1198–1284, 1284–1330 and 1330–1332, each starting where the previous
            // one ends.
            SP _newSP = new SP("SelectRecordTextTables", OpusAppVer.Opus60, 1198, "", OpusAppVer.Opus60, 1284);
            _commandLine = "";
            _commandLine += "       CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
            _commandLine += "            @PriceList_GUID uniqueidentifier\n";
            _commandLine += "            AS\n";
            _commandLine += "\t        SET NOCOUNT ON \n";
            _commandLine += "        \t\n";
            _commandLine += "\t        SELECT TreatmentCodeID,FullName, [Type] FROM TreatmentCode;\n";
            _commandLine += "\t\t\t-- Material\n";
            _commandLine += "\t        SELECT\tMaterialRegisterGUID as MaterialGUID, \n";
            _commandLine += "\t\t\t\t\tArticleName as MaterialName, \n";
            _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "\t\t\twhere OpusArticleType = 1\n";
            _commandLine += "\n";
            _commandLine += "\t\t\t-- Liner\n";
            _commandLine += "\t\t\tSELECT\tMaterialRegisterGUID as LinerGUID, \n";
            _commandLine += "\t\t\t\t\tArticleName as LinerName, \n";
            _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "\t\t\twhere OpusArticleType = 2\n";
            _commandLine += "\n";
            _commandLine += "\t\t\t-- Bonding\n";
            _commandLine += "\t        SELECT\tMaterialRegisterGUID as BondingGUID, \n";
            _commandLine += "\t\t\t\t\tArticleName as BondingName, \n";
            _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "\t\t\twhere OpusArticleType = 3\n";
            _commandLine += "\n";
            _commandLine += "\t\t\t-- Etch\n";
            _commandLine += "\t        SELECT\tMaterialRegisterGUID as EtchGUID, \n";
            _commandLine += "\t\t\t\t\tArticleName as EtchName, \n";
            _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "\t\t\twhere OpusArticleType = 4\n";
            _commandLine += "\n";
            // Type-5 articles are added back as the sixth result set, with the same left-join
            // behaviour as the four groups above.
            _commandLine += "\t        SELECT\tMaterialRegisterGUID as CementGUID, \n";
            _commandLine += "\t\t\t\t\tArticleName as CementName, \n";
            _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "\t\t\twhere OpusArticleType = 5\n";
            _commandLine += "\n";
            _commandLine += "\t        SELECT TreatmentColourID, ColourName FROM TreatmentColour;\n";
            _commandLine += "\t        SELECT MeasurementID, MeasurementName FROM Measurement;\n";
            _commandLine += "\t        select lnkPriceTreatmentCode.TreatmentCode_ID, Price.* from Price\n";
            _commandLine += "\t        left Join \n";
            _commandLine += "\t        lnkPriceTreatmentCode on lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID\n";
            _commandLine += "\t        SELECT * FROM Prices;\n";
            _commandLine += "\t        SELECT * FROM ICD10;\n";
            _commandLine += "\t        SELECT VATID, VatName FROM VAT;\n";
            _commandLine += "\t        select * from lnkPriceTreatmentCode;\n";
            _commandLine += "        \t\n";
            // Same insurance query as the 1198 Swedish script: InsuranceRatesSe, InsuranceName
            // included, ordered by InsuranceCode.
            _commandLine += "\t        select InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, Description  from Insurance \n";
            _commandLine += "\t        join InsuranceRatesSe on InsuranceRatesSe.Insurance_GUID = Insurance.InsuranceGUID\n";
            _commandLine += "\t        where PriceList_GUID in (select PriceListGUID  from PriceList where Type = 2 and Active = 1 and DefaultList = 1 )\n";
            _commandLine += "\t        order by Insurance.InsuranceCode\n";
            _commandLine += "\n";
            _commandLine += "\t        select * from PriceList where [Type] = 1;\n";
            _commandLine += "        \t\n";
            _commandLine += "        \t\n";
            _commandLine += "\t        RETURN      \n";
            _newSP.CommandLine = _commandLine;
            return _newSP;
        }

        /// *******************************************************************************
        /// Added in version 6.0.1284.XX
        /// Purpose:This stored procedure is used in RecordText, to fetch text tables at start.
        /// To be used in Sweden. 
        /// Parameters: @PriceList_GUID
        /// *******************************************************************************
        [OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus60, 1284, OpusBuild.Sweden, OpusAppVer.Opus60, 1330)]
        public SP SelectRecordTextTablesSe1330()
        {
            // Swedish variant for Opus60 1284 to 1330. Only the price result set changes from the
            // 1284 script: it lists named columns and joins VAT and Prices instead of returning
            // Price.*.
            SP _newSP = new SP("SelectRecordTextTables", OpusAppVer.Opus60, 1284, "", OpusAppVer.Opus60, 1330);
            _commandLine = "";
            _commandLine += "       CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
            _commandLine += "            @PriceList_GUID uniqueidentifier\n";
            _commandLine += "            AS\n";
            _commandLine += "\t        SET NOCOUNT ON \n";
            _commandLine += "        \t\n";
            _commandLine += "\t        SELECT TreatmentCodeID,FullName, [Type] FROM TreatmentCode;\n";
            _commandLine += "\t\t\t-- Material\n";
            _commandLine += "\t        SELECT\tMaterialRegisterGUID as MaterialGUID, \n";
            _commandLine += "\t\t\t\t\tArticleName as MaterialName, \n";
            _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "\t\t\twhere OpusArticleType = 1\n";
            _commandLine += "\n";
            _commandLine += "\t\t\t-- Liner\n";
            _commandLine += "\t\t\tSELECT\tMaterialRegisterGUID as LinerGUID, \n";
            _commandLine += "\t\t\t\t\tArticleName as LinerName, \n";
            _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "\t\t\twhere OpusArticleType = 2\n";
            _commandLine += "\n";
            _commandLine += "\t\t\t-- Bonding\n";
            _commandLine += "\t        SELECT\tMaterialRegisterGUID as BondingGUID, \n";
            _commandLine += "\t\t\t\t\tArticleName as BondingName, \n";
            _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "\t\t\twhere OpusArticleType = 3\n";
            _commandLine += "\n";
            _commandLine += "\t\t\t-- Etch\n";
            _commandLine += "\t        SELECT\tMaterialRegisterGUID as EtchGUID, \n";
            _commandLine += "\t\t\t\t\tArticleName as EtchName, \n";
            _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "\t\t\twhere OpusArticleType = 4\n";
            _commandLine += "\n";
            _commandLine += "\t        SELECT\tMaterialRegisterGUID as CementGUID, \n";
            _commandLine += "\t\t\t\t\tArticleName as CementName, \n";
            _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "\t\t\twhere OpusArticleType = 5\n";
            _commandLine += "\n";
            _commandLine += "\t        SELECT TreatmentColourID, ColourName FROM TreatmentColour;\n";
            _commandLine += "\t        SELECT MeasurementID, MeasurementName FROM Measurement;\n";
            // Three left outer joins hang off Price, so every Price row survives. VATName is null
            // when VAT_ID matches no VAT row, and Rate1–Rate4 and IsPerHour are null when the
            // price has no Prices row. Rows multiply across the joins: a price with two Prices
            // rows and three treatment-code links comes back 2 × 3 = 6 times.
            _commandLine += "\t\t\tSELECT\tlnkPriceTreatmentCode.TreatmentCode_ID, Price.PriceGUID, Price.TS_Price, Price.Business_ID, Price.Enterprise_ID, \n";
            _commandLine += "\t\t\t\t\tVAT.VATName, Price.PriceGroup_ID, Price.ValidSurfaces, Price.ValidQuantities, Price.PriceName, Price.PriceCode, \n";
            _commandLine += "\t\t\t\t\tPrice.Description, Prices.Rate1, Prices.Rate2, Prices.Rate3, Prices.Rate4, Prices.IsPerHour, Price.VAT_ID \n";
            _commandLine += "\t\t\tFROM\tPrice LEFT OUTER JOIN \n";
            _commandLine += "\t\t\t\t\tVAT ON Price.VAT_ID = VAT.VATID LEFT OUTER JOIN \n";
            _commandLine += "\t\t\t\t\tPrices ON Price.PriceGUID = Prices.Price_GUID LEFT OUTER JOIN \n";
            // The semicolon ends the price statement. The Prices, ICD10, VAT and link sets that
            // follow are unchanged, so the set count stays at 15 and every position matches the
            // 1284 script.
            _commandLine += "\t\t\t\t\tlnkPriceTreatmentCode ON lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID; \n";
            _commandLine += "\t        SELECT * FROM Prices;\n";
            _commandLine += "\t        SELECT * FROM ICD10;\n";
            _commandLine += "\t        SELECT VATID, VatName FROM VAT;\n";
            _commandLine += "\t        select * from lnkPriceTreatmentCode;\n";
            _commandLine += "        \t\n";
            _commandLine += "\t        select InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, Description  from Insurance \n";
            _commandLine += "\t        join InsuranceRatesSe on InsuranceRatesSe.Insurance_GUID = Insurance.InsuranceGUID\n";
            _commandLine += "\t        where PriceList_GUID in (select PriceListGUID  from PriceList where Type = 2 and Active = 1 and DefaultList = 1 )\n";
            _commandLine += "\t        order by Insurance.InsuranceCode\n";
            _commandLine += "\n";
            _commandLine += "\t        select * from PriceList where [Type] = 1;\n";
            _commandLine += "        \t\n";
            _commandLine += "        \t\n";
            _commandLine += "\t        RETURN      \n";
            _newSP.CommandLine = _commandLine;
            return _newSP;
        }

        /// *******************************************************************************
        /// Added in version 6.0.1330.XX
        /// Purpose:This stored procedure is used in RecordText, to fetch text tables at start.
        /// To be used in Sweden. 
        /// Added so that only prices of the given price list are fetched!
        /// Parameters: @PriceList_GUID
        /// *******************************************************************************
        [OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus60, 1330, OpusBuild.Sweden, OpusAppVer.Opus60, 1332)]
        public SP SelectRecordTextTablesSe1332()
        {
            // Swedish variant for Opus60 1330 to 1332. It is the 1330 script with one change: the
            // joined price rows are filtered by @PriceList_GUID.
            SP _newSP = new SP("SelectRecordTextTables", OpusAppVer.Opus60, 1330, "", OpusAppVer.Opus60, 1332);
            _commandLine = "";
            _commandLine += "       CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
            _commandLine += "            @PriceList_GUID uniqueidentifier\n";
            _commandLine += "            AS\n";
            _commandLine += "\t        SET NOCOUNT ON \n";
            _commandLine += "        \t\n";
            _commandLine += "\t        SELECT TreatmentCodeID,FullName, [Type] FROM TreatmentCode;\n";
            _commandLine += "\t\t\t-- Material\n";
            _commandLine += "\t        SELECT\tMaterialRegisterGUID as MaterialGUID, \n";
            _commandLine += "\t\t\t\t\tArticleName as MaterialName, \n";
            _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "\t\t\twhere OpusArticleType = 1\n";
            _commandLine += "\n";
            _commandLine += "\t\t\t-- Liner\n";
            _commandLine += "\t\t\tSELECT\tMaterialRegisterGUID as LinerGUID, \n";
            _commandLine += "\t\t\t\t\tArticleName as LinerName, \n";
            _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "\t\t\twhere OpusArticleType = 2\n";
            _commandLine += "\n";
            _commandLine += "\t\t\t-- Bonding\n";
            _commandLine += "\t        SELECT\tMaterialRegisterGUID as BondingGUID, \n";
            _commandLine += "\t\t\t\t\tArticleName as BondingName, \n";
            _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "\t\t\twhere OpusArticleType = 3\n";
            _commandLine += "\n";
            _commandLine += "\t\t\t-- Etch\n";
            _commandLine += "\t        SELECT\tMaterialRegisterGUID as EtchGUID, \n";
            _commandLine += "\t\t\t\t\tArticleName as EtchName, \n";
            _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "\t\t\twhere OpusArticleType = 4\n";
            _commandLine += "\n";
            _commandLine += "\t        SELECT\tMaterialRegisterGUID as CementGUID, \n";
            _commandLine += "\t\t\t\t\tArticleName as CementName, \n";
            _commandLine += "\t\t\t\t\tTreatmentCode_ID FROM MaterialRegister left join \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode on \n";
            _commandLine += "\t\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
            _commandLine += "\t\t\twhere OpusArticleType = 5\n";
            _commandLine += "\n";
            _commandLine += "\t        SELECT TreatmentColourID, ColourName FROM TreatmentColour;\n";
            _commandLine += "\t        SELECT MeasurementID, MeasurementName FROM Measurement;\n";
            _commandLine += "\t\t\tSELECT\tlnkPriceTreatmentCode.TreatmentCode_ID, Price.PriceGUID, Price.TS_Price, Price.Business_ID, Price.Enterprise_ID, \n";
            _commandLine += "\t\t\t\t\tVAT.VATName, Price.PriceGroup_ID, Price.ValidSurfaces, Price.ValidQuantities, Price.PriceName, Price.PriceCode, \n";
            _commandLine += "\t\t\t\t\tPrice.Description, Prices.Rate1, Prices.Rate2, Prices.Rate3, Prices.Rate4, Prices.IsPerHour, Price.VAT_ID \n";
            _commandLine += "\t\t\tFROM\tPrice LEFT OUTER JOIN \n";
            _commandLine += "\t\t\t\t\tVAT ON Price.VAT_ID = VAT.VATID LEFT OUTER JOIN \n";
            _commandLine += "\t\t\t\t\tPrices ON Price.PriceGUID = Prices.Price_GUID LEFT OUTER JOIN \n";
            // Unlike the 1330 script, this line has no semicolon, because the statement continues
            // with the WHERE below, which then applies to the whole joined row set.
            _commandLine += "\t\t\t\t\tlnkPriceTreatmentCode ON lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID \n";
            // Only rows whose PriceList_GUID equals the parameter are returned. A NULL parameter,
            // or a NULL PriceList_GUID, never satisfies '=', so passing NULL leaves this result
            // set empty and leaves the other sets unaffected. The column is unqualified, so it
            // must exist in exactly one of Price, VAT, Prices and lnkPriceTreatmentCode, or the
            // statement fails as ambiguous or invalid.
            _commandLine += "\t\t\t\t\tWHERE PriceList_GUID = @PriceList_GUID ; \n";
            // This Prices set, like the link set below, is not filtered by the parameter; only the
            // joined price rows above are.
            _commandLine += "\t        SELECT * FROM Prices;\n";
            _commandLine += "\t        SELECT * FROM ICD10;\n";
            _commandLine += "\t        SELECT VATID, VatName FROM VAT;\n";
            _commandLine += "\t        select * from lnkPriceTreatmentCode;\n";
            _commandLine += "        \t\n";
            _commandLine += "\t        select InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, Description  from Insurance \n";
            _commandLine += "\t        join InsuranceRatesSe on InsuranceRatesSe.Insurance_GUID = Insurance.InsuranceGUID\n";
            // The insurance rows still pick their price lists through the Type 2, Active,
            // DefaultList subquery, independent of @PriceList_GUID.
            _commandLine += "\t        where PriceList_GUID in (select PriceListGUID  from PriceList where Type = 2 and Active = 1 and DefaultList = 1 )\n";
            _commandLine += "\t        order by Insurance.InsuranceCode\n";
            _commandLine += "\n";
            _commandLine += "\t        select * from PriceList where [Type] = 1;\n";
            _commandLine += "        \t\n";
            _commandLine += "        \t\n";
            _commandLine += "\t        RETURN      \n";
            // As in the other methods, the text is attached to the new SP and the SP is returned;
            // building it runs nothing against the database.
            _newSP.CommandLine = _commandLine;
            return _newSP;
        }

    }
}
