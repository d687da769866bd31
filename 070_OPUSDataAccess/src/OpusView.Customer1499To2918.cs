/*
 * Builds the CREATE VIEW text for three SQL Server views, TreatmentInsuranceView2,
 * TreatmentInsuranceView3 and Customer, plus Business, and returns each as a View object whose
 * CommandLine holds the SQL. Each method covers the span given by its OpusDB attribute. The
 * TreatmentInsuranceView2 methods choose their insurance columns and joins from CurrentBuild, so
 * their SQL and column set differ per build; every other method returns fixed text. Most methods
 * assemble the SQL in the class-level _commandLine buffer, resetting it first and then copying it
 * into CommandLine, so two of these calls must not run at the same time. Consecutive Customer
 * methods chain: each one's closing version pair reappears as the next one's opening pair.
 */
using System;
using System.Data.OleDb;
using OPUS.Main;
using System.Data.SqlClient;

namespace OPUS.DataAccess
{
  partial class OpusView
  {
    #region OpusDB

    #region TreatmentInsuranceView2

    #region 20115
    /// <summary>
    /// Produces TreatmentInsuranceView2, which is RecordTextView with insurance columns added. Its
    /// closing pair (Opus71, 2065) is the opening pair of TreatmentInsuranceView22302, which
    /// carries the same SQL apart from one Finnish column.
    /// </summary>
    [OpusDB("TreatmentInsuranceView2", 127,
        OpusAppVer.Opus62, 1597,
        OPUS.Main.OpusBuild.Norway | OPUS.Main.OpusBuild.Sweden | OPUS.Main.OpusBuild.Denmark | OPUS.Main.OpusBuild.Finland | OPUS.Main.OpusBuild.Iceland, OpusAppVer.Opus71, 2065)]
    public View TreatmentInsuranceView22065()
    {
      View v = new View("TreatmentInsuranceView2",
        OpusAppVer.Opus60, 1367,
        "Adds insurance information (rates, system and codes, as applicable) to RecordTextView",
        OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2065);

      // joinTable stays empty for every build without its own rates table, and both join strings
      // below are built only when it is set. The empty strings are the starting values that the
      // non-country builds keep.
      string joinTable = "";
      string selectExtraFields = "";
      string leftJoin = "";
      string leftJoinNull = "";

      // Only Norway, Sweden, Denmark, Finland and Iceland name a rates table and select real rate
      // columns, each with its own set of rate columns. Every other case, including the internal
      // Norway and Sweden builds, selects typed placeholders and joins nothing. The view's column
      // set therefore depends on the build the code runs under.
      switch (CurrentBuild)
      {
        case OpusBuild.None:
          // CAST gives insPriceListGUID the uniqueidentifier type even though it is always NULL
          // here. The other two placeholders are plain NULLs under the column names that the
          // country builds fill.
          selectExtraFields = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem, " + "NULL AS InsuranceCode "
        + "\n";
          break;
        case OpusBuild.Default:
          selectExtraFields = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem," + "NULL AS InsuranceCode "
            + "\n";
          break;
        case OpusBuild.Internal:
          selectExtraFields = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem," + "NULL AS InsuranceCode "
            + "\n";
          break;
        // Rate columns are read through the InsuranceRates alias that leftJoin gives to
        // InsuranceRatesNo. InsuranceCode and InsuranceName are left unqualified and resolve
        // against the joined Insurance table.
        case OpusBuild.Norway:
          joinTable = "InsuranceRatesNo";
          selectExtraFields =
            " ,PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem, " +
            "InsuranceCode,InsuranceName,  " + "\n" +
            " InsuranceRates.[Amount] as insAmount, InsuranceRates.[Rate] as insRate, InsuranceRates.[RateLow] as insRateLow, " +
            "\n" + 
            " InsuranceRates.[RateHigh] as insRateHigh, " + "\n" +
            " InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 " + "\n";
          break;
        // Unlike Norway, this build sets no joinTable, so it gets only the three NULL columns and
        // no insurance joins.
        case OpusBuild.InternalNorway:
          selectExtraFields = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem " +
                              ",NULL AS InsuranceCode " + "\n";
          break;
        case OpusBuild.Sweden:
          joinTable = "InsuranceRatesSe";
          selectExtraFields = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem," +
            "InsuranceCode,InsuranceName , " +
                              "InsuranceRates.[Rate1] as insRate1, InsuranceRates.[Rate2] as insRate2" + "\n";
          break;
        case OpusBuild.InternalSweden:
          selectExtraFields = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem," + "NULL AS InsuranceCode "
            + "\n";
          break;
        case OpusBuild.Denmark:
          joinTable = "InsuranceRatesDk";
          selectExtraFields = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem," +
            "InsuranceCode,InsuranceName , " +
                              "InsuranceRates.[Refund]  " + "\n";
          break;
        case OpusBuild.Finland:
          joinTable = "InsuranceRatesFi";
          selectExtraFields = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem," +
            "InsuranceCode,InsuranceName , " +
                              "InsuranceRates.[PercentageRefund],InsuranceRates.[MaxRefund],InsuranceRates.[HygRefund] " + "\n";
          break;
        case OpusBuild.Iceland:
          joinTable = "InsuranceRatesIs";
          selectExtraFields = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem," +
            "InsuranceCode,InsuranceName , " + "\n" +
                              " InsuranceRates.[Rate1] as insRate1, InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 " + "\n";
          break;
        case OpusBuild.General:
          selectExtraFields = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem," + "NULL AS InsuranceCode "
            + "\n";
          break;
        // Any build value not listed above falls back to the same three NULL columns as the
        // non-country builds.
        default: // set them to nulls
          selectExtraFields = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem " + ",NULL AS InsuranceCode "
            + "\n";
          break;
      }

      // Left outer joins keep every RecordTextView row. Rates are matched on Insurance2_GUID, the
      // price list through the rate row, and the insurance itself directly on Insurance2_GUID. An
      // insurance with several rate rows yields one output row per rate row.
      if (joinTable != "")
      {
        leftJoin = " left OUTER join " + joinTable + " as InsuranceRates on " + "RecordTextView.Insurance2_GUID = InsuranceRates.Insurance_GUID \n";
        leftJoin += "left join Pricelist PLI on InsuranceRates.PriceList_GUID = PLI.PriceListGUID\n";
        leftJoin += "left join Insurance on InsuranceGUID = RecordTextView.Insurance2_GUID\n";
      }

      // The second SELECT must resolve the same aliases (InsuranceRates, PLI, Insurance) as the
      // first, because it reuses selectExtraFields. Joining on 1 = 2 never matches, so every
      // joined column comes back NULL while the rows of RecordTextView are all kept.
      if (joinTable != "")
      {
        leftJoinNull = " left OUTER join " + joinTable + " as InsuranceRates on 1 = 2 \n";
        leftJoinNull += "left join Pricelist PLI on 1 = 2 \n";
        leftJoinNull += "left join Insurance on 1 = 2 \n";
      }

      // The first SELECT carries the matched insurance data and the second the all-NULL version.
      // Take a record whose Insurance2_GUID has one rate row: it appears twice, once with rates
      // and once with NULLs. A record with no match gives identical rows from both branches, and
      // UNION reduces them to one. With no joinTable the two SELECTs are the same and UNION only
      // removes duplicates.
      _commandLine = "";
      _commandLine += "CREATE VIEW dbo.TreatmentInsuranceView2 \n";
      _commandLine += "AS        \n";
      _commandLine += "Select RecordTextView.* \n";
      _commandLine = _commandLine + selectExtraFields + " \n";
      _commandLine = _commandLine + "FROM RecordTextView " + leftJoin;
      _commandLine += "UNION \n";
      _commandLine += "Select RecordTextView.* \n";
      _commandLine = _commandLine + selectExtraFields + " \n";
      _commandLine = _commandLine + "FROM RecordTextView " + leftJoinNull;

      // The View gets the full CREATE VIEW text, and the method hands it back without running it.
      v.CommandLine = _commandLine;
      v.CommandLine = _commandLine;
      return v;
    }
    #endregion

