/*
 * Builds SQL Server CREATE VIEW statements, one method per view definition, for the Worker,
 * RecordTextView, TreatmentView and two ClassicPasient views. Each method builds a View with the
 * same name and build numbers as its OpusDB attribute. It then clears the shared _commandLine
 * field, appends the statement piece by piece, copies the text into view.CommandLine and returns
 * the view. Where a view name has several methods, their build numbers chain, each starting where
 * the previous one ends (RecordTextView: 1197→1359→1392→1523→2911). Only TreatmentView changes its
 * SQL with the current country build.
 */
using System;


namespace OPUS.DataAccess
{
    internal partial class OpusView
    {
        #region Views

            /// <summary>
            /// The build numbers here must match the View constructor below; this definition runs
            /// from 0 to 1149, and Worker1321 picks up at 1149.
            /// </summary>
            [OpusDB("Worker", 211, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1149)]
            public View Worker1149()
            {
                // The empty string argument is passed the same way by every view in this file.
                View view = new View("Worker", OpusAppVer.Opus60, 0,"", OpusAppVer.Opus60, 1149);

                // _commandLine is an instance field shared by every method here, so it is cleared
                // before appending; without this the previous method's SQL would be prefixed to
                // this statement.
                _commandLine = "";
                _commandLine += "CREATE VIEW dbo.Worker\n";
                _commandLine += "AS\n";
                // RID comes from a correlated subquery. TOP 1 without ORDER BY leaves the chosen
                // row unfixed when several match, and RID is NULL when nothing matches.
                _commandLine += "SELECT    EmployeeLicenseID AS  ID, (SELECT TOP 1 BusinessLicenseID FROM Business WHERE ActorID IN (SELECT TOP 1 Business_ID FROM lnkEmployeeBusiness WHERE Business_ID = ActorID)) AS RID, \n";
                // Most columns are returned as constant NULL so the view keeps the full column
                // list; readers of these names get a column that never holds data in this
                // definition.
                _commandLine += "\t\tActorID AS IDArkiv, NULL AS BIDPasSerie, NULL AS SistePasNr, NULL AS PrivAppTxt, \n";
                _commandLine += "\t\tNULL AS PrivJrTxt, NULL AS TiMinuttersBok, NULL AS Passord, NULL AS DgForfall, NULL AS DgForfallTilPurr1, \n";
                _commandLine += "\t\tNULL AS DgPurr1TilPurr2, NULL AS DgTilInkasso, NULL AS MaxRecPrDag, NULL AS MinMelRecall, NULL AS Timepris, \n";
                _commandLine += "\t\tNULL AS RecAvvik, NULL AS DefEgenTakst, NULL AS InnBehChk, NULL AS Option1, NULL AS WorkWeeks, \n";
                // In this definition ReseptID is always NULL; Worker1321 is the only change,
                // mapping it to Employee.PrescriptionID.
                _commandLine += "\t\tActive AS Aktiv, NULL AS Kull, NULL AS TID, NULL AS GID, NULL AS ReseptID, Title, LastName AS Navn, \n";
                _commandLine += "\t\tFirstName AS Fornavn, NULL AS ToothSystem, NULL AS Stoler, NULL AS Specialist, NULL AS ServicePermission, NULL AS AppDuration\n";
                _commandLine += "FROM         Employee \n";

                // The statement text is copied to the view only after it is complete, so
                // CommandLine never holds a partial statement.
                view.CommandLine = _commandLine;

                return view;
            }

            /// <summary>
            /// Follows Worker1149 in the build chain, running from 1149 to 1321.
            /// </summary>
            [OpusDB("Worker", 211, OpusAppVer.Opus60, 1149, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1321)]
            public View Worker1321()
            {
                View view = new View("Worker", OpusAppVer.Opus60, 1149, "", OpusAppVer.Opus60, 1321);

                _commandLine = "";
                _commandLine += "CREATE VIEW dbo.Worker\n";
                _commandLine += "AS\n";
                _commandLine += "SELECT    EmployeeLicenseID AS  ID, (SELECT TOP 1 BusinessLicenseID FROM Business WHERE ActorID IN (SELECT TOP 1 Business_ID FROM lnkEmployeeBusiness WHERE Business_ID = ActorID)) AS RID, \n";
                _commandLine += "\t\tActorID AS IDArkiv, NULL AS BIDPasSerie, NULL AS SistePasNr, NULL AS PrivAppTxt, \n";
                _commandLine += "\t\tNULL AS PrivJrTxt, NULL AS TiMinuttersBok, NULL AS Passord, NULL AS DgForfall, NULL AS DgForfallTilPurr1, \n";
                _commandLine += "\t\tNULL AS DgPurr1TilPurr2, NULL AS DgTilInkasso, NULL AS MaxRecPrDag, NULL AS MinMelRecall, NULL AS Timepris, \n";
                _commandLine += "\t\tNULL AS RecAvvik, NULL AS DefEgenTakst, NULL AS InnBehChk, NULL AS Option1, NULL AS WorkWeeks, \n";
                // This line is the only difference from Worker1149. ReseptID now reads
                // Employee.PrescriptionID instead of NULL; every other column is unchanged.
                _commandLine += "\t\tActive AS Aktiv, NULL AS Kull, NULL AS TID, NULL AS GID, PrescriptionID AS ReseptID, Title, LastName AS Navn, \n";
                _commandLine += "\t\tFirstName AS Fornavn, NULL AS ToothSystem, NULL AS Stoler, NULL AS Specialist, NULL AS ServicePermission, NULL AS AppDuration\n";
                _commandLine += "FROM         Employee \n";

                view.CommandLine = _commandLine;

                return view;
            }

