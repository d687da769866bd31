/*
 * Builds the SQL Server CREATE VIEW statements for treatment, price, insurance and permission
 * views. Every method returns a View carrying a name, app version, number, description and the
 * statement in CommandLine, and runs nothing itself. RecordTextView joins Treatment with
 * TreatmentCode, ViewPrices and VAT. TreatmentView, TreatmentInsuranceView and
 * TreatmentInsuranceView2 select from it, so it must exist before their statements run, and they
 * choose country insurance tables and columns from DB.CurrentBuild. All methods but
 * TreatmentInsuranceView3 assemble their text in the shared _commandLine field, clearing it first,
 * then copy it to the View.
 */
using System;
using System.Data.SqlClient;


namespace OPUS.DataAccess
{
    internal partial class OpusView
    {



	#region View definitions



		/// <summary>
		/// Base treatment view: its column list is what RecordTextView.* expands to in the three
		/// dependent views, and SQL Server fixes that expansion when a view is created, so a column
		/// added here reaches them only after they are recreated.
		/// </summary>
		[OpusDB("RecordTextView", 120, OpusAppVer.Opus60, 2911, OPUS.Main.OpusBuild.General)]
        public View RecordTextView()
        {
            var view = new View("RecordTextView", OpusAppVer.Opus60, 2911,
                "Selects information about pre-defined recordtexts. Acts as base for several additional views. Combines data from TreatmentCode, Treatment, ViewPrices and VAT");

            // Clears the shared buffer, which still holds the text of whichever view was built
            // last; without this the new statement would be appended to the old one.
            _commandLine = "";
            _commandLine += "CREATE VIEW [dbo].[RecordTextView]\n";
			_commandLine += "			AS\n";
            _commandLine += "SELECT     dbo.Treatment.TreatmentGUID, dbo.Treatment.TS_Treatment, dbo.Treatment.Enterprise_ID, dbo.Treatment.Business_ID, dbo.Treatment.Employee_ID, \n";
_commandLine += "                      dbo.Treatment.ICD10CODE, dbo.Treatment.Material_GUID, dbo.Treatment.Liner_GUID, dbo.Treatment.Cement_GUID, \n";
_commandLine += "                      dbo.Treatment.System_GUID, dbo.Treatment.Irrigation_GUID, dbo.Treatment.TopFilling_GUID, \n";
_commandLine += "                      dbo.Treatment.TreatmentColour_ID, dbo.Treatment.Name, dbo.Treatment.InternalCode, dbo.Treatment.Text, dbo.Treatment.PrintoutText, \n";
_commandLine += "                      dbo.Treatment.UseInSchedular, dbo.Treatment.Amount, dbo.Treatment.Duration, dbo.Treatment.Duration_ID, dbo.Treatment.Measurement_ID, \n";
_commandLine += "                      dbo.Treatment.TreatmentCode_ID, dbo.Treatment.Price_GUID, dbo.Treatment.Insurance_GUID, dbo.Treatment.SurfaceIndex, \n";
_commandLine += "                      dbo.Treatment.InsuranceType, dbo.Treatment.Bonding_GUID, dbo.Treatment.Etch_GUID, dbo.Treatment.EventValue, dbo.ViewPrices.PriceCode, \n";
_commandLine += "                      dbo.ViewPrices.Rate4, dbo.ViewPrices.Rate3, dbo.ViewPrices.Rate2, dbo.ViewPrices.Rate1, dbo.ViewPrices.VAT_ID, dbo.ViewPrices.IsPerHour, \n";
_commandLine += "                      dbo.ViewPrices.PriceListGUID, dbo.ViewPrices.PriceListName, dbo.ViewPrices.Active AS PriceListActive, \n";
_commandLine += "					   dbo.ViewPrices.DefaultList AS PriceListDefaultList, dbo.ViewPrices.Business_ID AS PriceListBusiness_ID, \n";
_commandLine += "                      dbo.ViewPrices.Enterprise_ID AS PriceListEnterPrise_ID, dbo.TreatmentCode.Type, dbo.VAT.VATValue, dbo.Treatment.Parent_GUID,\n";
_commandLine += "					   dbo.Treatment.Insurance2_GUID, dbo.Treatment.Insurance3_GUID, dbo.Treatment.DiagnosisCode, \n";
// Correlated subquery giving, per treatment, the number of lnkTreatmentList rows that point at it,
// exposed as ListName; a treatment with no links gets 0, not NULL.
_commandLine += "                      (SELECT COUNT(*) AS ListName FROM dbo.lnkTreatmentList WHERE (Treatment_GUID = dbo.Treatment.TreatmentGUID)) AS ListName \n";
// The INNER JOIN drops any treatment whose TreatmentCode_ID has no TreatmentCode row, so such a
// treatment appears in none of the views built on this one.
_commandLine += "FROM         dbo.Treatment INNER JOIN\n";
_commandLine += "                      dbo.TreatmentCode ON dbo.Treatment.TreatmentCode_ID = dbo.TreatmentCode.TreatmentCodeID LEFT OUTER JOIN\n";
// LEFT joins keep treatments without a price, with NULL ViewPrices columns. VAT is reached through
// ViewPrices.VAT_ID, so no price row also means a NULL VATValue.
_commandLine += "                      dbo.ViewPrices ON dbo.Treatment.Price_GUID = dbo.ViewPrices.PriceGUID LEFT OUTER JOIN\n";
_commandLine += "                      dbo.VAT ON dbo.ViewPrices.VAT_ID = dbo.VAT.VATID\n";

			view.CommandLine = _commandLine;
			return view;
        }