    #region 2085
    /// <summary>
    /// Same construction as TreatmentInsuranceView22065, over the span (Opus71, 2065) to (Opus71,
    /// 2302). The only difference in the generated SQL is the extra Finnish VeteranRefund column.
    /// </summary>
    [OpusDB("TreatmentInsuranceView2", 127, OpusAppVer.Opus71, 2065, OPUS.Main.OpusBuild.Norway | OPUS.Main.OpusBuild.Sweden | OPUS.Main.OpusBuild.Denmark | OPUS.Main.OpusBuild.Finland | OPUS.Main.OpusBuild.Iceland, OpusAppVer.Opus71, 2302)]
    public View TreatmentInsuranceView22302()
    {
      View v = new View("TreatmentInsuranceView2", OpusAppVer.Opus71, 2065, "",OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2302);
      
      string joinTable = "";
      string selectExtraFields = "";
      string leftJoin = "";
      string leftJoinNull = "";
      
      // The cases match the previous method: the five country builds join their rates table, and
      // all other builds get the three NULL placeholder columns.
      switch (CurrentBuild)
      {
        case OpusBuild.None:
          selectExtraFields = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem, " + "NULL AS InsuranceCode "
        + "\n";
          break;
        case OpusBuild.Default:
          selectExtraFields = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem," + "NULL AS InsuranceCode "
            + "\n";
          break;
        case OpusBuild.Internal:
          selectExtraFields = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem," + "NULL AS InsuranceCode "
            + "\n";
          break;
        case OpusBuild.Norway:
          joinTable = "InsuranceRatesNo";
          selectExtraFields =
            " ,PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem, " +
            "InsuranceCode,InsuranceName,  " + "\n" +
            " InsuranceRates.[Amount] as insAmount, InsuranceRates.[Rate] as insRate, InsuranceRates.[RateLow] as insRateLow, " +
            "\n" + 
            " InsuranceRates.[RateHigh] as insRateHigh, " + "\n" +
            " InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 " + "\n";
          break;
        case OpusBuild.InternalNorway:
          selectExtraFields = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem " +
                              ",NULL AS InsuranceCode " + "\n";
          break;
        case OpusBuild.Sweden:
          joinTable = "InsuranceRatesSe";
          selectExtraFields = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem," +
            "InsuranceCode,InsuranceName , " +
                              "InsuranceRates.[Rate1] as insRate1, InsuranceRates.[Rate2] as insRate2" + "\n";
          break;
        case OpusBuild.InternalSweden:
          selectExtraFields = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem," + "NULL AS InsuranceCode "
            + "\n";
          break;
        case OpusBuild.Denmark:
          joinTable = "InsuranceRatesDk";
          selectExtraFields = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem," +
            "InsuranceCode,InsuranceName , " +
                              "InsuranceRates.[Refund]  " + "\n";
          break;
        case OpusBuild.Finland:
          joinTable = "InsuranceRatesFi";
          selectExtraFields = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem," +
            "InsuranceCode,InsuranceName , " +
                              "InsuranceRates.[PercentageRefund],InsuranceRates.[MaxRefund],InsuranceRates.[HygRefund],InsuranceRates.[VeteranRefund] " + "\n";
          break;
        case OpusBuild.Iceland:
          joinTable = "InsuranceRatesIs";
          selectExtraFields = ",PLI.PriceListGUID as insPriceListGUID,PLI.InsuranceSystem as insInsuranceSystem," +
            "InsuranceCode,InsuranceName , " + "\n" +
                              " InsuranceRates.[Rate1] as insRate1, InsuranceRates.[RateHour] as insRateHour, InsuranceRates.[InsuranceType] as InsuranceType2 " + "\n";
          break;
        case OpusBuild.General:
          selectExtraFields = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem," + "NULL AS InsuranceCode "
            + "\n";
          break;
        default: // set them to nulls
          selectExtraFields = " ,CAST(NULL as uniqueidentifier )  as insPriceListGUID, NULL as insInsuranceSystem " + ",NULL AS InsuranceCode "
            + "\n";
          break;
      }
      
      // Same three left joins as before, keyed on RecordTextView.Insurance2_GUID, so no
      // RecordTextView row is dropped.
      if (joinTable != "")
      {
        leftJoin = " left OUTER join " + joinTable + " as InsuranceRates on " + "RecordTextView.Insurance2_GUID = InsuranceRates.Insurance_GUID \n";
        leftJoin += "left join Pricelist PLI on InsuranceRates.PriceList_GUID = PLI.PriceListGUID\n";
        leftJoin += "left join Insurance on InsuranceGUID = RecordTextView.Insurance2_GUID\n";
      }

      // Always-false joins keep the aliases valid in the second SELECT while forcing its insurance
      // columns to NULL. UNION then adds one NULL-insurance row per record that had a match.
      if (joinTable != "")
      {
        leftJoinNull = " left OUTER join " + joinTable + " as InsuranceRates on 1 = 2 \n";
        leftJoinNull += "left join Pricelist PLI on 1 = 2 \n";
        leftJoinNull += "left join Insurance on 1 = 2 \n";
      }

      _commandLine = "";
      _commandLine += "CREATE VIEW dbo.TreatmentInsuranceView2 \n";
      _commandLine += "AS        \n";
      _commandLine += "Select RecordTextView.* \n";
      _commandLine = _commandLine + selectExtraFields + " \n";
      _commandLine = _commandLine + "FROM RecordTextView " + leftJoin;
      _commandLine += "UNION \n";
      _commandLine += "Select RecordTextView.* \n";
      _commandLine = _commandLine + selectExtraFields + " \n";
      _commandLine = _commandLine + "FROM RecordTextView " + leftJoinNull;

      v.CommandLine = _commandLine;
      v.CommandLine = _commandLine;
      return v;
    }
    #endregion