            /// <summary>
            /// Latest RecordTextView definition in this file, running from Opus60 build 1523 to
            /// Opus71 build 2911, so it alone crosses to the Opus71 version.
            /// </summary>
            [OpusDB("RecordTextView", 120, OpusAppVer.Opus60, 1523, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2911)]
            public View RecordTextView2911()
            {
                // The first version/build pair (Opus60, 1523) matches the end of
                // RecordTextView1523, keeping the chain unbroken.
                View view = new View("RecordTextView", OpusAppVer.Opus60, 1523, "", OpusAppVer.Opus71, 2911);

                _commandLine = "";
                _commandLine += "CREATE VIEW [dbo].[RecordTextView]\n";
                _commandLine += "\t\t\tAS\n";
                // The column list is the same as RecordTextView1523 up to DiagnosisCode; this
                // definition adds only the ListName column.
                _commandLine += "SELECT     dbo.Treatment.TreatmentGUID, dbo.Treatment.TS_Treatment, dbo.Treatment.Enterprise_ID, dbo.Treatment.Business_ID, dbo.Treatment.Employee_ID, \n";
                _commandLine += "                      dbo.Treatment.ICD10CODE, dbo.Treatment.Material_GUID, dbo.Treatment.Liner_GUID, dbo.Treatment.Cement_GUID, \n";
                _commandLine += "                      dbo.Treatment.TreatmentColour_ID, dbo.Treatment.Name, dbo.Treatment.InternalCode, dbo.Treatment.Text, dbo.Treatment.PrintoutText, \n";
                _commandLine += "                      dbo.Treatment.UseInSchedular, dbo.Treatment.Amount, dbo.Treatment.Duration, dbo.Treatment.Duration_ID, dbo.Treatment.Measurement_ID, \n";
                _commandLine += "                      dbo.Treatment.TreatmentCode_ID, dbo.Treatment.Price_GUID, dbo.Treatment.Insurance_GUID, dbo.Treatment.SurfaceIndex, \n";
                _commandLine += "                      dbo.Treatment.InsuranceType, dbo.Treatment.Bonding_GUID, dbo.Treatment.Etch_GUID, dbo.Treatment.EventValue, dbo.ViewPrices.PriceCode, \n";
                _commandLine += "                      dbo.ViewPrices.Rate4, dbo.ViewPrices.Rate3, dbo.ViewPrices.Rate2, dbo.ViewPrices.Rate1, dbo.ViewPrices.VAT_ID, dbo.ViewPrices.IsPerHour, \n";
                _commandLine += "                      dbo.ViewPrices.PriceListGUID, dbo.ViewPrices.PriceListName, dbo.ViewPrices.Active AS PriceListActive, \n";
                _commandLine += "\t\t\t\t\t   dbo.ViewPrices.DefaultList AS PriceListDefaultList, dbo.ViewPrices.Business_ID AS PriceListBusiness_ID, \n";
                _commandLine += "                      dbo.ViewPrices.Enterprise_ID AS PriceListEnterPrise_ID, dbo.TreatmentCode.Type, dbo.VAT.VATValue, dbo.Treatment.Parent_GUID,\n";
                _commandLine += "\t\t\t\t\t   dbo.Treatment.Insurance2_GUID, dbo.Treatment.Insurance3_GUID, dbo.Treatment.DiagnosisCode, \n";
                // ListName is a count of lnkTreatmentList rows whose Treatment_GUID matches this
                // treatment, not a name. A treatment in three lists gets 3, and one in no list
                // gets 0 rather than NULL, because COUNT(*) over no rows is 0.
                _commandLine += "                      (SELECT COUNT(*) AS ListName FROM dbo.lnkTreatmentList WHERE (Treatment_GUID = dbo.Treatment.TreatmentGUID)) AS ListName \n";
                // INNER JOIN to TreatmentCode drops any treatment whose TreatmentCode_ID has no
                // matching TreatmentCodeID, so such rows never reach the view.
                _commandLine += "FROM         dbo.Treatment INNER JOIN\n";
                _commandLine += "                      dbo.TreatmentCode ON dbo.Treatment.TreatmentCode_ID = dbo.TreatmentCode.TreatmentCodeID LEFT OUTER JOIN\n";
                // LEFT OUTER JOIN keeps treatments without a matching price. For example, a
                // treatment with Price_GUID NULL still appears, with PriceCode, Rate1–Rate4 and
                // the PriceList columns all NULL.
                _commandLine += "                      dbo.ViewPrices ON dbo.Treatment.Price_GUID = dbo.ViewPrices.PriceGUID LEFT OUTER JOIN\n";
                // VAT is joined through ViewPrices.VAT_ID, not Treatment, so VATValue is NULL
                // whenever the price join found nothing.
                _commandLine += "                      dbo.VAT ON dbo.ViewPrices.VAT_ID = dbo.VAT.VATID\n";

                view.CommandLine = _commandLine;

                return view;
            }

