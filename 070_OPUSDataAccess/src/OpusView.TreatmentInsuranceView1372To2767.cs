/*
 * Builds the SQL text of CREATE VIEW statements for TreatmentInsuranceView and
 * TreatmentInsuranceView2, tailored to the current database build, and returns each statement
 * inside a View object together with the view name, two version pairs and a description. Every
 * method follows the same path. A switch on DB.CurrentBuild picks a rates table and a column list,
 * two join strings are derived from that table name, and the pieces are joined in the shared
 * _commandLine field, which is then copied into View.CommandLine. Each statement unions a select
 * that joins the insurance data with a select whose joins can never match, so the added columns
 * are NULL in that half. The methods differ mainly in which columns some builds select and, for
 * TreatmentInsuranceView2, in joining on Insurance2_GUID.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusView
    {
        #region NonQueryStoredProcedure

        #region TreatmentInsuranceView

        /// <summary>
        /// The attribute repeats the view name and the two version pairs passed to the View
        /// constructor below, and its last number matches the method-name suffix. The method only
        /// assembles and returns the definition; nothing in its body executes the statement.
        /// </summary>
        [OpusDB("TreatmentInsuranceView", 126, OpusAppVer.Opus62, 1597, OPUS.Main.OpusBuild.Denmark, OpusAppVer.Opus71, 2065)]
        public View TreatmentInsuranceView2065()
        {
            // The start pair Opus62/1597 equals the end pair of TreatmentInsuranceView21597's
            // definition further down. CommandLine is only set at the end, after the SQL text has
            // been assembled.
            View newView = new View("TreatmentInsuranceView", OpusAppVer.Opus62, 1597, "Adds insurance information (rates, system and codes, as applicable) to RecordTextView", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2065);

            // An empty insuranceTable marks a build that has no rates table. Both if blocks below
            // test exactly this value to decide whether any joins are emitted, so the empty string
            // has to remain the "no table" marker.
            string insuranceTable = "";
            string insuranceColumns = "";
            string leftjoinInsurance = "";
            string leftjoinNoInsurance = "";
            // Each case sets insuranceColumns, which is pasted after RecordTextView.* in both
            // halves of the UNION, so it must begin with a comma. Cases that also set
            // insuranceTable name the table that is aliased InsuranceRates in the joins below.
            switch (DB.CurrentBuild)
            {
                case OpusBuild.None:
                    // Builds without a rates table still expose insPriceListGUID,
                    // insInsuranceSystem and InsuranceCode as NULL constants, so queries can name
                    // those three columns on any build. The CAST gives the GUID column a
                    // uniqueidentifier type instead of leaving its type to an untyped NULL.
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem, NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Default:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Internal:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;

                // Norway selects the widest list: price list GUID, insurance system, code and
                // name, plus six rate columns. Five of the rate columns get an ins prefix, and
                // InsuranceType is exposed as InsuranceType2. InsuranceCode and InsuranceName are
                // unqualified, so SQL Server must find each in exactly one joined source, or the
                // CREATE VIEW fails.
                case OpusBuild.Norway:
                    insuranceTable = "InsuranceRatesNo";
                    insuranceColumns = " ,PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem";
                    // The trailing comma after InsuranceName continues onto the rate columns
                    // appended next. Each piece ends in a space or \n, so tokens from consecutive
                    // pieces never run together.
                    insuranceColumns += ",InsuranceCode,InsuranceName,  \n";
                    insuranceColumns += " InsuranceRates.[Amount] as insAmount, InsuranceRates.[Rate] as insRate, InsuranceRates.[RateLow] as insRateLow, \n";
                    insuranceColumns += " InsuranceRates.[RateHigh] as insRateHigh, \n";
                    insuranceColumns += " InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;
                // The internal Norway and Sweden builds get the same three NULL columns as the
                // general builds, not their country rate tables.
                case OpusBuild.InternalNorway:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem ,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Sweden:
                    insuranceTable = "InsuranceRatesSe";
                    // Sweden adds two rate columns, Rate1 and Rate2, aliased insRate1 and
                    // insRate2.
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , InsuranceRates.[Rate1] as insRate1, InsuranceRates.[Rate2] as insRate2\n";
                    break;
                case OpusBuild.InternalSweden:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Denmark:
                    insuranceTable = "InsuranceRatesDk";
                    // Denmark's only rate column, Refund, keeps its own name without an ins
                    // prefix.
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , InsuranceRates.[Refund]  \n";
                    break;
                case OpusBuild.Finland:
                    //OpusBuildLicence 32 = Finlands licence nr.
                    insuranceTable = "InsuranceRatesFi";
                    // In this definition Finland selects three refund columns under their table
                    // names, with no aliases.
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , InsuranceRates.[PercentageRefund],InsuranceRates.[MaxRefund],InsuranceRates.[HygRefund] \n";
                    break;
                case OpusBuild.Iceland:
                    insuranceTable = "InsuranceRatesIs";
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , \n";
                    // Iceland shares Rate1 and the RateHour/InsuranceType aliases with the other
                    // builds, but has no Rate2, Amount or RateLow.
                    insuranceColumns += " InsuranceRates.[Rate1] as insRate1, InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;
                case OpusBuild.General:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;
                // The default branch mirrors General, so any build value not listed above also
                // gets the three NULL columns and no joins.
                default:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";

                    break;
            }

            // Joins are added only when a rates table was chosen; otherwise the FROM clause is
            // RecordTextView alone. The rates are joined on the record's Insurance_GUID, the price
            // list through the rate row's PriceList_GUID, and Insurance on the record's
            // Insurance_GUID. As left joins, they keep every record, and a record with several
            // matching rate rows appears once per match.
            if (insuranceTable != "")
            {
                leftjoinInsurance = " left OUTER join " + insuranceTable + " as InsuranceRates on RecordTextView.Insurance_GUID = InsuranceRates.Insurance_GUID \n";
                leftjoinInsurance += "left join Pricelist PLI on InsuranceRates.PriceList_GUID = PLI.PriceListGUID\n";
                leftjoinInsurance += "left join Insurance on InsuranceGUID = RecordTextView.Insurance_GUID\n";
            }

            // The second half repeats the same joins and aliases with the always-false condition 1
            // = 2. Every joined column is therefore NULL, yet InsuranceRates and PLI still
            // resolve, so both halves can share the same insuranceColumns text and the equal
            // column count that UNION requires.
            if (insuranceTable != "")
                {
                leftjoinNoInsurance = " left OUTER join " + insuranceTable + " as InsuranceRates on 1 = 2 \n";
                leftjoinNoInsurance += "left join Pricelist PLI on 1 = 2 \n";
                leftjoinNoInsurance += "left join Insurance on 1 = 2 \n";
                
            }


            // _commandLine is a class field shared with other builder methods, so it is cleared
            // first; without this, text left over from an earlier call would prefix this
            // statement.
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.TreatmentInsuranceView \n";
            _commandLine += "AS        \n";
            _commandLine += "Select RecordTextView.* \n";
            // Because insuranceColumns starts with a comma, it extends the RecordTextView.* list
            // directly, and the appended " \n" ends the select list.
            _commandLine = _commandLine + insuranceColumns + " \n";

            // The space after RecordTextView keeps the table name apart from the next token when
            // leftjoinInsurance is empty, as in the NULL-column builds, where UNION follows
            // immediately.
            _commandLine = _commandLine + "FROM RecordTextView " + leftjoinInsurance;
            // UNION, not UNION ALL, drops duplicate rows. A record with no matching rate row gets
            // all-NULL insurance columns in both halves, and the two rows merge into one. A record
            // with one matching rate yields two rows: one with the rate data and one with NULLs.
            // For NULL-column builds the two halves are identical, so the view returns the
            // distinct rows of RecordTextView.
            _commandLine += "UNION \n";
            _commandLine += "Select RecordTextView.* \n";
            _commandLine = _commandLine + insuranceColumns + " \n";
            _commandLine = _commandLine + "FROM RecordTextView " + leftjoinNoInsurance;

            // The View returned below is the method's only result, and _commandLine keeps the same
            // text until another builder resets it.
            newView.CommandLine = _commandLine;
            newView.CommandLine = _commandLine;
            return newView;
        }

        //Nedenfor følger blot "kopier" til de nye versioners felter 
        [OpusDB("TreatmentInsuranceView", 126, OpusAppVer.Opus71, 2065, OPUS.Main.OpusBuild.Denmark, OpusAppVer.Opus71, 2302)]
        public View TreatmentInsuranceView2302()
        {
            // This definition passes an empty description, and its start pair Opus71/2065 is the
            // end pair of TreatmentInsuranceView2065.
            View newView = new View("TreatmentInsuranceView", OpusAppVer.Opus71, 2065, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2302);

            string insuranceTable = "";
            string insuranceColumns = "";
            string leftjoinInsurance = "";
            string leftjoinNoInsurance = "";
            // Each definition carries its own full copy of this switch, so editing one build's
            // column list changes only the definition in which the edit is made.
            switch (DB.CurrentBuild)
            {
                case OpusBuild.None:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem, NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Default:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Internal:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;

                case OpusBuild.Norway:
                    insuranceTable = "InsuranceRatesNo";
                    insuranceColumns = " ,PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem";
                    insuranceColumns += ",InsuranceCode,InsuranceName,  \n";
                    insuranceColumns += " InsuranceRates.[Amount] as insAmount, InsuranceRates.[Rate] as insRate, InsuranceRates.[RateLow] as insRateLow, \n";
                    insuranceColumns += " InsuranceRates.[RateHigh] as insRateHigh, \n";
                    insuranceColumns += " InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;
                case OpusBuild.InternalNorway:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem ,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Sweden:
                    insuranceTable = "InsuranceRatesSe";
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , InsuranceRates.[Rate1] as insRate1, InsuranceRates.[Rate2] as insRate2\n";
                    break;
                case OpusBuild.InternalSweden:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Denmark:
                    insuranceTable = "InsuranceRatesDk";
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , InsuranceRates.[Refund]  \n";
                    break;
                case OpusBuild.Finland:
                    //OpusBuildLicence 32 = Finlands licence nr.
                    insuranceTable = "InsuranceRatesFi";
                    // Finland also selects VeteranRefund here; this is the only column list that
                    // differs from TreatmentInsuranceView2065. Because both UNION halves reuse
                    // this string, the extra column keeps their column counts equal without any
                    // other change.
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , InsuranceRates.[PercentageRefund],InsuranceRates.[MaxRefund],InsuranceRates.[HygRefund],InsuranceRates.[VeteranRefund] \n";
                    break;
                case OpusBuild.Iceland:
                    insuranceTable = "InsuranceRatesIs";
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , \n";
                    insuranceColumns += " InsuranceRates.[Rate1] as insRate1, InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;
                case OpusBuild.General:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;
                default:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";

                    break;
            }

            if (insuranceTable != "")
            {
                // The joins are the same as in TreatmentInsuranceView2065, keyed on
                // RecordTextView.Insurance_GUID, with Insurance matched on its InsuranceGUID
                // column.
                leftjoinInsurance = " left OUTER join " + insuranceTable + " as InsuranceRates on RecordTextView.Insurance_GUID = InsuranceRates.Insurance_GUID \n";
                leftjoinInsurance += "left join Pricelist PLI on InsuranceRates.PriceList_GUID = PLI.PriceListGUID\n";
                leftjoinInsurance += "left join Insurance on InsuranceGUID = RecordTextView.Insurance_GUID\n";
            }

            if (insuranceTable != "")
            {
                // Builds that join nothing in the first half also join nothing here, since both
                // blocks test the same insuranceTable value.
                leftjoinNoInsurance = " left OUTER join " + insuranceTable + " as InsuranceRates on 1 = 2 \n";
                leftjoinNoInsurance += "left join Pricelist PLI on 1 = 2 \n";
                leftjoinNoInsurance += "left join Insurance on 1 = 2 \n";

            }


            // The field is reset again, for the same reason as in TreatmentInsuranceView2065.
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.TreatmentInsuranceView \n";
            _commandLine += "AS        \n";
            _commandLine += "Select RecordTextView.* \n";
            _commandLine = _commandLine + insuranceColumns + " \n";

            _commandLine = _commandLine + "FROM RecordTextView " + leftjoinInsurance;
            // The duplicate-folding behaviour of UNION applies here unchanged, including to the
            // rows that carry VeteranRefund.
            _commandLine += "UNION \n";
            _commandLine += "Select RecordTextView.* \n";
            _commandLine = _commandLine + insuranceColumns + " \n";
            _commandLine = _commandLine + "FROM RecordTextView " + leftjoinNoInsurance;

            newView.CommandLine = _commandLine;
            newView.CommandLine = _commandLine;
            return newView;
        }

        //Nedenfor følger blot "kopier" til de nye versioners felter 
        [OpusDB("TreatmentInsuranceView", 126, OpusAppVer.Opus71, 2302, OPUS.Main.OpusBuild.Denmark, OpusAppVer.Opus71, 2767)]
        public View TreatmentInsuranceView2767()
        {
            // The start pair Opus71/2302 equals the end pair of TreatmentInsuranceView2302. Unlike
            // the other definitions, this constructor call passes no OpusBuild value between the
            // description and the end pair.
            View newView = new View("TreatmentInsuranceView", OpusAppVer.Opus71, 2302, "Adds insurance information (rates, system and codes, as applicable) to RecordTextView", OpusAppVer.Opus71, 2767);

            string insuranceTable = "";
            string insuranceColumns = "";
            string leftjoinInsurance = "";
            string leftjoinNoInsurance = "";
            switch (DB.CurrentBuild)
            {
                case OpusBuild.None:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem, NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Default:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Internal:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;

                case OpusBuild.Norway:
                    insuranceTable = "InsuranceRatesNo";
                    insuranceColumns = " ,PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem";
                    insuranceColumns += ",InsuranceCode,InsuranceName,  \n";
                    insuranceColumns += " InsuranceRates.[Amount] as insAmount, InsuranceRates.[Rate] as insRate, InsuranceRates.[RateLow] as insRateLow, \n";
                    insuranceColumns += " InsuranceRates.[RateHigh] as insRateHigh, \n";
                    // The trailing comma after InsuranceType2 continues onto six further Norwegian
                    // rate columns, which keep their table names without aliases. Norway's list is
                    // the only one that differs from TreatmentInsuranceView2302.
                    insuranceColumns += " InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2, \n";
                    // These columns are qualified with the InsuranceRates alias, so they resolve
                    // against InsuranceRatesNo in the real join and as NULL through the 1 = 2 join
                    // in the second half.
                    insuranceColumns += " InsuranceRates.[InsuranceRatesNoGUID], InsuranceRates.[FraDato], InsuranceRates.[maksRepetisjoner], \n";
                    insuranceColumns += " InsuranceRates.[repetisjonsprosent], InsuranceRates.[ugyldigKombinasjon], \n";
                    insuranceColumns += " InsuranceRates.[repetisjoner_pa] \n";
                    break;
                case OpusBuild.InternalNorway:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem ,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Sweden:
                    insuranceTable = "InsuranceRatesSe";
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , InsuranceRates.[Rate1] as insRate1, InsuranceRates.[Rate2] as insRate2\n";
                    break;
                case OpusBuild.InternalSweden:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Denmark:
                    insuranceTable = "InsuranceRatesDk";
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , InsuranceRates.[Refund]  \n";
                    break;
                case OpusBuild.Finland:
                    //OpusBuildLicence 32 = Finlands licence nr.
                    insuranceTable = "InsuranceRatesFi";
                    // Finland's list here is the same as in TreatmentInsuranceView2302, including
                    // VeteranRefund.
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , InsuranceRates.[PercentageRefund],InsuranceRates.[MaxRefund],InsuranceRates.[HygRefund],InsuranceRates.[VeteranRefund] \n";
                    break;
                case OpusBuild.Iceland:
                    insuranceTable = "InsuranceRatesIs";
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , \n";
                    insuranceColumns += " InsuranceRates.[Rate1] as insRate1, InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;
                case OpusBuild.General:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;
                default:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";

                    break;
            }

            if (insuranceTable != "")
            {
                // The join keys are the same as in the two earlier TreatmentInsuranceView
                // definitions; only the selected columns vary between them.
                leftjoinInsurance = " left OUTER join " + insuranceTable + " as InsuranceRates on RecordTextView.Insurance_GUID = InsuranceRates.Insurance_GUID \n";
                leftjoinInsurance += "left join Pricelist PLI on InsuranceRates.PriceList_GUID = PLI.PriceListGUID\n";
                leftjoinInsurance += "left join Insurance on InsuranceGUID = RecordTextView.Insurance_GUID\n";
            }

            if (insuranceTable != "")
            {
                leftjoinNoInsurance = " left OUTER join " + insuranceTable + " as InsuranceRates on 1 = 2 \n";
                leftjoinNoInsurance += "left join Pricelist PLI on 1 = 2 \n";
                leftjoinNoInsurance += "left join Insurance on 1 = 2 \n";

            }


            // The field is cleared before assembly, as in the other builders.
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.TreatmentInsuranceView \n";
            _commandLine += "AS        \n";
            _commandLine += "Select RecordTextView.* \n";
            _commandLine = _commandLine + insuranceColumns + " \n";

            _commandLine = _commandLine + "FROM RecordTextView " + leftjoinInsurance;
            // The second select reuses the extended Norway list, so the six added columns come out
            // NULL in the duplicate rows that UNION keeps alongside matched rate data.
            _commandLine += "UNION \n";
            _commandLine += "Select RecordTextView.* \n";
            _commandLine = _commandLine + insuranceColumns + " \n";
            _commandLine = _commandLine + "FROM RecordTextView " + leftjoinNoInsurance;

            // CommandLine is assigned once here.
            newView.CommandLine = _commandLine;
            return newView;
        }


        /// <summary>
        /// TreatmentInsuranceView2 is built the same way as TreatmentInsuranceView but is keyed on
        /// RecordTextView.Insurance2_GUID. This definition's pairs run from Opus60/1367 to
        /// Opus60/1372, and the latter is TreatmentInsuranceView21597's start pair.
        /// </summary>
        [OpusDB("TreatmentInsuranceView2", 127, OpusAppVer.Opus60, 1367, OPUS.Main.OpusBuild.Denmark, OpusAppVer.Opus60, 1372)]
        public View TreatmentInsuranceView21372()
        {
            View newView = new View("TreatmentInsuranceView2", OpusAppVer.Opus60, 1367, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1372);

            string insuranceTable = "";
            string insuranceColumns = "";
            string leftjoinInsurance = "";
            string leftjoinNoInsurance = "";
            switch (DB.CurrentBuild)
            {
                case OpusBuild.None:
                    // In this definition no build selects insInsuranceSystem. The NULL builds
                    // expose only insPriceListGUID and InsuranceCode, and the country lists start
                    // with PLI.PriceListGUID alone.
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Default:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Internal:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Norway:
                    insuranceTable = "InsuranceRatesNo";
                    // The Norway list otherwise matches the Norway list in
                    // TreatmentInsuranceView2065 apart from the missing insInsuranceSystem column.
                    insuranceColumns = " ,PLI.PriceListGUID as insPriceListGUID";
                    insuranceColumns += ",InsuranceCode,InsuranceName,  \n";
                    insuranceColumns += " InsuranceRates.[Amount] as insAmount, InsuranceRates.[Rate] as insRate, InsuranceRates.[RateLow] as insRateLow, \n";
                    insuranceColumns += " InsuranceRates.[RateHigh] as insRateHigh, \n";
                    insuranceColumns += " InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;
                case OpusBuild.InternalNorway:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID ,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Sweden:
                    insuranceTable = "InsuranceRatesSe";
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[Rate1] as insRate1, InsuranceRates.[Rate2] as insRate2\n";
                    break;
                case OpusBuild.InternalSweden:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Denmark:
                    insuranceTable = "InsuranceRatesDk";
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[Refund]  \n";
                    break;
                case OpusBuild.Finland:
                    //OpusBuildLicence 32 = Finlands licence nr.
                    insuranceTable = "InsuranceRatesFi";
                    // Finland selects only PercentageRefund and MaxRefund here, with neither
                    // HygRefund nor VeteranRefund.
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[PercentageRefund],InsuranceRates.[MaxRefund] \n";
                    break;
                case OpusBuild.Iceland:
                    insuranceTable = "InsuranceRatesIs";
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , \n";
                    insuranceColumns += " InsuranceRates.[Rate1] as insRate1, InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;
                case OpusBuild.General:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
                default:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
                    break;
            }

            if (insuranceTable != "")
            {
                // A record whose Insurance2_GUID is NULL matches no rate row, because NULL never
                // compares equal. Its insurance columns are then NULL in both halves, and UNION
                // folds the two rows into one.
                leftjoinInsurance = " left OUTER join " + insuranceTable + " as InsuranceRates on RecordTextView.Insurance2_GUID = InsuranceRates.Insurance_GUID \n";
                leftjoinInsurance += "left join Pricelist PLI on InsuranceRates.PriceList_GUID = PLI.PriceListGUID\n";
                // In this definition the Insurance table is matched on Insurance2_GUID, as is the
                // rates join above.
                leftjoinInsurance += "left join Insurance on InsuranceGUID = RecordTextView.Insurance2_GUID\n";
            }

            if (insuranceTable != "")
            {
                // The never-matching joins are identical to those of TreatmentInsuranceView, since
                // the second half does not depend on which record GUID the first half joins on.
                leftjoinNoInsurance = " left OUTER join " + insuranceTable + " as InsuranceRates on 1 = 2 \n";
                leftjoinNoInsurance += "left join Pricelist PLI on 1 = 2 \n";
                leftjoinNoInsurance += "left join Insurance on 1 = 2 \n";

            }

            // The statement differs from the TreatmentInsuranceView definitions only in the view
            // name and in the join keys supplied above.
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.TreatmentInsuranceView2 \n";
            _commandLine += "AS        \n";
            _commandLine += "Select RecordTextView.* \n";
            _commandLine = _commandLine + insuranceColumns + " \n";

            _commandLine = _commandLine + "FROM RecordTextView " + leftjoinInsurance;
            // The duplicate-folding of UNION works as described for TreatmentInsuranceView,
            // applied to rows matched through Insurance2_GUID.
            _commandLine += "UNION \n";
            _commandLine += "Select RecordTextView.* \n";
            _commandLine = _commandLine + insuranceColumns + " \n";
            _commandLine = _commandLine + "FROM RecordTextView " + leftjoinNoInsurance;

            newView.CommandLine = _commandLine;
            newView.CommandLine = _commandLine;
            return newView;
        }

        //Nedenfor følger blot "kopier" til de nye versioners felter 
        [OpusDB("TreatmentInsuranceView2", 127, OpusAppVer.Opus60, 1372, OPUS.Main.OpusBuild.Denmark, OpusAppVer.Opus62, 1597)]
        public View TreatmentInsuranceView21597()
        {
            // The version pairs run from Opus60/1372 to Opus62/1597, continuing the chain from
            // TreatmentInsuranceView21372.
            View newView = new View("TreatmentInsuranceView2", OpusAppVer.Opus60, 1372, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1597);

            string insuranceTable = "";
            string insuranceColumns = "";
            string leftjoinInsurance = "";
            string leftjoinNoInsurance = "";
            switch (DB.CurrentBuild)
            {
                case OpusBuild.None:
                    // Unlike TreatmentInsuranceView21372, the NULL builds here include
                    // insInsuranceSystem, which gives the same three NULL columns as the
                    // TreatmentInsuranceView definitions.
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem, NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Default:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Internal:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Norway:
                    insuranceTable = "InsuranceRatesNo";
                    // Each country list adds PLI.InsuranceSystem as insInsuranceSystem, read from
                    // the price list that is reached through the rate row.
                    insuranceColumns = " ,PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem";
                    // The space before InsuranceCode is insignificant to SQL, so the Norway column
                    // set equals the Norway set in TreatmentInsuranceView2065.
                    insuranceColumns += ", InsuranceCode,InsuranceName,  \n";
                    insuranceColumns += " InsuranceRates.[Amount] as insAmount, InsuranceRates.[Rate] as insRate, InsuranceRates.[RateLow] as insRateLow, \n";
                    insuranceColumns += " InsuranceRates.[RateHigh] as insRateHigh, \n";
                    insuranceColumns += " InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;
                case OpusBuild.InternalNorway:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem ,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Sweden:
                    insuranceTable = "InsuranceRatesSe";
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , InsuranceRates.[Rate1] as insRate1, InsuranceRates.[Rate2] as insRate2\n";
                    break;
                case OpusBuild.InternalSweden:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;
                case OpusBuild.Denmark:
                    insuranceTable = "InsuranceRatesDk";
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , InsuranceRates.[Refund]  \n";
                    break;
                case OpusBuild.Finland:
                    //OpusBuildLicence 32 = Finlands licence nr.
                    insuranceTable = "InsuranceRatesFi";
                    // Finland still selects only PercentageRefund and MaxRefund, now preceded by
                    // insInsuranceSystem.
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , InsuranceRates.[PercentageRefund],InsuranceRates.[MaxRefund] \n";
                    break;
                case OpusBuild.Iceland:
                    insuranceTable = "InsuranceRatesIs";
                    insuranceColumns = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , \n";
                    insuranceColumns += " InsuranceRates.[Rate1] as insRate1, InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;
                case OpusBuild.General:
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
                    break;
                default:
                    // The default branch yields the same three NULL columns as General; the extra
                    // space before the comma does not change the SQL.
                    insuranceColumns = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem ,NULL AS InsuranceCode \n";
                    break;
            }

            if (insuranceTable != "")
            {
                // The joins are keyed on Insurance2_GUID as in TreatmentInsuranceView21372, so
                // only the selected columns separate these two definitions.
                leftjoinInsurance = " left OUTER join " + insuranceTable + " as InsuranceRates on RecordTextView.Insurance2_GUID = InsuranceRates.Insurance_GUID \n";
                leftjoinInsurance += "left join Pricelist PLI on InsuranceRates.PriceList_GUID = PLI.PriceListGUID\n";
                leftjoinInsurance += "left join Insurance on InsuranceGUID = RecordTextView.Insurance2_GUID\n";
            }

            if (insuranceTable != "")
            {
                leftjoinNoInsurance = " left OUTER join " + insuranceTable + " as InsuranceRates on 1 = 2 \n";
                leftjoinNoInsurance += "left join Pricelist PLI on 1 = 2 \n";
                leftjoinNoInsurance += "left join Insurance on 1 = 2 \n";

            }

            // The shared field is cleared before this statement is assembled into it.
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.TreatmentInsuranceView2 \n";
            _commandLine += "AS        \n";
            _commandLine += "Select RecordTextView.* \n";
            _commandLine = _commandLine + insuranceColumns + " \n";

            _commandLine = _commandLine + "FROM RecordTextView " + leftjoinInsurance;
            // Both halves again share insuranceColumns, keeping the column counts equal for the
            // UNION.
            _commandLine += "UNION \n";
            _commandLine += "Select RecordTextView.* \n";
            _commandLine = _commandLine + insuranceColumns + " \n";
            _commandLine = _commandLine + "FROM RecordTextView " + leftjoinNoInsurance;

            // The returned View carries the finished CREATE VIEW text for TreatmentInsuranceView2.
            newView.CommandLine = _commandLine;
            newView.CommandLine = _commandLine;
            return newView;
        }
        #endregion

        #endregion
    }
}