    #region 2310
    /// <summary>
    /// Builds TreatmentInsuranceView3 for the Sweden build only. The query is fixed and reads
    /// Treatment directly instead of RecordTextView, with the Swedish insurance columns (insRate1,
    /// insRate2) named as in the Sweden branch of TreatmentInsuranceView2.
    /// </summary>
    [OpusDB("TreatmentInsuranceView3", 128, OpusAppVer.Opus71, 2618, OPUS.Main.OpusBuild.Sweden, OpusAppVer.Opus71, 2911)]
    public View TreatmentInsuranceView32911()
    {
      // CommandLine is set with an object initializer, so this method neither reads nor changes
      // _commandLine. Key points of the SQL: the INNER JOIN to TreatmentCode drops treatments
      // whose TreatmentCode_ID has no match. ListName is a per-treatment count of lnkTreatmentList
      // rows rather than a name. Insurance data comes from InsuranceRatesSe matched on
      // Insurance2_GUID.
      return
        new View("TreatmentInsuranceView3", OpusAppVer.Opus71, 2618, "Optimized View for treatmentinsurance connections in the swedish version.",
          OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2911)
        {
          CommandLine =
            @"CREATE VIEW [dbo].[TreatmentInsuranceView3]
 AS 
SELECT 
	   T.TreatmentGUID,
       T.TS_Treatment,
       T.Enterprise_ID,
       T.Business_ID,
       T.Employee_ID,
       T.ICD10CODE,
       T.Material_GUID,
       T.Liner_GUID,
       T.Cement_GUID,
       T.TreatmentColour_ID,
       T.Name,
       T.InternalCode,
       T.Text,
       T.PrintoutText,
       T.UseInSchedular,
       T.Amount,
       T.Duration,
       T.Duration_ID,
       T.Measurement_ID,
       T.TreatmentCode_ID,
       T.Price_GUID,
       T.Insurance_GUID,
       T.SurfaceIndex,
       T.InsuranceType,
       T.Bonding_GUID,
       T.Etch_GUID,
       T.EventValue,
       VP.PriceCode,
       VP.Rate4,
       VP.Rate3,
       VP.Rate2,
       VP.Rate1,
       VP.VAT_ID,
       VP.IsPerHour,
       VP.PriceListGUID,
       VP.PriceListName,
       VP.Active AS PriceListActive,
       VP.DefaultList AS PriceListDefaultList,
       VP.Business_ID AS PriceListBusiness_ID,
       VP.Enterprise_ID AS PriceListEnterPrise_ID,
       TC.Type,
       VAT.VATValue,
       T.Parent_GUID,
       T.Insurance2_GUID,
       T.Insurance3_GUID,
       T.DiagnosisCode
	   ,
     (
         SELECT COUNT(*) AS ListName
         FROM dbo.lnkTreatmentList
         WHERE (Treatment_GUID = T.TreatmentGUID)
     ) AS ListName
	 , 
	 PLI.PriceListGUID AS insPriceListGUID,
       PLI.InsuranceSystem AS insInsuranceSystem,
       I.InsuranceCode,
       I.InsuranceName,
       [IRSe].[Rate1] AS insRate1,
       [IRSe].[Rate2] AS insRate2
FROM dbo.Treatment T
    INNER JOIN TreatmentCode TC ON T.TreatmentCode_ID = TC.TreatmentCodeID
    LEFT OUTER JOIN dbo.ViewPrices VP ON T.Price_GUID = VP.PriceGUID
    LEFT OUTER JOIN dbo.VAT VAT ON VP.VAT_ID = VAT.VATID
LEFT JOIN dbo.InsuranceRatesSe IRSe ON T.Insurance2_GUID = IRSe.Insurance_GUID
LEFT JOIN PriceList PLI ON IRSe.PriceList_GUID = PLI.PriceListGUID
LEFT JOIN Insurance I ON I.InsuranceGUID = T.Insurance2_GUID
LEFT JOIN dbo.PriceListView2 PLV ON PLV.PriceGUID = IRSe.PriceList_GUID
LEFT OUTER JOIN dbo.Prices P ON PLV.PriceGUID = P.Price_GUID 
				AND PLV.PriceListGUID = P.PriceList_GUID"
        };
    }
    #endregion