            /// <summary>
            /// Sits between RecordTextView1392 and RecordTextView2911 in the chain, running from
            /// build 1392 to 1523.
            /// </summary>
            [OpusDB("RecordTextView", 120, OpusAppVer.Opus60, 1392, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1523)]
            public View RecordTextView1523()
            {
                View view = new View("RecordTextView", OpusAppVer.Opus60, 1392, "", OpusAppVer.Opus60, 1523);

                _commandLine = "";
                _commandLine += "CREATE VIEW [dbo].[RecordTextView]\n";
                _commandLine += "\t\t\tAS\n";
                _commandLine += "SELECT     dbo.Treatment.TreatmentGUID, dbo.Treatment.TS_Treatment, dbo.Treatment.Enterprise_ID, dbo.Treatment.Business_ID, dbo.Treatment.Employee_ID, \n";
                _commandLine += "                      dbo.Treatment.ICD10CODE, dbo.Treatment.Material_GUID, dbo.Treatment.Liner_GUID, dbo.Treatment.Cement_GUID, \n";
                _commandLine += "                      dbo.Treatment.TreatmentColour_ID, dbo.Treatment.Name, dbo.Treatment.InternalCode, dbo.Treatment.Text, dbo.Treatment.PrintoutText, \n";
                _commandLine += "                      dbo.Treatment.UseInSchedular, dbo.Treatment.Amount, dbo.Treatment.Duration, dbo.Treatment.Duration_ID, dbo.Treatment.Measurement_ID, \n";
                _commandLine += "                      dbo.Treatment.TreatmentCode_ID, dbo.Treatment.Price_GUID, dbo.Treatment.Insurance_GUID, dbo.Treatment.SurfaceIndex, \n";
                _commandLine += "                      dbo.Treatment.InsuranceType, dbo.Treatment.Bonding_GUID, dbo.Treatment.Etch_GUID, dbo.Treatment.EventValue, dbo.ViewPrices.PriceCode, \n";
                _commandLine += "                      dbo.ViewPrices.Rate4, dbo.ViewPrices.Rate3, dbo.ViewPrices.Rate2, dbo.ViewPrices.Rate1, dbo.ViewPrices.VAT_ID, dbo.ViewPrices.IsPerHour, \n";
                _commandLine += "                      dbo.ViewPrices.PriceListGUID, dbo.ViewPrices.PriceListName, dbo.ViewPrices.Active AS PriceListActive, \n";
                _commandLine += "\t\t\t\t\t   dbo.ViewPrices.DefaultList AS PriceListDefaultList, dbo.ViewPrices.Business_ID AS PriceListBusiness_ID, \n";
                _commandLine += "                      dbo.ViewPrices.Enterprise_ID AS PriceListEnterPrise_ID, dbo.TreatmentCode.Type, dbo.VAT.VATValue, dbo.Treatment.Parent_GUID,\n";
                // Compared with RecordTextView1392, this definition adds Insurance3_GUID here. No
                // trailing comma, because FROM follows on the next line.
                _commandLine += "\t\t\t\t\t   dbo.Treatment.Insurance2_GUID, dbo.Treatment.Insurance3_GUID, dbo.Treatment.DiagnosisCode\n";
                _commandLine += "FROM         dbo.Treatment INNER JOIN\n";
                _commandLine += "                      dbo.TreatmentCode ON dbo.Treatment.TreatmentCode_ID = dbo.TreatmentCode.TreatmentCodeID LEFT OUTER JOIN\n";
                _commandLine += "                      dbo.ViewPrices ON dbo.Treatment.Price_GUID = dbo.ViewPrices.PriceGUID LEFT OUTER JOIN\n";
                _commandLine += "                      dbo.VAT ON dbo.ViewPrices.VAT_ID = dbo.VAT.VATID\n";

                view.CommandLine = _commandLine;

                return view;
            }

