/*
 * Database upgrade steps for versions 3023 to 3101, each a public method on the partial OpusUpdate
 * class tagged with an OpusDB attribute that gives its version number, the Opus71 app version and
 * a build (General, Denmark or Iceland). The steps work in one of four ways: raw SQL through
 * MSSQLDM.ExecuteSQLWithDBEvent, schema helpers on DM, refreshes of predefined rows through
 * DM.UpdatePreDefValue, or a Supply object for price list and treatment changes. Several methods
 * have empty bodies and only claim their version number. Methods are not declared in numeric
 * order, so position in the file says nothing about version order.
 */
#region

using System;
using System.Collections.Generic;
using OPUS.Main;

#endregion

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {


        /// <summary>
        /// Registers version 3033 for General builds with no database work.
        /// </summary>
        [OpusDB(3033, OpusAppVer.Opus71, 3033, OPUS.Main.OpusBuild.General)]
        public void Update3033()
        {
        }

        [OpusDB(3034, OpusAppVer.Opus71, 3034, OPUS.Main.OpusBuild.General)]
        public void Update3034()
        {

            // Both InsuranceName and Description get the same text, and only the row with this
            // GUID is touched; if no such row exists the UPDATE affects nothing, and running it
            // again gives the same result.
            string x = @"
UPDATE Insurance
	SET InsuranceName='Søknad om grunnstønad. Søknad om hjelpestønad. Legeerklæring Yrkesskade/yrkessykdom. Tannlegeerklæring ved yrkesskade',
	[Description] = 'Søknad om grunnstønad. Søknad om hjelpestønad. Legeerklæring Yrkesskade/yrkessykdom. Tannlegeerklæring ved yrkesskade'
	WHERE InsuranceGUID = '8DFD52EB-A816-4449-B56E-6EA9B6416D26'; ";
            MSSQLDM.ExecuteSQLWithDBEvent(x);
        }



        [OpusDB(3044, OpusAppVer.Opus71, 3044, OPUS.Main.OpusBuild.General)]
        public void Update3044()
        {
            // Checking for the column first makes the step repeatable: on a database that already
            // has TKassen.HenvisningsDato, CreateField is skipped.
            if (!DM.ObjectExist(ObjectType.Column, "TKassen", "HenvisningsDato"))
            {
                DM.CreateField("TKassen", "HenvisningsDato");
            }
        }

        /// <summary>
        /// Iceland-only version numbers with no work, kept so the version can still be recorded.
        /// </summary>
        [OpusDB(3045, OpusAppVer.Opus71, 3045, OPUS.Main.OpusBuild.Iceland)]
        public void Update3045()
        {
        }

        [OpusDB(3046, OpusAppVer.Opus71, 3046, OPUS.Main.OpusBuild.Iceland)]
        public void Update3046()
        {
        }

        [OpusDB(3049, OpusAppVer.Opus71, 3049, OPUS.Main.OpusBuild.General)]
        public void Update3049()
        {
            // Same guard as above, so CreateField runs only when NoPatientActor lacks the column.
            if (!DM.ObjectExist(ObjectType.Column, "NoPatientActor", "ParentalResponsibilityType"))
            {
                DM.CreateField("NoPatientActor", "ParentalResponsibilityType");
            }
            // The view and both stored procedures are recreated on every run of this step, after
            // the column step has finished.
            DM.CreateView("Patient");
            DM.CreateSP("InsertPatientNo");
            DM.CreateSP("UpdatePatientNo");
        }




        /// <summary>
        /// Registers version 3054 with no work.
        /// </summary>
        [OpusDB(3054, OpusAppVer.Opus71, 3054, OPUS.Main.OpusBuild.General)]
        public void Update3054()
        {
            //Leave this build Empty. Will be added if additional update is needed.
        }



        [OpusDB(3058, OpusAppVer.Opus71, 3058, OPUS.Main.OpusBuild.General)]
        public void Update3058()
        {
            // Adds SMSSettings.MultipleAppointmentReminder only when the column is missing.
            if (!DM.ObjectExist(ObjectType.Column, "SMSSettings", "MultipleAppointmentReminder"))
            {
                DM.CreateField("SMSSettings", "MultipleAppointmentReminder");
            }
        }








































        [OpusDB(3023, OpusAppVer.Opus71, 3023, OPUS.Main.OpusBuild.Denmark)]
        public void Update3023()
        {
            // Supply gets its culture from the login info and is then given the same LoginInfo
            // object that MSSQLDM holds.
            var supply = new Supply(MSSQLDM.LoginInfo.DBCulture)
            {
                LoginInfo = MSSQLDM.LoginInfo
            };

            // Both calls use kAddNonExistingTreatmentRows before the fee adjustment.
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.kAddNonExistingTreatmentRows);
            supply.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.kAddNonExistingTreatmentRows);
            // One price list and one treatment are passed to the adjustment. The m suffix makes
            // the fee a decimal literal rather than a double.
            var pricelist_guids = new List<string>() { "2EF1424A-1D0D-4C79-8E1C-75D9E73C9EF4" };
            var treatment_guid = "EFEDFCF7-D4D6-4B95-A35E-ACACFE3D82D9";
            decimal fee = 2026.01m;
            supply.AdjustAfterUpdateOfFkPriceList(pricelist_guids, fee, treatment_guid);
        }
        [OpusDB(3031, OpusAppVer.Opus71, 3031, OPUS.Main.OpusBuild.Denmark)]
        public void Update3031()
        {
            // Five Setting entries are refreshed one at a time from the predefined Setting table,
            // each with the flag set to true.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], eSetting.kWeb_MaxNstAppointmentDuration, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], eSetting.kRemovable_StartWeek, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], eSetting.kRemovable_EndWeek, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], eSetting.kRemovable_StartDay, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], eSetting.kRemovable_EndDay, true);
        }
        [OpusDB(3038, OpusAppVer.Opus71, 3038, OPUS.Main.OpusBuild.Iceland)]
        public void Update3038()
        {
            // IF NOT EXISTS means a second run inserts no duplicate Price row. The same GUID
            // appears in upper case further down, where the treatment is added to the new price
            // list.
            string sqlCreateTreatment219 = @"
IF NOT EXISTS(SELECT PriceGUID FROM Price WHERE PriceGUID = 'f97c90f2-c514-4c16-b3c3-93e3461583bd')
    INSERT INTO Price (PriceGUID, Business_ID, Enterprise_ID, VAT_ID, PriceGroup_ID, ValidSurfaces, ValidQuantities, PriceName, PriceCode, [Description], ActivePrice)
    VALUES ('f97c90f2-c514-4c16-b3c3-93e3461583bd', null, null, null, null, 0, 1, '', '3090', '(309) Endurmat/eftirfylgni að lokinni rótarholsaðgerð/rótarendaaðgerð', 1);";
            MSSQLDM.ExecuteSQLWithDBEvent(sqlCreateTreatment219);

            var supply = new Supply(MSSQLDM.LoginInfo.DBCulture)
            {
                LoginInfo = MSSQLDM.LoginInfo
            };

            // Each block runs only when its price list is absent. This first one brings in social
            // insurance rows, Sjukra data and new treatments for the existing list.
            if (!supply.SpecialFunctionHasPriceList("3A3237BB-927C-4DD6-BE86-E4144F1EA3C0"))
            {
                supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.kAddNonExistingTreatmentRows);
                supply.SpecialFunctionUpdateSjukra("3A3237BB-927C-4DD6-BE86-E4144F1EA3C0");
                supply.SpecialFunctionAddNewTreatments(eSpecialFunctionUpdateOption.kAddNonExistingTreatmentRows);
            }

            if (!supply.SpecialFunctionHasPriceList("90293AE4-B4AC-4391-BFE4-0C2745FEDEC5"))
            {
                // The new list is built from two existing price lists, given a display name and
                // the date built here, and gets its own GUID. After that, the Price row inserted
                // at the top of this method is added to the new list.
                var dateNew = new DateTime(2026, 1, 1);
                supply.CreateNewPriceListWithSjukraTaxes("7FAA429D-196E-438F-814E-575F3D273A5D", "3A3237BB-927C-4DD6-BE86-E4144F1EA3C0", "SÌ 1.1.26", dateNew, "90293AE4-B4AC-4391-BFE4-0C2745FEDEC5");
                supply.SpecialFunctionAddNewTreatmentToNewPriceList("90293AE4-B4AC-4391-BFE4-0C2745FEDEC5", "F97C90F2-C514-4C16-B3C3-93E3461583BD");
            }
        }
        [OpusDB(3050, OpusAppVer.Opus71, 3050, OPUS.Main.OpusBuild.General)]
        public void Update3050()
        {
            // Refreshes one predefined PermissionEntity row; the next three methods repeat this
            // pattern for other entries.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], PermissionEntity.kPermissionActor_FollowUpProtocol, true);
        }
        [OpusDB(3053, OpusAppVer.Opus71, 3053, OPUS.Main.OpusBuild.General)]
        public void Update3053()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], PermissionEntity.kPermissionActor_ParentalResponsibilityType, true);
        }
        [OpusDB(3055, OpusAppVer.Opus71, 3055, OPUS.Main.OpusBuild.General)]
        public void Update3055()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], PermissionEntity.kPermissionActor_IsBookable, true);
        }
        [OpusDB(3056, OpusAppVer.Opus71, 3056, OPUS.Main.OpusBuild.General)]
        public void Update3056()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], PermissionEntity.kPermissionActor_WorkInformation, true);
        }
        [OpusDB(3100, OpusAppVer.Opus71, 3100, OPUS.Main.OpusBuild.Denmark)]
        public void Update3100()
        {
            // Follows the same sequence as Update3023, but passes two price lists. The integer fee
            // converts implicitly to decimal.
            var supply = new Supply(MSSQLDM.LoginInfo.DBCulture)
            {
                LoginInfo = MSSQLDM.LoginInfo
            };

            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.kAddNonExistingTreatmentRows);
            supply.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.kAddNonExistingTreatmentRows);

            var pricelist_guids = new List<string> {
                "D26ABFE6-C171-4C3C-9FE8-3CBA0AFD99B9",
                "54B3BE49-A3C0-491F-A4C4-1F079051BE79"
            };
            var treatment_guid = "8A384B9C-577D-448C-A003-447F65A07B3A";
            decimal fee = 2027;

            supply.AdjustAfterUpdateOfFkPriceList(pricelist_guids, fee, treatment_guid);
        }
        [OpusDB(3101, OpusAppVer.Opus71, 3101, OPUS.Main.OpusBuild.Denmark)]
        public void Update3101()
        {
            // Refreshes kRemovable_EndWeek again for Denmark builds, a setting Update3031 also
            // refreshes.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], eSetting.kRemovable_EndWeek, true);
        }
    }
}