    #endregion

    #region Customer view
    #region 150-187
    /// <summary>
    /// First Customer definition, ending at (Opus62, 1499). It is the only one here that joins
    /// PhoneView and the postal register, and it builds its View with the overload that takes no
    /// build argument.
    /// </summary>
    [OpusDB("Customer", 30, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1499)]
    public View ViewCustomer1499()
    {
      View v = new View("Customer", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1499);
      _commandLine = "";
      _commandLine += " CREATE VIEW dbo.Customer\n";
      _commandLine += "AS\n";
      // MainActor.* comes first, so every MainActor column passes through under its own name,
      // followed by the customer, phone and address columns.
      _commandLine += "SELECT     MainActor.*, CustomerActor.RespEmployee_ID, CustomerActor.RespBusiness_ID, CustomerActor.CustomerNo, CustomerActor.Protected, \n";
      _commandLine += "           CustomerActor.SocialSecurityOfficeNo, CustomerActor.ExternalXRayID, PhoneView.Home, PhoneView.[Work], PhoneView.Fax, \n";
      _commandLine += "           PhoneView.Mobile, Address.Address1, Address.Address2, \n";
      // When AddressDiffer is 1 the stored Address.City is used; otherwise, including NULL, the
      // place name comes from Postadresseregister matched by postal code. For example,
      // AddressDiffer 0 with a PostalCode that has no register row gives City NULL.
      _commandLine += "\t        CASE WHEN Address.AddressDiffer = 1 THEN Address.City ELSE Postadresseregister.Poststedsnavn  END AS City,  \n";
      _commandLine += "           Address.PostalCode,\t   \n";
      // MunicipalityCode follows the same rule as City, taking Kommunekode from the register
      // unless AddressDiffer is 1.
      _commandLine += "           CASE WHEN Address.AddressDiffer = 1 THEN Address.MunicipalityCode ELSE Postadresseregister.Kommunekode  END AS MunicipalityCode,                       \n";
      _commandLine += "           Address.AddressDiffer,\n";
      // Correlated subquery returning the newest earlier last name for the actor: latest RegDate,
      // ties broken by the highest PreLastNameID. It is NULL when the actor has none.
      _commandLine += "                          (SELECT     TOP 1 LastName\n";
      _commandLine += "                            FROM          PreLastName\n";
      _commandLine += "                            WHERE      Actor_ID = MainActor.ActorID\n";
      _commandLine += "                            ORDER BY RegDate DESC, PreLastNameID DESC) AS PreLastName, CustomerActor.Speciality\n";
      // The nested join runs inward first. MainActor is inner-joined to CustomerActor, so only
      // actors with a customer row remain, and PhoneView is left-joined to them. That whole group
      // is then the right side of the RIGHT OUTER JOIN from Address, whose ON clause is the last
      // one on the line.
      _commandLine += "FROM         Postadresseregister RIGHT OUTER JOIN\n";
      _commandLine += "                      Address ON Postadresseregister.Postnr = Address.PostalCode RIGHT OUTER JOIN\n";
      _commandLine += "                      MainActor INNER JOIN\n";
      _commandLine += "                      CustomerActor ON MainActor.ActorID = CustomerActor.ActorID LEFT OUTER JOIN\n";
      // Because Address and the register sit on the left of RIGHT OUTER JOINs, customers without
      // an address or without a register match are still returned, with NULLs in those columns.
      _commandLine += "                      PhoneView ON CustomerActor.ActorID = PhoneView.Actor_ID ON Address.Actor_ID = MainActor.ActorID\n";
      _commandLine += "\n";
      v.CommandLine = _commandLine;

      return v;
    }
    #endregion

