/*
 * Builds the SQL Server CREATE VIEW statements for ViewPrices, TreatmentView and
 * TreatmentInsuranceView and returns each as a View object, one method per OpusDB attribute. The
 * treatment views select every column of RecordTextView and then, depending on DB.CurrentBuild,
 * either append one country's insurance columns with left joins to that country's rates table,
 * Pricelist and Insurance, or append NULL placeholder columns with no joins. Each method clears
 * and refills the shared _commandLine field, copies it into the View's CommandLine and returns the
 * View, so after a call the field holds the text of whichever builder ran last.
 * TreatmentInsuranceView adds a UNION with a second select whose joins never match, so each record
 * also appears with empty insurance columns.
 */
using System;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusView
    {
        /// <summary>
        /// Returns the ViewPrices definition, which does not read DB.CurrentBuild and so is the
        /// same text for every build. The View gets the view name and the same version pairs that
        /// the attribute carries.
        /// </summary>
        [OpusDB("ViewPrices", 106, OpusAppVer.Opus60, 1323, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1343)]
        public View ViewPrices1343()
        {
            var v = new View("ViewPrices", OpusAppVer.Opus60, 1323, "", OpusAppVer.Opus60, 1343);

            // Cleared first because _commandLine is a field shared by every builder in this class;
            // without the reset, the previous builder's statement would be prefixed to this one.
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.ViewPrices \n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     dbo.PriceListWithPriceView.PriceGUID, dbo.PriceListWithPriceView.TS_Price, dbo.PriceListWithPriceView.Business_ID, \n";
            _commandLine += "                      dbo.PriceListWithPriceView.Enterprise_ID, dbo.PriceListWithPriceView.VAT_ID, dbo.PriceListWithPriceView.PriceGroup_ID, \n";
            _commandLine += "                      dbo.PriceListWithPriceView.ValidSurfaces, dbo.PriceListWithPriceView.ValidQuantities, dbo.PriceListWithPriceView.PriceName, \n";
            _commandLine += "                      dbo.PriceListWithPriceView.PriceCode, dbo.PriceListWithPriceView.Description, dbo.PriceListWithPriceView.PriceListGUID, \n";
            _commandLine += "                      dbo.PriceListWithPriceView.PriceListName, dbo.PriceListWithPriceView.Active, dbo.PriceListWithPriceView.DefaultList, \n";
            // Only the rate columns, IsPerHour and the two Prices keys come from Prices; every
            // other column comes from PriceListWithPriceView and is always filled.
            _commandLine += "                      dbo.PriceListWithPriceView.Type, dbo.Prices.Rate1, dbo.Prices.Rate2, dbo.Prices.Rate3, dbo.Prices.Rate4, dbo.Prices.IsPerHour, \n";
            _commandLine += "                      dbo.Prices.PricesGUID, dbo.Prices.TS_Prices \n";
            // LEFT OUTER JOIN keeps every PriceListWithPriceView row; where no Prices row matches,
            // Rate1 to Rate4, IsPerHour, PricesGUID and TS_Prices come back NULL instead of the
            // row being dropped.
            _commandLine += "FROM\t\tdbo.PriceListWithPriceView LEFT OUTER JOIN\n";
            // Both conditions together tie a Prices row to one price inside one price list;
            // joining on PriceGUID alone would repeat a price once for every list that holds rates
            // for it.
            _commandLine += "                      dbo.Prices ON dbo.PriceListWithPriceView.PriceGUID = dbo.Prices.Price_GUID AND \n";
            _commandLine += "                      dbo.PriceListWithPriceView.PriceListGUID = dbo.Prices.PriceList_GUID  \n";

            // The method only stores the statement text on the View; it does not run it against
            // the database.
            v.CommandLine = _commandLine;
            return v;
        }

        /// <summary>
        /// Returns the TreatmentView definition, whose column list and joins depend on
        /// DB.CurrentBuild. Only the Norway, Sweden, Denmark, Finland and Iceland builds pull
        /// insurance data; every other build gets a single NULL InsuranceCode column so the view
        /// still exposes that name.
        /// </summary>
        [OpusDB("TreatmentView", 125, OpusAppVer.Opus60, 1154, OPUS.Main.OpusBuild.Norway | OPUS.Main.OpusBuild.Sweden | OPUS.Main.OpusBuild.Denmark | OPUS.Main.OpusBuild.Finland | OPUS.Main.OpusBuild.Iceland, OpusAppVer.Opus60, 1324)]
        public View TreatmentView1324()
        {
            var v = new View("TreatmentView", OpusAppVer.Opus60, 1154, "", OpusAppVer.Opus60, 1324);
            // Stays empty for every build that has no rates table, and that empty value later
            // decides that no joins are written.
            string tblName = "";
            // Text placed right after RecordTextView.* in the select list, which is why each value
            // set below begins with a comma.
            string InsCodeCol = "";
            string tblExtCol = "";

            // Each case only assigns strings; nothing is joined yet. Unlisted build values fall to
            // default and get the same placeholder as General.
            switch (DB.CurrentBuild)
            {
                case OpusBuild.None:
                    InsCodeCol = " ,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Default:
                    InsCodeCol = " ,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Internal:
                    InsCodeCol = " ,NULL AS InsuranceCode \n";
                    break;

                // Norway's table has amount, rate, low, high and hourly-rate columns; they are
                // renamed with an ins prefix and InsuranceType becomes InsuranceType2.
                case OpusBuild.Norway:
                    tblName = "InsuranceRatesNo";
                    InsCodeCol = " ,PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName,  \n";
                    InsCodeCol += " InsuranceRates.[Amount] as insAmount, InsuranceRates.[Rate] as insRate, InsuranceRates.[RateLow] as insRateLow, \n";
                    InsCodeCol += " InsuranceRates.[RateHigh] as insRateHigh, \n";
                    InsCodeCol += " InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;

                case OpusBuild.InternalNorway:
                    InsCodeCol = " ,NULL AS InsuranceCode \n";
                    break;

                case OpusBuild.Sweden:
                    // Every country case names a different rates table, but the join below aliases
                    // it as InsuranceRates, so the column lists can all use that one qualifier.
                    tblName = "InsuranceRatesSe";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[Rate1] as insRate1, InsuranceRates.[Rate2] as insRate2\n";
                    break;

                case OpusBuild.InternalSweden:
                    InsCodeCol = " ,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Denmark:
                    // Denmark selects a single Refund column from its rates table besides the
                    // shared price list GUID, InsuranceCode and InsuranceName.
                    tblName = "InsuranceRatesDk";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[Refund]  \n";
                    break;
                case OpusBuild.Finland:
                    // Finland selects PercentageRefund and MaxRefund under their own names,
                    // without an ins prefix.
                    tblName = "InsuranceRatesFi";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[PercentageRefund],InsuranceRates.[MaxRefund] \n";
                    break;
                case OpusBuild.Iceland:
                    tblName = "InsuranceRatesIs";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , \n";
                    InsCodeCol += " InsuranceRates.[Rate1] as insRate1, InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;
                case OpusBuild.General:
                    InsCodeCol = " ,NULL AS InsuranceCode \n";
                    break;
                default:
                    InsCodeCol = " ,NULL AS InsuranceCode \n";
                    break;
            }

            // Joins are added only when a country table was chosen; otherwise FROM names
            // RecordTextView alone, which is why the placeholder lists must not reference
            // InsuranceRates, PLI or Insurance.
            if (tblName != "")
            {
                // All three joins are left joins, so every RecordTextView row survives; a record
                // whose Insurance_GUID has no rates row gets NULL in every rates column.
                tblExtCol = " left OUTER join " + tblName + " as InsuranceRates on RecordTextView.Insurance_GUID = InsuranceRates.Insurance_GUID \n";
                // Must come after the InsuranceRates join because its condition reads
                // InsuranceRates.PriceList_GUID; when no rates row matched, that value is NULL and
                // PLI columns are NULL too.
                tblExtCol += "left join Pricelist PLI on InsuranceRates.PriceList_GUID = PLI.PriceListGUID\n";
                // Joined straight from RecordTextView.Insurance_GUID rather than through
                // InsuranceRates, so Insurance columns can be filled even when the rates table has
                // no row for the record.
                tblExtCol += "left join Insurance on InsuranceGUID = RecordTextView.Insurance_GUID\n";
            }

            // Reset for the same reason as in ViewPrices1343: the field is shared between
            // builders.
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.TreatmentView \n";
            _commandLine += "AS        \n";
            _commandLine += "Select RecordTextView.* \n";
            // For a Denmark build the text becomes Select RecordTextView.* ,PLI.PriceListGUID as
            // insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[Refund] FROM
            // RecordTextView left OUTER join InsuranceRatesDk as InsuranceRates ... and the two
            // further joins; for General it is just Select RecordTextView.* ,NULL AS InsuranceCode
            // FROM RecordTextView.
            _commandLine = _commandLine + InsCodeCol + " \n";
            _commandLine = _commandLine + "FROM RecordTextView " + tblExtCol; 

            v.CommandLine = _commandLine;
            

            v.CommandLine = _commandLine;

            return v;

        }


        /// <summary>
        /// Builds TreatmentView the same way as TreatmentView1324; the difference is that every
        /// placeholder list now also yields an insPriceListGUID column, so that column exists in
        /// every build, not only the five country builds.
        /// </summary>
        [OpusDB("TreatmentView", 125, OpusAppVer.Opus60, 1324, OPUS.Main.OpusBuild.Norway | OPUS.Main.OpusBuild.Sweden | OPUS.Main.OpusBuild.Denmark | OPUS.Main.OpusBuild.Finland | OPUS.Main.OpusBuild.Iceland, OpusAppVer.Opus62, 1597)]
        public View TreatmentView1597()
        {
            var v = new View("TreatmentView", OpusAppVer.Opus60, 1324, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1597);
            string tblName = "";
            string InsCodeCol = "";
            string tblExtCol = "";

            switch (DB.CurrentBuild)
            {
                case OpusBuild.None:
                    // The CAST gives the placeholder a uniqueidentifier type; a bare NULL column
                    // in a SQL Server view would be typed int instead.
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Default:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Internal:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;

                // The five country column lists are the same text as in TreatmentView1324; only
                // the placeholder branches change.
                case OpusBuild.Norway:
                    tblName = "InsuranceRatesNo";
                    InsCodeCol = " ,PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName,  \n";
                    InsCodeCol += " InsuranceRates.[Amount] as insAmount, InsuranceRates.[Rate] as insRate, InsuranceRates.[RateLow] as insRateLow, \n";
                    InsCodeCol += " InsuranceRates.[RateHigh] as insRateHigh, \n";
                    InsCodeCol += " InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;

                case OpusBuild.InternalNorway:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID ,NULL AS InsuranceCode \n";
                    break;

                case OpusBuild.Sweden:
                    tblName = "InsuranceRatesSe";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[Rate1] as insRate1, InsuranceRates.[Rate2] as insRate2\n";
                    break;

                case OpusBuild.InternalSweden:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Denmark:
                    tblName = "InsuranceRatesDk";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[Refund]  \n";
                    break;
                case OpusBuild.Finland:
                    tblName = "InsuranceRatesFi";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[PercentageRefund],InsuranceRates.[MaxRefund] \n";
                    break;
                case OpusBuild.Iceland:
                    tblName = "InsuranceRatesIs";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , \n";
                    InsCodeCol += " InsuranceRates.[Rate1] as insRate1, InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;
                case OpusBuild.General:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
                default:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
            }

            // Same rule as before: joins only for the five country builds, so placeholder lists
            // stay free of joined aliases.
            if (tblName != "")
            {
                tblExtCol = " left OUTER join " + tblName + " as InsuranceRates on RecordTextView.Insurance_GUID = InsuranceRates.Insurance_GUID \n";
                tblExtCol += "left join Pricelist PLI on InsuranceRates.PriceList_GUID = PLI.PriceListGUID\n";
                tblExtCol += "left join Insurance on InsuranceGUID = RecordTextView.Insurance_GUID\n";
            }

            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.TreatmentView \n";
            _commandLine += "AS        \n";
            _commandLine += "Select RecordTextView.* \n";
            // For a Sweden build this yields Select RecordTextView.* ,PLI.PriceListGUID as
            // insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[Rate1] as insRate1,
            // InsuranceRates.[Rate2] as insRate2 FROM RecordTextView followed by the joins on
            // InsuranceRatesSe.
            _commandLine = _commandLine + InsCodeCol + " \n";
            _commandLine = _commandLine + "FROM RecordTextView " + tblExtCol;

            v.CommandLine = _commandLine;


            v.CommandLine = _commandLine;

            return v;

        }


        /// <summary>
        /// Builds TreatmentView exactly as TreatmentView1597 does except for the Finland column
        /// list, which gains one column.
        /// </summary>
        [OpusDB("TreatmentView", 125, OpusAppVer.Opus62, 1597, OPUS.Main.OpusBuild.Norway | OPUS.Main.OpusBuild.Sweden | OPUS.Main.OpusBuild.Denmark | OPUS.Main.OpusBuild.Finland | OPUS.Main.OpusBuild.Iceland, OpusAppVer.Opus71, 2065)]
        public View TreatmentView2065()
        {
            var v = new View("TreatmentView", OpusAppVer.Opus60, 1597, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 2065);
            string tblName = "";
            string InsCodeCol = "";
            string tblExtCol = "";

            switch (DB.CurrentBuild)
            {
                case OpusBuild.None:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Default:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Internal:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;

                case OpusBuild.Norway:
                    tblName = "InsuranceRatesNo";
                    InsCodeCol = " ,PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName,  \n";
                    InsCodeCol += " InsuranceRates.[Amount] as insAmount, InsuranceRates.[Rate] as insRate, InsuranceRates.[RateLow] as insRateLow, \n";
                    InsCodeCol += " InsuranceRates.[RateHigh] as insRateHigh, \n";
                    InsCodeCol += " InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;

                case OpusBuild.InternalNorway:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID ,NULL AS InsuranceCode \n";
                    break;

                case OpusBuild.Sweden:
                    tblName = "InsuranceRatesSe";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[Rate1] as insRate1, InsuranceRates.[Rate2] as insRate2\n";
                    break;

                case OpusBuild.InternalSweden:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Denmark:
                    tblName = "InsuranceRatesDk";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[Refund]  \n";
                    break;
                case OpusBuild.Finland:
                    tblName = "InsuranceRatesFi";
                    // Unlike TreatmentView1597, Finland also selects InsuranceRates.[HygRefund];
                    // every other branch is unchanged.
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[PercentageRefund],InsuranceRates.[MaxRefund],InsuranceRates.[HygRefund] \n";
                    break;
                case OpusBuild.Iceland:
                    tblName = "InsuranceRatesIs";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , \n";
                    InsCodeCol += " InsuranceRates.[Rate1] as insRate1, InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;
                case OpusBuild.General:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
                default:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
            }

            if (tblName != "")
            {
                tblExtCol = " left OUTER join " + tblName + " as InsuranceRates on RecordTextView.Insurance_GUID = InsuranceRates.Insurance_GUID \n";
                tblExtCol += "left join Pricelist PLI on InsuranceRates.PriceList_GUID = PLI.PriceListGUID\n";
                tblExtCol += "left join Insurance on InsuranceGUID = RecordTextView.Insurance_GUID\n";
            }

            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.TreatmentView \n";
            _commandLine += "AS        \n";
            _commandLine += "Select RecordTextView.* \n";
            _commandLine = _commandLine + InsCodeCol + " \n";
            // FROM and the optional joins are appended last, so tblExtCol must already be set by
            // the check above.
            _commandLine = _commandLine + "FROM RecordTextView " + tblExtCol;

            v.CommandLine = _commandLine;
            v.CommandLine = _commandLine;

            return v;

        }


        /// <summary>
        /// Builds TreatmentView exactly as TreatmentView2065 does except that the Finland column
        /// list gains VeteranRefund.
        /// </summary>
        [OpusDB("TreatmentView", 125, OpusAppVer.Opus71, 2065, OPUS.Main.OpusBuild.Norway | OPUS.Main.OpusBuild.Sweden | OPUS.Main.OpusBuild.Denmark | OPUS.Main.OpusBuild.Finland | OPUS.Main.OpusBuild.Iceland, OpusAppVer.Opus71, 2302)]
        public View TreatmentView2302()
        {
            var v = new View("TreatmentView", OpusAppVer.Opus71, 2065, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2302);
            string tblName = "";
            string InsCodeCol = "";
            string tblExtCol = "";

            switch (DB.CurrentBuild)
            {
                case OpusBuild.None:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Default:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Internal:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;

                case OpusBuild.Norway:
                    tblName = "InsuranceRatesNo";
                    InsCodeCol = " ,PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName,  \n";
                    InsCodeCol += " InsuranceRates.[Amount] as insAmount, InsuranceRates.[Rate] as insRate, InsuranceRates.[RateLow] as insRateLow, \n";
                    InsCodeCol += " InsuranceRates.[RateHigh] as insRateHigh, \n";
                    InsCodeCol += " InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;

                case OpusBuild.InternalNorway:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID ,NULL AS InsuranceCode \n";
                    break;

                case OpusBuild.Sweden:
                    tblName = "InsuranceRatesSe";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[Rate1] as insRate1, InsuranceRates.[Rate2] as insRate2\n";
                    break;

                case OpusBuild.InternalSweden:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Denmark:
                    tblName = "InsuranceRatesDk";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[Refund]  \n";
                    break;
                case OpusBuild.Finland:
                    tblName = "InsuranceRatesFi";
                    // Finland now selects four refund columns: PercentageRefund, MaxRefund,
                    // HygRefund and VeteranRefund.
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[PercentageRefund],InsuranceRates.[MaxRefund],InsuranceRates.[HygRefund],InsuranceRates.[VeteranRefund] \n";
                    break;
                case OpusBuild.Iceland:
                    tblName = "InsuranceRatesIs";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , \n";
                    InsCodeCol += " InsuranceRates.[Rate1] as insRate1, InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;
                case OpusBuild.General:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
                default:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
            }

            if (tblName != "")
            {
                tblExtCol = " left OUTER join " + tblName + " as InsuranceRates on RecordTextView.Insurance_GUID = InsuranceRates.Insurance_GUID \n";
                tblExtCol += "left join Pricelist PLI on InsuranceRates.PriceList_GUID = PLI.PriceListGUID\n";
                tblExtCol += "left join Insurance on InsuranceGUID = RecordTextView.Insurance_GUID\n";
            }

            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.TreatmentView \n";
            _commandLine += "AS        \n";
            _commandLine += "Select RecordTextView.* \n";
            _commandLine = _commandLine + InsCodeCol + " \n";
            // The finished statement for a non-country build is Select RecordTextView.* ,CAST(NULL
            // as uniqueidentifier) as insPriceListGUID,NULL AS InsuranceCode FROM RecordTextView
            // with no joins.
            _commandLine = _commandLine + "FROM RecordTextView " + tblExtCol;

            v.CommandLine = _commandLine;
            v.CommandLine = _commandLine;
            return v;
        }

        /// <summary>
        /// Returns the TreatmentInsuranceView definition: the joined select used by TreatmentView,
        /// combined by UNION with a second select over RecordTextView whose insurance joins never
        /// match, so each record also appears with an empty insurance tail.
        /// </summary>
        [OpusDB("TreatmentInsuranceView", 126, OpusAppVer.Opus60, 1351, OPUS.Main.OpusBuild.Norway | OPUS.Main.OpusBuild.Sweden | OPUS.Main.OpusBuild.Denmark | OPUS.Main.OpusBuild.Finland | OPUS.Main.OpusBuild.Iceland, OpusAppVer.Opus60, 1372)]
        public View TreatmentInsuranceView1372()
        {
            var v = new View("TreatmentInsuranceView", OpusAppVer.Opus60, 1351, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1372);
            string tblName = "";
            string InsCodeCol = "";
            string tblExtCol = "";
            // FROM-clause tail for the second half of the UNION; like tblExtCol it stays empty
            // unless a country table was chosen.
            string unionClumns = "";

            // Same column lists as TreatmentView1597, including the typed insPriceListGUID
            // placeholder.
            switch (DB.CurrentBuild)
            {
                case OpusBuild.None:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Default:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Internal:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;

                case OpusBuild.Norway:
                    tblName = "InsuranceRatesNo";
                    InsCodeCol = " ,PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName,  \n";
                    InsCodeCol += " InsuranceRates.[Amount] as insAmount, InsuranceRates.[Rate] as insRate, InsuranceRates.[RateLow] as insRateLow, \n";
                    InsCodeCol += " InsuranceRates.[RateHigh] as insRateHigh, \n";
                    InsCodeCol += " InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;

                case OpusBuild.InternalNorway:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID ,NULL AS InsuranceCode \n";
                    break;

                case OpusBuild.Sweden:
                    tblName = "InsuranceRatesSe";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[Rate1] as insRate1, InsuranceRates.[Rate2] as insRate2\n";
                    break;

                case OpusBuild.InternalSweden:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Denmark:
                    tblName = "InsuranceRatesDk";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[Refund]  \n";
                    break;
                case OpusBuild.Finland:
                    tblName = "InsuranceRatesFi";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[PercentageRefund],InsuranceRates.[MaxRefund] \n";
                    break;
                case OpusBuild.Iceland:
                    tblName = "InsuranceRatesIs";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , \n";
                    InsCodeCol += " InsuranceRates.[Rate1] as insRate1, InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;
                case OpusBuild.General:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
                default:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
            }

            if (tblName != "")
            {
                tblExtCol = " left OUTER join " + tblName + " as InsuranceRates on RecordTextView.Insurance_GUID = InsuranceRates.Insurance_GUID \n";
                tblExtCol += "left join Pricelist PLI on InsuranceRates.PriceList_GUID = PLI.PriceListGUID\n";
                tblExtCol += "left join Insurance on InsuranceGUID = RecordTextView.Insurance_GUID\n";
            }

            if (tblName != "")
            {
                // Same tables and aliases as the real joins, but the condition 1 = 2 never holds,
                // so every joined column is NULL. Keeping the joins lets the shared InsCodeCol
                // list still resolve InsuranceRates and PLI names in the second select.
                unionClumns = " left OUTER join " + tblName + " as InsuranceRates on 1 = 2 \n";
                unionClumns += "left join Pricelist PLI on 1 = 2 \n";
                unionClumns += "left join Insurance on 1 = 2 \n";
            }

            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.TreatmentInsuranceView \n";
            _commandLine += "AS        \n";
            _commandLine += "Select RecordTextView.* \n";
            _commandLine = _commandLine + InsCodeCol + " \n";
            // First half: records joined to their real insurance rates, price list and insurance
            // rows.
            _commandLine = _commandLine + "FROM RecordTextView " + tblExtCol;

            // UNION, not UNION ALL, removes duplicate rows. A record whose three joins all miss
            // yields the same all-NULL tail in both halves and appears once; a record matching two
            // distinct rates rows yields those two rows plus one NULL-tail row, three in all.
            _commandLine += "UNION \n";


            _commandLine += "Select RecordTextView.* \n";

            // Reusing the same InsCodeCol gives both selects the same column count, order and
            // types, which UNION needs to combine them.
            _commandLine = _commandLine + InsCodeCol + " \n";
            // For a non-country build unionClumns is empty, so both halves are the same query and
            // UNION reduces the view to the distinct RecordTextView rows with placeholder columns.
            _commandLine = _commandLine + "FROM RecordTextView " + unionClumns; 
            

            v.CommandLine = _commandLine;
            v.CommandLine = _commandLine;

            return v;

        }


        /// <summary>
        /// Builds TreatmentInsuranceView the same way as TreatmentInsuranceView1372 and adds an
        /// insInsuranceSystem column to every branch: taken from PLI.InsuranceSystem in the country
        /// builds and NULL in the others.
        /// </summary>
        [OpusDB("TreatmentInsuranceView", 126, OpusAppVer.Opus60, 1372, OPUS.Main.OpusBuild.Norway | OPUS.Main.OpusBuild.Sweden | OPUS.Main.OpusBuild.Denmark | OPUS.Main.OpusBuild.Finland | OPUS.Main.OpusBuild.Iceland, OpusAppVer.Opus62, 1597)]
        public View TreatmentInsuranceView1597()
        {
            var v = new View("TreatmentInsuranceView", OpusAppVer.Opus60, 1372, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1597);
            string tblName = "";
            string InsCodeCol = "";
            string tblExtCol = "";
            string unionClumns = "";

            switch (DB.CurrentBuild)
            {
                case OpusBuild.None:
                    // The placeholder keeps insInsuranceSystem between insPriceListGUID and
                    // InsuranceCode, the same position it has in the country lists.
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem, NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Default:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Internal:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;

                case OpusBuild.Norway:
                    tblName = "InsuranceRatesNo";
                    // PLI.InsuranceSystem depends on the Pricelist join, so it is NULL whenever
                    // the record has no rates row pointing at a price list.
                    InsCodeCol = " ,PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName,  \n";
                    InsCodeCol += " InsuranceRates.[Amount] as insAmount, InsuranceRates.[Rate] as insRate, InsuranceRates.[RateLow] as insRateLow, \n";
                    InsCodeCol += " InsuranceRates.[RateHigh] as insRateHigh, \n";
                    InsCodeCol += " InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;

                case OpusBuild.InternalNorway:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem ,NULL AS InsuranceCode \n";
                    break;

                case OpusBuild.Sweden:
                    tblName = "InsuranceRatesSe";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , InsuranceRates.[Rate1] as insRate1, InsuranceRates.[Rate2] as insRate2\n";
                    break;

                case OpusBuild.InternalSweden:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Denmark:
                    tblName = "InsuranceRatesDk";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , InsuranceRates.[Refund]  \n";
                    break;
                case OpusBuild.Finland:
                    tblName = "InsuranceRatesFi";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , InsuranceRates.[PercentageRefund],InsuranceRates.[MaxRefund] \n";
                    break;
                case OpusBuild.Iceland:
                    tblName = "InsuranceRatesIs";
                    InsCodeCol = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , \n";
                    InsCodeCol += " InsuranceRates.[Rate1] as insRate1, InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;
                case OpusBuild.General:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;
                default:
                    InsCodeCol = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;
            }

            if (tblName != "")
            {
                tblExtCol = " left OUTER join " + tblName + " as InsuranceRates on RecordTextView.Insurance_GUID = InsuranceRates.Insurance_GUID \n";
                tblExtCol += "left join Pricelist PLI on InsuranceRates.PriceList_GUID = PLI.PriceListGUID\n";
                tblExtCol += "left join Insurance on InsuranceGUID = RecordTextView.Insurance_GUID\n";
            }

            // The never-matching joins mirror the real ones table for table, so the second select
            // can use the same InsCodeCol, including the new PLI.InsuranceSystem reference.
            if (tblName != "")
            {
                unionClumns = " left OUTER join " + tblName + " as InsuranceRates on 1 = 2 \n";
                unionClumns += "left join Pricelist PLI on 1 = 2 \n";
                unionClumns += "left join Insurance on 1 = 2 \n";
            }

            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.TreatmentInsuranceView \n";
            _commandLine += "AS        \n";
            _commandLine += "Select RecordTextView.* \n";
            _commandLine = _commandLine + InsCodeCol + " \n";
            _commandLine = _commandLine + "FROM RecordTextView " + tblExtCol;

            // As in TreatmentInsuranceView1372, the two halves are merged with duplicate rows
            // removed.
            _commandLine += "UNION \n";


            _commandLine += "Select RecordTextView.* \n";

            _commandLine = _commandLine + InsCodeCol + " \n";
            // With no country table both halves again reduce to the same query without joins.
            _commandLine = _commandLine + "FROM RecordTextView " + unionClumns;


            v.CommandLine = _commandLine;
            v.CommandLine = _commandLine;

            return v;

        }

    }
}