            /// <summary>
            /// Earliest RecordTextView definition here, running from build 1197 to 1359. It has
            /// none of the Insurance2_GUID, Insurance3_GUID or DiagnosisCode columns added later.
            /// </summary>
            [OpusDB("RecordTextView", 120, OpusAppVer.Opus60, 1197, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1359)]
            public View RecordTextView1359()
            {
                View view = new View("RecordTextView", OpusAppVer.Opus60, 1197, "", OpusAppVer.Opus60, 1359); 
                
                _commandLine = "";
                _commandLine += "CREATE VIEW dbo.RecordTextView\n";
                _commandLine += "AS\n";
                _commandLine += "SELECT     dbo.Treatment.TreatmentGUID, dbo.Treatment.TS_Treatment, dbo.Treatment.Enterprise_ID, dbo.Treatment.Business_ID, dbo.Treatment.Employee_ID, \n";
                _commandLine += "                      dbo.Treatment.ICD10CODE, dbo.Treatment.Material_GUID, dbo.Treatment.Liner_GUID, dbo.Treatment.Cement_GUID, dbo.Treatment.TreatmentColour_ID, dbo.Treatment.Name, \n";
                _commandLine += "                      dbo.Treatment.InternalCode, dbo.Treatment.Text, dbo.Treatment.PrintoutText, dbo.Treatment.UseInSchedular, dbo.Treatment.Amount, \n";
                _commandLine += "                      dbo.Treatment.Duration, dbo.Treatment.Duration_ID, dbo.Treatment.Measurement_ID, dbo.Treatment.TreatmentCode_ID, dbo.Treatment.Price_GUID, \n";
                _commandLine += "                      dbo.Treatment.Insurance_GUID, dbo.Treatment.SurfaceIndex, dbo.Treatment.InsuranceType, dbo.Treatment.Bonding_GUID, dbo.Treatment.Etch_GUID, dbo.Treatment.EventValue, \n";
                // ViewPrices is referenced without the dbo prefix here, unlike the later
                // definitions, so it resolves through the connecting user's default schema.
                _commandLine += "                      ViewPrices.PriceCode, ViewPrices.Rate4, ViewPrices.Rate3, ViewPrices.Rate2, ViewPrices.Rate1, ViewPrices.VAT_ID, ViewPrices.IsPerHour, \n";
                _commandLine += "                      ViewPrices.PriceListGUID, ViewPrices.PriceListName, ViewPrices.Active AS PriceListActive, \n";
                _commandLine += "                      ViewPrices.DefaultList AS PriceListDefaultList, ViewPrices.Business_ID AS PriceListBusiness_ID, \n";
                _commandLine += "                      ViewPrices.Enterprise_ID AS PriceListEnterPrise_ID, dbo.TreatmentCode.Type, dbo.VAT.VATValue, dbo.Treatment.Parent_GUID\n";
                // This line starts with a space and the next two end with spaces instead of
                // newlines. Those spaces are what keep the keywords of adjacent pieces from
                // running together once concatenated.
                _commandLine += " FROM         dbo.Treatment INNER JOIN dbo.TreatmentCode ON dbo.Treatment.TreatmentCode_ID = dbo.TreatmentCode.TreatmentCodeID \n";
                _commandLine += " LEFT OUTER JOIN ViewPrices ON dbo.Treatment.Price_GUID = ViewPrices.PriceGUID  ";
                // The VAT join reads ViewPrices.VAT_ID, so VATValue is NULL for treatments without
                // a matching price row, the same as in the later definitions.
                _commandLine += " LEFT OUTER JOIN dbo.VAT ON dbo.ViewPrices.VAT_ID = VAT.VATID  ";

                view.CommandLine = _commandLine;

                return view;
            }