		/// <summary>
		/// Extends RecordTextView with insurance columns whose set depends on the current build;
		/// the rate row is matched through Insurance_GUID.
		/// </summary>
		[OpusDB("TreatmentView", 125, OpusAppVer.Opus71, 2302, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public View TreatmentView()
        {
            var view = new View("TreatmentView", OpusAppVer.Opus71, 2302,
                "Adds insurance information (rates and codes, as applicable) to RecordTextView ");

        	// insTableName stays empty unless the build has its own rate table, and that emptiness
        	// later decides whether any joins are added at all.
        	string insTableName = "";
        	string insCodeName = "";
        	string moreFields = "";
            // The switch matches the exact build value, so an unlisted combination such as
            // Internal with Denmark falls to default and gets the NULL placeholder columns;
            // Internal combined with Norway or Sweden is listed and also gets placeholders.
            switch (this.DB.CurrentBuild)
            {
                case OPUS.Main.OpusBuild.None:
    				// Placeholder columns keep the first column of the extra set present in every
    				// build; the CAST gives insPriceListGUID the uniqueidentifier type of
    				// PLI.PriceListGUID rather than the int type SQL Server gives a bare NULL.
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL AS InsuranceCode \n";
                break;
                case OPUS.Main.OpusBuild.Default:
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
    				break;
                case OPUS.Main.OpusBuild.Internal:
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
    				break;
                // Aliases with an ins prefix, and InsuranceType renamed to InsuranceType2, are
                // needed because RecordTextView.* already brings in Amount and InsuranceType from
                // Treatment, and a view may not have two columns of the same name.
                case OPUS.Main.OpusBuild.Norway:
    				insTableName = "InsuranceRatesNo";
    				// InsuranceCode and InsuranceName are unqualified, so each must resolve to
    				// exactly one joined source or CREATE VIEW fails with an ambiguous column.
    				insCodeName = " ,PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName," +
    					"  \n";
    				insCodeName += " InsuranceRates.[Amount] as insAmount, InsuranceRates.[Rate] as insRate, " +
    					"InsuranceRates.[RateLow] as insRateLow, \n";
    				insCodeName += " InsuranceRates.[RateHigh] as insRateHigh, \n";
    				insCodeName += " InsuranceRates.[RateHour] as insRateHour, " +
    					"InsuranceRates.[InsuranceType] as InsuranceType2, \n";
    				insCodeName += " InsuranceRates.[InsuranceRatesNoGUID], InsuranceRates.[FraDato], " +
    					"InsuranceRates.[maksRepetisjoner], \n";
    				insCodeName += " InsuranceRates.[repetisjonsprosent], InsuranceRates.[ugyldigKombinasjon], \n";
    				insCodeName += " InsuranceRates.[repetisjoner_pa] \n";
                    break;
                case OPUS.Main.OpusBuild.Internal | OPUS.Main.OpusBuild.Norway:
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID ,NULL AS InsuranceCode \n";
    				break;
                case OPUS.Main.OpusBuild.Sweden:
    				insTableName = "InsuranceRatesSe";
    				insCodeName = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , " +
    					"InsuranceRates.[Rate1] as insRate1, InsuranceRates.[Rate2] as insRate2" + "\n";
    				break;
                case OPUS.Main.OpusBuild.Internal | OPUS.Main.OpusBuild.Sweden:
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
    				break;
                case OPUS.Main.OpusBuild.Denmark:
    				insTableName = "InsuranceRatesDk";
    				insCodeName = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , " +
    					"InsuranceRates.[Refund]" + "  \n";
    				break;
                case OPUS.Main.OpusBuild.Finland:
    				insTableName = "InsuranceRatesFi";
    				insCodeName = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , " +
    					"InsuranceRates.[PercentageRefund],InsuranceRates.[MaxRefund]," +
    					"InsuranceRates.[HygRefund],InsuranceRates.[VeteranRefund]" + " \n";
    				break;
                case OPUS.Main.OpusBuild.Iceland:
    				insTableName = "InsuranceRatesIs";
    				insCodeName = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , \n";
    				insCodeName += " InsuranceRates.[Rate1] as insRate1, InsuranceRates.[RateHour] as insRateHour, " +
    					"InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;
                case OPUS.Main.OpusBuild.General:
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
    				break;
                default:
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID,NULL AS InsuranceCode \n";
    				break;
            }
			// Joins are added only when a rate table was chosen. PLI is reached through the rate
			// row, so a treatment with no matching rate gets NULL price list columns, and one
			// matching two rate rows appears twice.
			if (insTableName != "") {
				moreFields += " left OUTER join " + insTableName +
					" as InsuranceRates on RecordTextView.Insurance_GUID = InsuranceRates.Insurance_GUID \n";
				moreFields += "left join Pricelist PLI on InsuranceRates.PriceList_GUID = PLI.PriceListGUID\n";
				moreFields += "left join Insurance on InsuranceGUID = RecordTextView.Insurance_GUID\n";
				}
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.TreatmentView \n";
            _commandLine += "AS        \n";
            _commandLine += "Select RecordTextView.* \n";
            // Every column list begins with a comma, which lets it follow RecordTextView.*
            // directly.
            _commandLine += insCodeName + " \n";
            // With no rate table moreFields is empty and the statement is just RecordTextView plus
            // constant columns.
            _commandLine += "FROM RecordTextView " + moreFields;
            view.CommandLine = _commandLine;
            return view;
        }

		/// <summary>
		/// Same build switch and joins as TreatmentView, plus insInsuranceSystem from PLI and a
		/// UNION that guarantees each treatment a row with NULL insurance columns.
		/// </summary>
		[OpusDB("TreatmentInsuranceView", 126, OpusAppVer.Opus71, 2767, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public View TreatmentInsuranceView()
        {
            var view = new View("TreatmentInsuranceView", OpusAppVer.Opus71, 2767,
                "Adds insurance information (rates, system and codes, as applicable) to RecordTextView");

			string insTableName = "";
			string insCodeName = "";
			string moreFields = "";
			string moreFields2 = "";
            // Every branch yields insInsuranceSystem, NULL in the placeholder branches, so both
            // halves of the UNION and every build expose that column.
            switch (this.DB.CurrentBuild)
            {
                case OPUS.Main.OpusBuild.None:
    			insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem, NULL AS InsuranceCode \n";
                break;
                case OPUS.Main.OpusBuild.Default:
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
    				break;
                case OPUS.Main.OpusBuild.Internal:
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
    				break;
                case OPUS.Main.OpusBuild.Norway:
    				insTableName = "InsuranceRatesNo";
    			insCodeName = " ,PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName," +
    				"  \n";
    			insCodeName += " InsuranceRates.[Amount] as insAmount, InsuranceRates.[Rate] as insRate, " +
    				"InsuranceRates.[RateLow] as insRateLow, \n";
    			insCodeName += " InsuranceRates.[RateHigh] as insRateHigh, \n";
    			insCodeName += " InsuranceRates.[RateHour] as insRateHour, " +
    				"InsuranceRates.[InsuranceType] as InsuranceType2, \n";
    			// This Norway list also selects TilDato, which the Norway lists of TreatmentView
    			// and TreatmentInsuranceView2 do not.
    			insCodeName += " InsuranceRates.[InsuranceRatesNoGUID], InsuranceRates.[FraDato], " +
    				"InsuranceRates.[TilDato], InsuranceRates.[maksRepetisjoner], \n";
    			insCodeName += " InsuranceRates.[repetisjonsprosent], InsuranceRates.[ugyldigKombinasjon], \n";
    			insCodeName += " InsuranceRates.[repetisjoner_pa] \n";
                    break;
                case OPUS.Main.OpusBuild.Internal | OPUS.Main.OpusBuild.Norway:
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem ,NULL AS InsuranceCode \n";
    				break;
                case OPUS.Main.OpusBuild.Sweden:
    				insTableName = "InsuranceRatesSe";
    				insCodeName = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , " +
    					"InsuranceRates.[Rate1] as insRate1, InsuranceRates.[Rate2] as insRate2" + "\n";
    				break;
                case OPUS.Main.OpusBuild.Internal | OPUS.Main.OpusBuild.Sweden:
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
    				break;
                case OPUS.Main.OpusBuild.Denmark:
    				insTableName = "InsuranceRatesDk";
    				insCodeName = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , " +
    					"InsuranceRates.[Refund]" + "  \n";
    				break;
                case OPUS.Main.OpusBuild.Finland:
    				insTableName = "InsuranceRatesFi";
    				insCodeName = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , " +
    					"InsuranceRates.[PercentageRefund],InsuranceRates.[MaxRefund]," +
    					"InsuranceRates.[HygRefund],InsuranceRates.[VeteranRefund]" + " \n";
    				break;
                case OPUS.Main.OpusBuild.Iceland:
    				insTableName = "InsuranceRatesIs";
    			insCodeName = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , \n";
    			insCodeName += " InsuranceRates.[Rate1] as insRate1, InsuranceRates.[RateHour] as insRateHour, " +
    				"InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;
                case OPUS.Main.OpusBuild.General:
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
    				break;
                default:
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
    				break;
            }
			if (insTableName != "") {
				moreFields += " left OUTER join " + insTableName +
					" as InsuranceRates on RecordTextView.Insurance_GUID = InsuranceRates.Insurance_GUID \n";
				moreFields += "left join Pricelist PLI on InsuranceRates.PriceList_GUID = PLI.PriceListGUID\n";
				moreFields += "left join Insurance on InsuranceGUID = RecordTextView.Insurance_GUID\n";
				}
			// The second join set uses ON 1 = 2, which never matches, so the second SELECT returns
			// every RecordTextView row with all insurance columns NULL; the joins are still needed
			// so the shared column list resolves.
			if (insTableName != "")
                {
				moreFields2 += " left OUTER join " + insTableName + " as InsuranceRates on 1 = 2 \n";
				moreFields2 += "left join Pricelist PLI on 1 = 2 \n";
				moreFields2 += "left join Insurance on 1 = 2 \n";
				}

            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.TreatmentInsuranceView \n";
            _commandLine += "AS        \n";
            _commandLine += "Select RecordTextView.* \n";
            _commandLine += insCodeName + " \n";
            _commandLine += "FROM RecordTextView " + moreFields;
            // UNION, not UNION ALL, removes duplicate rows. Example: a treatment with two matching
            // rate rows gives two rows from the first SELECT and one all-NULL row from the second,
            // three in total; a treatment with no match gives the same all-NULL row from both
            // halves, collapsing to one. Without a rate table both halves are identical and
            // collapse likewise.
            _commandLine += "UNION \n";
            _commandLine += "Select RecordTextView.* \n";
            _commandLine += insCodeName + " \n";
            _commandLine += "FROM RecordTextView " + moreFields2;
            view.CommandLine = _commandLine;
            return view;
        }

		/// <summary>
		/// Built the same way as TreatmentInsuranceView, but the rate, price list and insurance
		/// rows are looked up by the treatment's Insurance2_GUID instead of Insurance_GUID.
		/// </summary>
		[OpusDB("TreatmentInsuranceView2", 127, OpusAppVer.Opus71, 2302, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public View TreatmentInsuranceView2()
        {
            var view = new View("TreatmentInsuranceView2", OpusAppVer.Opus71, 2302,
                "Adds insurance information (rates, system and codes, as applicable) to RecordTextView");

			string insTableName = "";
			string insCodeName = "";
			string moreFields = "";
			string moreFields2 = "";
            switch (this.DB.CurrentBuild)
            {
                case OPUS.Main.OpusBuild.None:
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem, NULL AS InsuranceCode \n";
	                break;
                case OPUS.Main.OpusBuild.Default:
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
    				break;
                case OPUS.Main.OpusBuild.Internal:
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
    				break;
                case OPUS.Main.OpusBuild.Norway:
    				insTableName = "InsuranceRatesNo";
                    insCodeName = " ,PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem, InsuranceCode,InsuranceName, " +
                        " \n";
                    insCodeName += " InsuranceRates.[Amount] as insAmount, InsuranceRates.[Rate] as insRate, " +
                        "InsuranceRates.[RateLow] as insRateLow, \n";
                    insCodeName += " InsuranceRates.[RateHigh] as insRateHigh, \n";
                    insCodeName += " InsuranceRates.[RateHour] as insRateHour, " +
                        "InsuranceRates.[InsuranceType] as InsuranceType2, \n";
                    insCodeName += " InsuranceRates.[InsuranceRatesNoGUID], InsuranceRates.[FraDato], " +
                        "InsuranceRates.[maksRepetisjoner], \n";
                    insCodeName += " InsuranceRates.[repetisjonsprosent], InsuranceRates.[ugyldigKombinasjon], \n";
                    insCodeName += " InsuranceRates.[repetisjoner_pa] \n";
                    break;
                case OPUS.Main.OpusBuild.Internal | OPUS.Main.OpusBuild.Norway:
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem ,NULL AS InsuranceCode \n";
    				break;
                case OPUS.Main.OpusBuild.Sweden:
                    insTableName = "InsuranceRatesSe";
                    insCodeName = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , " +
                        "InsuranceRates.[Rate1] as insRate1, InsuranceRates.[Rate2] as insRate2" + "\n";
    				break;
                case OPUS.Main.OpusBuild.Internal | OPUS.Main.OpusBuild.Sweden:
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
    				break;
                case OPUS.Main.OpusBuild.Denmark:
    				insTableName = "InsuranceRatesDk";
    				insCodeName = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , " +
    					"InsuranceRates.[Refund]" + "  \n";
    				break;
                case OPUS.Main.OpusBuild.Finland:
    				insTableName = "InsuranceRatesFi";
    				insCodeName = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , " +
    					"InsuranceRates.[PercentageRefund],InsuranceRates.[MaxRefund]," +
    					"InsuranceRates.[HygRefund],InsuranceRates.[VeteranRefund]" + " \n";
    				break;
                case OPUS.Main.OpusBuild.Iceland:
    				insTableName = "InsuranceRatesIs";
    				insCodeName = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem,InsuranceCode,InsuranceName , \n";
    				insCodeName += " InsuranceRates.[Rate1] as insRate1, InsuranceRates.[RateHour] as insRateHour, " +
    					"InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                    break;
                case OPUS.Main.OpusBuild.General:
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem,NULL AS InsuranceCode \n";
    				break;
                default:
    				insCodeName = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem ,NULL AS InsuranceCode \n";
    				break;
            }
			// Matching uses Insurance2_GUID in both the rate join and the Insurance join;
			// Insurance3_GUID, though present in RecordTextView, is used by no view here.
			if (insTableName != "") {
				moreFields += " left OUTER join " + insTableName +
					" as InsuranceRates on RecordTextView.Insurance2_GUID = InsuranceRates.Insurance_GUID \n";
				moreFields += "left join Pricelist PLI on InsuranceRates.PriceList_GUID = PLI.PriceListGUID\n";
				moreFields += "left join Insurance on InsuranceGUID = RecordTextView.Insurance2_GUID\n";
				}
			// Never-matching joins, as in TreatmentInsuranceView, supply the all-NULL companion
			// row that the UNION merges or keeps.
			if (insTableName != "")
                {
				moreFields2 += " left OUTER join " + insTableName + " as InsuranceRates on 1 = 2 \n";
				moreFields2 += "left join Pricelist PLI on 1 = 2 \n";
				moreFields2 += "left join Insurance on 1 = 2 \n";
				}

            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.TreatmentInsuranceView2 \n";
            _commandLine += "AS        \n";
            _commandLine += "Select RecordTextView.* \n";
            _commandLine += insCodeName + " \n";
            _commandLine += "FROM RecordTextView " + moreFields;
            _commandLine += "UNION \n";
            _commandLine += "Select RecordTextView.* \n";
            _commandLine += insCodeName + " \n";
            _commandLine += "FROM RecordTextView " + moreFields2;
            view.CommandLine = _commandLine;
            return view;
        }

		/// <summary>
		/// Fixed text that does not consult CurrentBuild: it always joins InsuranceRatesSe,
		/// PriceListView2 and Prices, so they must exist wherever this view is created.
		/// </summary>
		[OpusDB("TreatmentInsuranceView3", 128, OpusAppVer.Opus71, 2911, OPUS.Main.OpusBuild.General)]
		public View TreatmentInsuranceView3()
		{
			var view = new View("TreatmentInsuranceView3", OpusAppVer.Opus71, 2618,
				"Optimized View for treatmentinsurance connections in the swedish version.");
			// Repeats RecordTextView's columns over Treatment directly, then adds the same six
			// insurance columns, in the same order, that TreatmentInsuranceView2 gives a Sweden
			// build. There is no UNION, so a treatment with matching rates lacks the extra
			// all-NULL row. PLV and P are left-joined but none of their columns is selected; each
			// extra match still repeats the treatment row.
			view.CommandLine = "CREATE VIEW [dbo].[TreatmentInsuranceView3]\n AS \n"
			+ "SELECT \n" 
			+ "	   T.TreatmentGUID,\n       T.TS_Treatment,\n       T.Enterprise_ID,\n"
			+ "       T.Business_ID,\n       T.Employee_ID,\n       T.ICD10CODE,\n"
			+ "       T.Material_GUID,\n       T.Liner_GUID,\n       T.Cement_GUID,\n"
			+ "       T.System_GUID,\n       T.Irrigation_GUID,\n       T.TopFilling_GUID,\n"
			+ "       T.TreatmentColour_ID,\n       T.Name,\n       T.InternalCode,\n"
			+ "       T.Text,\n       T.PrintoutText,\n       T.UseInSchedular,\n"
			+ "       T.Amount,\n       T.Duration,\n       T.Duration_ID,\n"
			+ "       T.Measurement_ID,\n       T.TreatmentCode_ID,\n       T.Price_GUID,\n"
			+ "       T.Insurance_GUID,\n       T.SurfaceIndex,\n       T.InsuranceType,\n"
			+ "       T.Bonding_GUID,\n       T.Etch_GUID,\n       T.EventValue,\n"
			+ "       VP.PriceCode,\n       VP.Rate4,\n       VP.Rate3,\n       VP.Rate2,\n"
			+ "       VP.Rate1,\n       VP.VAT_ID,\n       VP.IsPerHour,\n       VP.PriceListGUID,\n"
			+ "       VP.PriceListName,\n       VP.Active AS PriceListActive,\n"
			+ "       VP.DefaultList AS PriceListDefaultList,\n       VP.Business_ID AS PriceListBusiness_ID,\n"
			+ "       VP.Enterprise_ID AS PriceListEnterPrise_ID,\n       TC.Type,\n       VAT.VATValue,\n"
			+ "       T.Parent_GUID,\n       T.Insurance2_GUID,\n       T.Insurance3_GUID,\n"
			+ "       T.DiagnosisCode\n" 
			+ "	   ,\n     (\n         SELECT COUNT(*) AS ListName\n         FROM dbo.lnkTreatmentList\n"
			+ "         WHERE (Treatment_GUID = T.TreatmentGUID)\n     ) AS ListName\n"
			+ "	 , \n	 PLI.PriceListGUID AS insPriceListGUID,\n       PLI.InsuranceSystem AS insInsuranceSystem,\n"
			+ "       I.InsuranceCode,\n       I.InsuranceName,\n       [IRSe].[Rate1] AS insRate1,\n"
			+ "       [IRSe].[Rate2] AS insRate2\nFROM dbo.Treatment T\n"
			+ "    INNER JOIN TreatmentCode TC ON T.TreatmentCode_ID = TC.TreatmentCodeID\n"
			+ "    LEFT OUTER JOIN dbo.ViewPrices VP ON T.Price_GUID = VP.PriceGUID\n"
			+ "    LEFT OUTER JOIN dbo.VAT VAT ON VP.VAT_ID = VAT.VATID\n"
			+ "LEFT JOIN dbo.InsuranceRatesSe IRSe ON T.Insurance2_GUID = IRSe.Insurance_GUID\n"
			+ "LEFT JOIN PriceList PLI ON IRSe.PriceList_GUID = PLI.PriceListGUID\n"
			+ "LEFT JOIN Insurance I ON I.InsuranceGUID = T.Insurance2_GUID\n"
			+ "LEFT JOIN dbo.PriceListView2 PLV ON PLV.PriceGUID = IRSe.PriceList_GUID\n"
			+ "LEFT OUTER JOIN dbo.Prices P ON PLV.PriceGUID = P.Price_GUID \n"
			+ "				AND PLV.PriceListGUID = P.PriceList_GUID";
			return view;
		}

		/// <summary>
		/// Permission entities of a fixed pair of groups, with their type's owner and code; not
		/// tied to any country build.
		/// </summary>
		[OpusDB("PermissionIntView", 130, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public View PermissionIntView()
        {
            var view = new View("PermissionIntView", OpusAppVer.Opus60, 0,
                "Selects permission information for OPUS- and 3rdparty module permissions");

            // Clears the shared buffer before building this statement, as the other builders do.
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.PermissionIntView\n";
			_commandLine += "AS\n";
            _commandLine += "SELECT     PermissionEntity.PermissionEntityID, PermissionEntity.PermissionEntityGroup_ID, PermissionEntity.Name, \n";
_commandLine += "                      PermissionType.PermissionOwnerType, PermissionType.PermissionCode, PermissionEntity.SortOrder, \n";
_commandLine += "                      PermissionEntity.DefaultPermission\n";
// The LEFT join keeps an entity whose PermissionType_ID has no PermissionType row; its
// PermissionOwnerType and PermissionCode come back NULL.
_commandLine += "FROM         PermissionEntity LEFT OUTER JOIN\n";
_commandLine += "                      PermissionType ON PermissionEntity.PermissionType_ID = PermissionType.PermissionTypeID\n";
// Only entities whose group ID is 8 or 9 are returned; rows of any other group, or with a NULL
// group, are filtered out.
_commandLine += "WHERE     (PermissionEntity.PermissionEntityGroup_ID IN (8, 9))\n";

			view.CommandLine = _commandLine;
			return view;
		}



	#endregion
    }
}