    #region 187-1640
    /// <summary>
    /// Second Customer definition. It drops PhoneView and the postal register: City and
    /// MunicipalityCode now come straight from Address, and the phone columns are gone from the
    /// view.
    /// </summary>
    [OpusDB("Customer", 30, OpusAppVer.Opus60, 1499, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1640)]
    public View ViewCustomer1640()
    {
      View v = new View("Customer", OpusAppVer.Opus60, 1499, "", OpusAppVer.Opus62, 1640);
      _commandLine = "";
      _commandLine += " CREATE VIEW dbo.Customer\n";
      _commandLine += "AS\n";
      _commandLine += "SELECT     MainActor.*, CustomerActor.RespEmployee_ID, CustomerActor.RespBusiness_ID, CustomerActor.CustomerNo, CustomerActor.Protected, \n";
      _commandLine += "           CustomerActor.SocialSecurityOfficeNo, CustomerActor.ExternalXRayID, Address.Address1, Address.Address2, \n";
      _commandLine += "\t        Address.City,  \n";
      _commandLine += "           Address.PostalCode,\t   \n";
      _commandLine += "           Address.MunicipalityCode,                       \n";
      _commandLine += "           Address.AddressDiffer,\n";
      _commandLine += "                          (SELECT     TOP 1 LastName\n";
      _commandLine += "                            FROM          PreLastName\n";
      _commandLine += "                            WHERE      Actor_ID = MainActor.ActorID\n";
      _commandLine += "                            ORDER BY RegDate DESC, PreLastNameID DESC) AS PreLastName, CustomerActor.Speciality\n";
      // Same nesting as before without the extra joins. MainActor inner CustomerActor forms the
      // group, and Address is right-outer-joined onto it, so customers with no address still
      // appear.
      _commandLine += "FROM         Address RIGHT OUTER JOIN\n";
      _commandLine += "                      MainActor INNER JOIN\n";
      _commandLine += "                      CustomerActor ON MainActor.ActorID = CustomerActor.ActorID ON Address.Actor_ID = MainActor.ActorID\n";
      _commandLine += "\n";
      v.CommandLine = _commandLine;

      return v;
    }
    #endregion