            /// <summary>
            /// Runs from build 1359 to 1392, between RecordTextView1359 and RecordTextView1523.
            /// </summary>
            [OpusDB("RecordTextView", 120, OpusAppVer.Opus60, 1359, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1392)]
            public View RecordTextView1392()
            {
                View view = new View("RecordTextView", OpusAppVer.Opus60, 1359, "", OpusAppVer.Opus60, 1392);

                _commandLine = "";
                _commandLine += "CREATE VIEW [dbo].[RecordTextView]\n";
                _commandLine += "\t\t\tAS\n";
                _commandLine += "SELECT     dbo.Treatment.TreatmentGUID, dbo.Treatment.TS_Treatment, dbo.Treatment.Enterprise_ID, dbo.Treatment.Business_ID, dbo.Treatment.Employee_ID, \n";
                _commandLine += "                      dbo.Treatment.ICD10CODE, dbo.Treatment.Material_GUID, dbo.Treatment.Liner_GUID, dbo.Treatment.Cement_GUID, \n";
                _commandLine += "                      dbo.Treatment.TreatmentColour_ID, dbo.Treatment.Name, dbo.Treatment.InternalCode, dbo.Treatment.Text, dbo.Treatment.PrintoutText, \n";
                _commandLine += "                      dbo.Treatment.UseInSchedular, dbo.Treatment.Amount, dbo.Treatment.Duration, dbo.Treatment.Duration_ID, dbo.Treatment.Measurement_ID, \n";
                _commandLine += "                      dbo.Treatment.TreatmentCode_ID, dbo.Treatment.Price_GUID, dbo.Treatment.Insurance_GUID, dbo.Treatment.SurfaceIndex, \n";
                _commandLine += "                      dbo.Treatment.InsuranceType, dbo.Treatment.Bonding_GUID, dbo.Treatment.Etch_GUID, dbo.Treatment.EventValue, dbo.ViewPrices.PriceCode, \n";
                _commandLine += "                      dbo.ViewPrices.Rate4, dbo.ViewPrices.Rate3, dbo.ViewPrices.Rate2, dbo.ViewPrices.Rate1, dbo.ViewPrices.VAT_ID, dbo.ViewPrices.IsPerHour, \n";
                _commandLine += "                      dbo.ViewPrices.PriceListGUID, dbo.ViewPrices.PriceListName, dbo.ViewPrices.Active AS PriceListActive, \n";
                _commandLine += "                      dbo.ViewPrices.DefaultList AS PriceListDefaultList, dbo.ViewPrices.Business_ID AS PriceListBusiness_ID, \n";
                _commandLine += "                      dbo.ViewPrices.Enterprise_ID AS PriceListEnterPrise_ID, dbo.TreatmentCode.Type, dbo.VAT.VATValue, dbo.Treatment.Parent_GUID,\n";
                // The only columns added over RecordTextView1359 are Insurance2_GUID and
                // DiagnosisCode. Insurance3_GUID arrives in RecordTextView1523.
                _commandLine += "\t\t\t\t\t  dbo.Treatment.Insurance2_GUID, dbo.Treatment.DiagnosisCode\n";
                _commandLine += "FROM         dbo.Treatment INNER JOIN\n";
                _commandLine += "                      dbo.TreatmentCode ON dbo.Treatment.TreatmentCode_ID = dbo.TreatmentCode.TreatmentCodeID LEFT OUTER JOIN\n";
                _commandLine += "                      dbo.ViewPrices ON dbo.Treatment.Price_GUID = dbo.ViewPrices.PriceGUID LEFT OUTER JOIN\n";
                _commandLine += "                      dbo.VAT ON dbo.ViewPrices.VAT_ID = dbo.VAT.VATID\n";

                view.CommandLine = _commandLine;

                return view;
            }

            /// <summary>
            /// Runs from build 1118 to 1154. Unlike the other views in this file, the SQL it
            /// produces depends on the country build.
            /// </summary>
            [OpusDB("TreatmentView", 125, OpusAppVer.Opus60, 1118, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1154)]
            public View TreatmentView1154()
            {
                View view = new View("TreatmentView", OpusAppVer.Opus60, 1118, "", OpusAppVer.Opus60, 1154);
                // The three strings start empty, so a build not handled by the switch produces a
                // view with no insurance columns and no extra joins.
                string insViewName = "";
                string insAmount = "";
                string insViewSql = "";

                // Each case sets both the insurance rate view to join and the extra column list
                // that reads from it; the column list only names InsuranceRates, PLI and
                // Insurance, which the joins below supply.
                switch (this.DB.CurrentBuild)
                {
                    // Finland joins InsuranceRatesFi and adds PercentageRefund and MaxRefund.
                    // Every case's column text starts with a comma, because it is appended
                    // straight after RecordTextView.*.
                    case OPUS.Main.OpusBuild.Finland:
                        insViewName = "InsuranceRatesFi";
                        insAmount = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[PercentageRefund],InsuranceRates.[MaxRefund] \n";
                        break;
                    // Norway adds the most columns, renaming the rate fields with an ins prefix.
                    // InsuranceType from the rates view becomes InsuranceType2 so it cannot clash
                    // with RecordTextView.InsuranceType.
                    case OPUS.Main.OpusBuild.Norway:
                        insViewName = "InsuranceRatesNo";
                        insAmount = " ,PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName,  \n";
                        insAmount += " InsuranceRates.[Amount] as insAmount, InsuranceRates.[Rate] as insRate, InsuranceRates.[RateLow] as insRateLow, \n";
                        insAmount += " InsuranceRates.[RateHigh] as insRateHigh, \n";
                        insAmount += " InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                        break;
                    // Sweden adds Rate1 and Rate2, renamed insRate1 and insRate2.
                    case OPUS.Main.OpusBuild.Sweden:
                        insViewName = "InsuranceRatesSe";
                        insAmount = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[Rate1] as insRate1, InsuranceRates.[Rate2] as insRate2\n";
                        break;
                    // Denmark adds only the Refund column, under its own name.
                    case OPUS.Main.OpusBuild.Denmark:
                        insViewName = "InsuranceRatesDk";
                        insAmount = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , InsuranceRates.[Refund]  \n";
                        break;
                    // Iceland, like Norway, renames the rates view's InsuranceType to
                    // InsuranceType2 to avoid a duplicate with RecordTextView.InsuranceType.
                    case OPUS.Main.OpusBuild.Iceland:
                        insViewName = "InsuranceRatesIs";
                        insAmount = ",PLI.PriceListGUID as insPriceListGUID,InsuranceCode,InsuranceName , \n";
                        insAmount += " InsuranceRates.[Rate1] as insRate1, InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 \n";
                        break;
                    // Any other build, General included, leaves insViewName and insAmount empty,
                    // so the view becomes SELECT RecordTextView.* FROM RecordTextView.
                    default:
                        break;
                }
                // The joins are built only when a rates view was chosen, so the joins and the
                // extra columns are always present together.
                if (insViewName != "")
                {
                    // The chosen rates view is aliased InsuranceRates, so the column text from
                    // every case can use the same prefix. For Norway this reads "left OUTER join
                    // InsuranceRatesNo as InsuranceRates on ...".
                    insViewSql = " left OUTER join " + insViewName + " as InsuranceRates on RecordTextView.Insurance_GUID = InsuranceRates.Insurance_GUID \n";
                    // All three joins are LEFT joins, so a treatment with no insurance, or no
                    // matching rate row, still appears, with the added columns NULL.
                    insViewSql += "left join Pricelist PLI on InsuranceRates.PriceList_GUID = PLI.PriceListGUID\n";
                    // InsuranceGUID and the InsuranceCode/InsuranceName columns are unqualified,
                    // so the database resolves them to whichever joined table holds them.
                    insViewSql += "left join Insurance on InsuranceGUID = RecordTextView.Insurance_GUID\n";
                }

                _commandLine = "";
                _commandLine += "CREATE VIEW dbo.TreatmentView \n";
                _commandLine += "AS        \n";
                // RecordTextView.* brings in every column of RecordTextView. In SQL Server that
                // list is fixed when this view is created, so later changes to RecordTextView are
                // not picked up until TreatmentView is recreated.
                _commandLine += "Select RecordTextView.* \n";
                // Empty for unhandled builds, leaving only a blank line here; otherwise it adds
                // the leading-comma column list chosen above.
                _commandLine += insAmount + " \n";
                // With no rates view chosen insViewSql is empty and the statement ends at FROM
                // RecordTextView.
                _commandLine += "FROM RecordTextView " + insViewSql;

                view.CommandLine = _commandLine;

                view.CommandLine = _commandLine;

                return view;
            }