    #region 1640-1685
    /// <summary>
    /// Identical to ViewCustomer1640 except that CustomerActor.InvoicingRefNo is added after
    /// ExternalXRayID.
    /// </summary>
    [OpusDB("Customer", 30, OpusAppVer.Opus62, 1640, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1685)]
    public View ViewCustomer1685()
    {
      View v = new View("Customer", OpusAppVer.Opus62, 1640, "", OpusAppVer.Opus62, 1685);
      _commandLine = "";
      _commandLine += " CREATE VIEW dbo.Customer\n";
      _commandLine += "AS\n";
      _commandLine += "SELECT     MainActor.*, CustomerActor.RespEmployee_ID, CustomerActor.RespBusiness_ID, CustomerActor.CustomerNo, CustomerActor.Protected, \n";
      _commandLine += "           CustomerActor.SocialSecurityOfficeNo, CustomerActor.ExternalXRayID, CustomerActor.InvoicingRefNo, Address.Address1, Address.Address2, \n";
      _commandLine += "\t        Address.City,  \n";
      _commandLine += "           Address.PostalCode,\t   \n";
      _commandLine += "           Address.MunicipalityCode,                       \n";
      _commandLine += "           Address.AddressDiffer,\n";
      _commandLine += "                          (SELECT     TOP 1 LastName\n";
      _commandLine += "                            FROM          PreLastName\n";
      _commandLine += "                            WHERE      Actor_ID = MainActor.ActorID\n";
      _commandLine += "                            ORDER BY RegDate DESC, PreLastNameID DESC) AS PreLastName, CustomerActor.Speciality\n";
      _commandLine += "FROM         Address RIGHT OUTER JOIN\n";
      _commandLine += "                      MainActor INNER JOIN\n";
      _commandLine += "                      CustomerActor ON MainActor.ActorID = CustomerActor.ActorID ON Address.Actor_ID = MainActor.ActorID\n";
      _commandLine += "\n";
      v.CommandLine = _commandLine;

      return v;
    }
    #endregion

    #region 1685-1980
    /// <summary>
    /// Adds CustomerActor.Locked after InvoicingRefNo; the joins and the PreLastName subquery are
    /// unchanged.
    /// </summary>
    [OpusDB("Customer", 30, OpusAppVer.Opus62, 1685, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1980)]
    public View ViewCustomer1980()
    {
      View v = new View("Customer", OpusAppVer.Opus62, 1685, "", OpusAppVer.Opus71, 1980);
      _commandLine = "";
      _commandLine += " CREATE VIEW dbo.Customer\n";
      _commandLine += "AS\n";
      _commandLine += "SELECT     MainActor.*, CustomerActor.RespEmployee_ID, CustomerActor.RespBusiness_ID, CustomerActor.CustomerNo, CustomerActor.Protected, \n";
      _commandLine += "           CustomerActor.SocialSecurityOfficeNo, CustomerActor.ExternalXRayID, CustomerActor.InvoicingRefNo, CustomerActor.Locked, Address.Address1, Address.Address2, \n";
      _commandLine += "\t        Address.City,  \n";
      _commandLine += "           Address.PostalCode,\t   \n";
      _commandLine += "           Address.MunicipalityCode,                       \n";
      _commandLine += "           Address.AddressDiffer,\n";
      _commandLine += "                          (SELECT     TOP 1 LastName\n";
      _commandLine += "                            FROM          PreLastName\n";
      _commandLine += "                            WHERE      Actor_ID = MainActor.ActorID\n";
      _commandLine += "                            ORDER BY RegDate DESC, PreLastNameID DESC) AS PreLastName, CustomerActor.Speciality\n";
      _commandLine += "FROM         Address RIGHT OUTER JOIN\n";
      _commandLine += "                      MainActor INNER JOIN\n";
      _commandLine += "                      CustomerActor ON MainActor.ActorID = CustomerActor.ActorID ON Address.Actor_ID = MainActor.ActorID\n";
      _commandLine += "\n";
      v.CommandLine = _commandLine;

      return v;
    }
    #endregion