            /// <summary>
            /// Runs from build 0 to 1167 and returns business actors as company rows, in the same
            /// column layout as ClassicPasientFirmView.
            /// </summary>
            [OpusDB("ClassicPasientCompanyView", 202, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1167)]
            public View ClassicPasientCompanyView1167()
            {
                View view = new View("ClassicPasientCompanyView", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1167); 

                _commandLine = "";
                // The leading spaces are only whitespace before CREATE VIEW and do not change the
                // statement.
                _commandLine += "            CREATE VIEW dbo.ClassicPasientCompanyView\n";
                _commandLine += "AS\n";
                _commandLine += "\n";
                // Most columns are wrapped in CAST with fixed nvarchar lengths, so both
                // ClassicPasient views return each column with the same type.
                _commandLine += "SELECT     MainActor.ActorID AS ID, NULL AS BID, NULL AS Code1, NULL AS Code2, NULL AS Code3,  CAST(NULL as nvarchar(30)) as  Title,\n";
                // Private is always 0 and Organization always 1. CAST to nvarchar(50) truncates
                // instead of failing, so a 60-character CompanyName yields its first 50
                // characters.
                _commandLine += "                      CAST(MainActor.CompanyName as nvarchar(50)) AS Navn, CAST(NULL as nvarchar(50)) AS Fornavn, CAST(NULL AS nvarchar(3)) AS Initials,0 AS Private, 1 AS Organization, CAST(MainActor.OrgNo as nvarchar(50)) AS OrganizationNo, \n";
                _commandLine += "                      CAST(NULL as nvarchar(15))  AS YrkeArbeidssted, \n";
                _commandLine += "                      PhoneView.Home AS TlfPrivat, PhoneView.Mobile AS Mobil, PhoneView.[Work] AS TlfArbeid, PhoneView.Fax, EMail AS EMail1, \n";
                _commandLine += "                      NULL AS FDato, MainActor.RegDate AS RegDato, MainActor.RevDate AS SisteEndring, \n";
                // Column names here and on the next lines are split across string pieces ("0" then
                // "AS P"); the newline between them is whitespace, so SQL still reads "0 AS P".
                _commandLine += "                      MainActor.Notes AS DivNotat, 0 \n";
                _commandLine += "                      AS P, 0 AS H, 0 AS PasientDod, 0 AS PasientSluttet, 0 AS Mann, 0 AS Kvinne, 0 AS RecBegrensning, NULL AS KretsID, CAST(NULL as nvarchar(3)) AS Gruppe, CAST(NULL as nvarchar(3)) AS Klasse, NULL AS KlasseDato, NULL \n";
                _commandLine += "                      AS NSBStatus, NULL AS NSBRullenr, NULL AS Ektefelle, NULL AS EktefelleFDato, MainActor.AccountNumber AS Konto, 0 AS NTH, CAST(NULL as nvarchar(4)) AS FKNr, \n";
                _commandLine += "                      0 AS SpesPas,  NULL AS Refusjon, 0 AS Aktiv, 0 AS Retensjon, 0 \n";
                _commandLine += "                      AS JType, NULL AS AktivDato, NULL AS RetDato, NULL AS AID, NULL AS FriKNr, NULL AS FriKNrDato, NULL AS MappeID, NULL \n";
                _commandLine += "                      AS Sikringstype1, NULL AS Sikringstype2, NULL AS Specialist, NULL AS SendTodanmark, NULL AS Country, NULL \n";
                _commandLine += "                      AS WaitingListNote, NULL AS HandleInsurance,\n";
                _commandLine += "\n";
                _commandLine += "\t\tCAST(NULL as nvarchar(15)) AS PersNr, \n";
                _commandLine += "\t\t Address1 AS Adr1, Address2 AS Adr2, NULL AS Adr3, PostalCode AS Postnr, NULL AS Kommune, NULL AS CountryCode,\n";
                _commandLine += "\t\t0 AS OnskerAnestesi,\n";
                _commandLine += "\t\tNULL AS Eskenr,\n";
                // "NULL SMS" omits AS but still names the column SMS.
                _commandLine += "\t\tNULL SMS,\n";
                _commandLine += "\t\t0 AS VIP,\n";
                _commandLine += "\n";
                // The "--" SQL comment runs to the end of the line, so this piece must end with
                // \n; without it the columns that follow would be commented out.
                _commandLine += "--********************Foresatte 1 och 2 och Regning2 ******************************************************************************'\n";
                _commandLine += "0 as Regning2,\n";
                _commandLine += "CAST(NULL as nvarchar(40)) AS Foresatt1,\n";
                _commandLine += "NULL as F1TlfPrivat,\n";
                _commandLine += "NULL as F1TlfArbeid,\n";
                _commandLine += "CAST(NULL as nvarchar(40)) AS Foresatt2,\n";
                _commandLine += "NULL as F2TlfPrivat,\n";
                _commandLine += "NULL as F2TlfArbeid,\n";
                _commandLine += "CAST(NULL as nvarchar(40)) AS F2Adr1,\n";
                _commandLine += "NULL as F2Postnr\n";
                _commandLine += "--****************************************************************************************************************************\n";
                _commandLine += "\t\t\n";
                // The INNER JOIN keeps only actors with a BusinessActor row.
                _commandLine += "FROM MainActor \n";
                _commandLine += "INNER JOIN BusinessActor ON MainActor.ActorID = BusinessActor.ActorID\n";
                // The PhoneView and Address joins are LEFT joins, so an actor without them still
                // appears with NULL phone and address columns. An actor with two Address rows
                // appears twice, once per address.
                _commandLine += "LEFT JOIN PhoneView ON MainActor.ActorID = PhoneView.Actor_ID\n";
                _commandLine += "LEFT JOIN Address ON MainActor.ActorID = Address.Actor_ID\n";

                view.CommandLine = _commandLine;

                return view;
            }