    #region 1980-2569
    /// <summary>
    /// Adds CustomerActor.AlternativeID and gives the View a description. The SQL is otherwise the
    /// previous definition with only whitespace changes.
    /// </summary>
    [OpusDB("Customer", 30, OpusAppVer.Opus71, 1980, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2569)]
    public View ViewCustomer2569()
    {
      View v = new View("Customer", OpusAppVer.Opus71, 1980, "Collects customer information by joining Address, MainActor and CustomerActor. Yields contact information, clinic and employee ties. etc (50 fields)", OpusAppVer.Opus71, 2569);
      _commandLine = "";
      _commandLine += " CREATE VIEW dbo.Customer\n";
      _commandLine += "AS\n";
      _commandLine += "SELECT     MainActor.*, CustomerActor.RespEmployee_ID, CustomerActor.RespBusiness_ID, CustomerActor.CustomerNo, CustomerActor.Protected, \n";
      _commandLine += "           CustomerActor.SocialSecurityOfficeNo, CustomerActor.ExternalXRayID, CustomerActor.InvoicingRefNo, CustomerActor.Locked, CustomerActor.AlternativeID, Address.Address1, Address.Address2, \n";
      _commandLine += "\t        Address.City, \n";
      _commandLine += "           Address.PostalCode, \n";
      _commandLine += "           Address.MunicipalityCode, \n";
      _commandLine += "           Address.AddressDiffer,\n";
      _commandLine += "           (SELECT TOP 1 LastName\n";
      _commandLine += "             FROM PreLastName\n";
      _commandLine += "             WHERE Actor_ID = MainActor.ActorID\n";
      _commandLine += "             ORDER BY RegDate DESC, PreLastNameID DESC) AS PreLastName, \n";
      _commandLine += "           CustomerActor.Speciality \n";
      _commandLine += "FROM Address RIGHT OUTER JOIN\n";
      _commandLine += "  MainActor INNER JOIN\n";
      _commandLine += "  CustomerActor ON MainActor.ActorID = CustomerActor.ActorID ON Address.Actor_ID = MainActor.ActorID\n";
      _commandLine += "\n";
      v.CommandLine = _commandLine;

      return v;
    }
    #endregion

    #region 2569-2918
    /// <summary>
    /// Last Customer definition in this file. It splits the earlier-last-name lookup into a
    /// ChangeType-filtered column and an unfiltered one.
    /// </summary>
    [OpusDB("Customer", 30, OpusAppVer.Opus71, 2569, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2918)]
    public View ViewCustomer2918()
    {
      View v = new View("Customer", OpusAppVer.Opus71, 2569, "Collects customer information by joining Address, MainActor and CustomerActor. Yields contact information, clinic and employee ties. etc (50 fields)", OpusAppVer.Opus71, 2918);
      _commandLine = "";
      _commandLine += " CREATE VIEW dbo.Customer\n";
      _commandLine += "AS\n";
      _commandLine += "SELECT MainActor.*, CustomerActor.RespEmployee_ID, CustomerActor.RespBusiness_ID, CustomerActor.CustomerNo, CustomerActor.Protected, \n";
      _commandLine += "       CustomerActor.SocialSecurityOfficeNo, CustomerActor.ExternalXRayID, CustomerActor.InvoicingRefNo, CustomerActor.Locked, CustomerActor.AlternativeID, Address.Address1, Address.Address2, \n";
      _commandLine += "\t    Address.City, \n";
      _commandLine += "       Address.PostalCode, \n";
      _commandLine += "       Address.MunicipalityCode, \n";
      _commandLine += "       Address.AddressDiffer,\n";
      _commandLine += "       (SELECT TOP 1 LastName\n";
      _commandLine += "          FROM PreLastName\n";
      // PreLastName now considers only rows whose ChangeType is NULL or 1. For example, if the
      // newest row has ChangeType 2 and an older one has ChangeType 1, PreLastName returns the
      // older name.
      _commandLine += "          WHERE Actor_ID = MainActor.ActorID AND (ChangeType IS NULL OR ChangeType = 1)\n";
      _commandLine += "          ORDER BY RegDate DESC, PreLastNameID DESC) AS PreLastName, \n";
      // Keeps the old unfiltered behaviour under a new name. In the example above,
      // PreviousLastNameAnyChangeType returns the newest name, the one with ChangeType 2.
      _commandLine += "       (SELECT TOP 1 LastName\n";
      _commandLine += "          FROM PreLastName\n";
      _commandLine += "          WHERE Actor_ID = MainActor.ActorID\n";
      _commandLine += "          ORDER BY RegDate DESC, PreLastNameID DESC) AS PreviousLastNameAnyChangeType, \n";
      _commandLine += "       CustomerActor.Speciality \n";
      _commandLine += "FROM Address RIGHT OUTER JOIN\n";
      _commandLine += "  MainActor INNER JOIN\n";
      _commandLine += "  CustomerActor ON MainActor.ActorID = CustomerActor.ActorID ON Address.Actor_ID = MainActor.ActorID\n";
      _commandLine += "\n";
      v.CommandLine = _commandLine;

      return v;
    }
    #endregion
    #endregion

    #region Business view
    #region 1200-1440
    /// <summary>
    /// Builds the Business view from BusinessActor, MainActor, economy settings, phone numbers and
    /// AddressView. The attribute and the View constructor both start at (Opus60, 1279) and end at
    /// (Opus62, 1499).
    /// </summary>
    [OpusDB("Business", 42, OpusAppVer.Opus60, 1279, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1499)]
    public View ViewBusiness1499()
    {
      View v = new View("Business", OpusAppVer.Opus60, 1279, "", OpusAppVer.Opus62, 1499);
      _commandLine = "";
      _commandLine += "  CREATE VIEW dbo.Business\n";
      _commandLine += "AS\n";
      _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
      _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
      _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
      _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
      _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, \n";
      _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
      _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
      _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
      _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
      _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, AddressView.AddressID, AddressView.TS_Address, \n";
      _commandLine += "  AddressView.Name, AddressView.Address1, AddressView.Address2, AddressView.City, AddressView.PostalCode, AddressView.MunicipalityCode, \n";
      _commandLine += "  AddressView.AddressDiffer,  H.DisplayedNumber as Home, W.DisplayedNumber as [Work], F.DisplayedNumber as Fax,  M.DisplayedNumber as Mobile, MainActor.*\n";
      // EconomySettingActor is inner-joined to BusinessHelper, and that pair is right-outer-joined
      // onto BusinessActor inner MainActor. A business with no helper or settings row is still
      // returned, with NULL economy columns.
      _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
      _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
      _commandLine += "  BusinessActor INNER JOIN\n";
      _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT JOIN\n";
      // Each phone number comes from its own LEFT JOIN to Phone, filtered by PhoneType_ID, and is
      // exposed under the alias shown (Home, Work, Fax, Mobile). A missing number gives NULL. Two
      // phones of the same type for one actor produce one row per combination.
      _commandLine += "  Phone H ON BusinessActor.ActorID = H.Actor_ID AND H.PhoneType_ID = 2 LEFT JOIN\n";
      _commandLine += "  Phone W ON BusinessActor.ActorID = W.Actor_ID AND W.PhoneType_ID = 1 LEFT JOIN\n";
      _commandLine += "  Phone F ON BusinessActor.ActorID = F.Actor_ID AND F.PhoneType_ID = 3 LEFT JOIN\n";
      _commandLine += "  Phone M ON BusinessActor.ActorID = M.Actor_ID AND M.PhoneType_ID = 4 LEFT OUTER JOIN\n";
      // AddressView is left-outer-joined on Actor_ID, so businesses without an address row are
      // kept. The command ends here with no trailing blank line, unlike the Customer views.
      _commandLine += "  AddressView ON MainActor.ActorID = AddressView.Actor_ID \n";

      v.CommandLine = _commandLine;
      return v;
    }
    #endregion
    #endregion

    #endregion //End of OpusDB
  }
}