            /// <summary>
            /// Runs from build 0 to 1167 and returns Customer rows with negative ActorType in the
            /// same column layout as ClassicPasientCompanyView.
            /// </summary>
            [OpusDB("ClassicPasientFirmView", 209, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1167)]
            public View ClassicPasientFirmView1167()
            {
                View view = new View("ClassicPasientFirmView", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1167);
                _commandLine = "";
                _commandLine += " CREATE VIEW dbo.ClassicPasientFirmView\n";
                _commandLine += "AS\n";
                // CustomerNo fills Code1 here, while ClassicPasientCompanyView returns NULL there.
                _commandLine += "\t\tSELECT     ActorID AS ID, NULL AS BID, CustomerNo AS Code1, NULL AS Code2, NULL AS Code3,  CAST(Title as nvarchar(30)) as  Title,\n";
                // Navn depends on ActorType. For -1 or -2 it takes LastName, and for any other
                // negative value, such as -3, it takes CompanyName.
                _commandLine += "case when [ActorType] in (-1, -2) then LastName  else CompanyName end  AS Navn\n";
                _commandLine += "                      , CAST(FirstName as nvarchar(50)) AS Fornavn, CAST(Initials AS nvarchar(3)) AS Initials,0 AS Private, 1 AS Organization, CAST(NULL as nvarchar(50)) AS OrganizationNo, \n";
                _commandLine += "                      CAST(NULL as nvarchar(15))  AS YrkeArbeidssted, \n";
                _commandLine += "                      Home AS TlfPrivat, Mobile AS Mobil, [Work] AS TlfArbeid, Fax, EMail AS EMail1, \n";
                _commandLine += "                      NULL AS FDato, RegDate AS RegDato, RevDate AS SisteEndring, \n";
                _commandLine += "                      Notes AS DivNotat, 0 \n";
                _commandLine += "                      AS P, 0 AS H, 0 AS PasientDod, 0 AS PasientSluttet, 0 AS Mann, 0 AS Kvinne, 0 AS RecBegrensning, NULL AS KretsID, CAST(NULL as nvarchar(3)) AS Gruppe, CAST(NULL as nvarchar(3)) AS Klasse, NULL AS KlasseDato, NULL \n";
                // SocialSecurityOfficeNo is cast to nvarchar(4), so any longer value keeps only
                // its first four characters.
                _commandLine += "                      AS NSBStatus, NULL AS NSBRullenr, NULL AS Ektefelle, NULL AS EktefelleFDato, Customer.AccountNumber AS Konto, 0 AS NTH, CAST(Customer.SocialSecurityOfficeNo as nvarchar(4)) AS FKNr, \n";
                _commandLine += "                      0 AS SpesPas, NULL AS Refusjon, 0 AS Aktiv, 0 AS Retensjon, 0 \n";
                _commandLine += "                      AS JType, NULL AS AktivDato, NULL AS RetDato, NULL AS AID, NULL AS FriKNr, NULL AS FriKNrDato, NULL AS MappeID, NULL \n";
                _commandLine += "                      AS Sikringstype1, NULL AS Sikringstype2, NULL AS Specialist, NULL AS SendTodanmark, NULL AS Country, NULL \n";
                _commandLine += "                      AS WaitingListNote, NULL AS HandleInsurance,\n";
                _commandLine += "\n";
                _commandLine += "\t\tCAST(NULL as nvarchar(15)) AS PersNr, \n";
                _commandLine += "\t\t Address1 AS Adr1, Address2 AS Adr2, NULL AS Adr3, PostalCode AS Postnr, NULL AS Kommune, NULL AS CountryCode,\n";
                _commandLine += "\t\t0 AS OnskerAnestesi,\n";
                _commandLine += "\t\tNULL AS Eskenr,\n";
                _commandLine += "\t\tNULL SMS, \n";
                _commandLine += "\t\t0 AS VIP,\n";
                _commandLine += "\n";
                // As in ClassicPasientCompanyView, this SQL comment must end with \n so the
                // Regning2 and Foresatt columns after it stay part of the SELECT.
                _commandLine += "--********************Foresatte 1 och 2 och Regning2 ******************************************************************************'\n";
                _commandLine += "0 as Regning2,\n";
                _commandLine += "CAST(NULL as nvarchar(40)) AS Foresatt1,\n";
                _commandLine += "NULL as F1TlfPrivat,\n";
                _commandLine += "NULL as F1TlfArbeid,\n";
                _commandLine += "CAST(NULL as nvarchar(40)) AS Foresatt2,\n";
                _commandLine += "NULL as F2TlfPrivat,\n";
                _commandLine += "NULL as F2TlfArbeid,\n";
                _commandLine += "CAST(NULL as nvarchar(40)) AS F2Adr1,\n";
                _commandLine += "NULL as F2Postnr\n";
                _commandLine += "--****************************************************************************************************************************\n";
                // Only rows with ActorType below zero are returned. A NULL ActorType fails the
                // comparison and is excluded too.
                _commandLine += "\t\tFROM Customer WHERE (ActorType < 0) \n";

                view.CommandLine = _commandLine;

                return view;
            }

        #endregion
    }
}
