// steps of OpusUpdate.40 that wait: Supply.SpecialFunctionUpdateSocialInsurance with eSpecialFunctionUpdateOption.Insert (Update2071, Update2124), OpusBuild.Build2070 (Update2088, Update2099: an edition 022's OpusBuild lacks), Setting numbers that stand nowhere (Update2120)
using System;
using System.Collections;
using System.Linq;
using System.Xml.Serialization;
using System.Windows.Forms;
using System.Text;
using OPUS;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusUpdate
    {
        /// <summary>
        /// GARTAREL-13836 Implementere «ReimbursementRate»
        /// </summary>
        [OpusDB(2124, OpusAppVer.Opus71, 2124, OpusBuild.None)]
        public void Update2124()
        {
            Supply objSupply = new Supply(MSSQLDM.LoginInfo.DBCulture);
            objSupply.LoginInfo = MSSQLDM.LoginInfo;
            objSupply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Insert);
        }

        /// <summary>
        /// GARTAREL-13530 Implementer BookingModelList
        /// </summary>
        [OpusDB(2120, OpusAppVer.Opus71, 2120, OpusBuild.None)]
        public void Update2120()
        {
            // Added in Update2079

            #region PreblockModel Drop Unused Fields
            if (DM.ObjectExist(ObjectType.Column, "PreblockModel", "Business_ID"))
            {
                // The foreign key is dropped before its column, because SQL Server will not drop a
                // column that a constraint still references.
                DM.DeleteForeignKey("PreblockModel", "FK_PreblockModel_Business_ID");
                DM.DeleteField("PreblockModel", "Business_ID");
            }
            if (DM.ObjectExist(ObjectType.Column, "PreblockModel", "User_ID"))
            {
                DM.DeleteForeignKey("PreblockModel", "FK_PreblockModel_User_ID");
                DM.DeleteField("PreblockModel", "User_ID");
            }
            #endregion

            #region BookingModelObject Drop Unused Fields
            if (DM.ObjectExist(ObjectType.Column, "BookingModelObject", "User_ID"))
            {
                DM.DeleteForeignKey("BookingModelObject", "FK_BookingModelObject_User_ID");
                // This path drops the foreign key and an index named User_ID, but it does not drop
                // the User_ID column itself.
                DM.DeleteIndex("BookingModelObject", "User_ID");

            }
            #endregion

            #region BookingModelList
            if (!DM.ObjectExist(ObjectType.Table, "BookingModelList", "BookingModelList"))
            {
                DM.CreateTable("BookingModelList");
            }
            #endregion

            #region lnkBookingModelList
            if (!DM.ObjectExist(ObjectType.Table, "lnkBookingModelList", "lnkBookingModelList"))
            {
                DM.CreateTable("lnkBookingModelList");
            }
            #endregion
            
            #region PreblockModelList
            if (!DM.ObjectExist(ObjectType.Table, "PreblockModelList", "PreblockModelList"))
            {
                DM.CreateTable("PreblockModelList");
            }
            #endregion
            
            #region lnkPreblockModelList
            if (!DM.ObjectExist(ObjectType.Table, "lnkPreblockModelList", "lnkPreblockModelList"))
            {
                DM.CreateTable("lnkPreblockModelList");
            }
            #endregion

            #region Exceptions from 2079
            // The view and procedures from Update2079 are rebuilt here after the model list tables
            // exist. SelectPreblockModelDynamic, which Update2079 deleted, is created again.
            DM.CreateView("BookingModel");
            DM.CreateSP("SelectPreblockModelDynamic");
            DM.CreateSP("InsertBookingModel");
            DM.CreateSP("UpdateBookingModel");
            DM.CreateSP("SelectBookingModelList");
            DM.CreateSP("SelectBookingModelDynamic");
            #endregion

            #region PreBlock model log ids
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.PreblockModelCopyLogID, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.PreblockModelDeleteLogID, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.PreblockModelUpdateLogID, true);
            #endregion
        }

        /// <summary>
        /// GARTAREL-13641 Stammedatavalidering og andre detaljer i tekstmallene for masseutsendelser
        /// </summary>
        [OpusDB(2099, OpusAppVer.Opus71, 2099, OpusBuild.None)]
        public void Update2099()
        {
            string sql =
                          "SELECT *\n"
                      + "FROM Business\n"
                      + "WHERE BusinessLicenseID = 368499\n"
                      + "    AND ActiveLicense = 1\n";
            ArrayList results = MSSQLDM.ExecuteSQLReader(sql);

            // This is the exact negation of the licence and build test in Update2088, so the
            // installations that lose the company actor report permission there also keep their
            // report texts unchanged here.
            if (!((ObjDataDBVersion.CurrentBuild & OpusBuild.Build2070) > 0
                   && results.Count > 0))
            {
                // There is no WHERE clause, so every report text gets RID 0. After this the only
                // difference left between rows of the same type is their ID, and the next
                // statement relies on that.
                string updateRID = "UPDATE rptTekster\n";
                updateRID += "SET    RID = 0\n";
                MSSQLDM.ExecuteSQL(updateRID);

                // For each type that has more than one row with RID 0, only the row with the
                // lowest ID is kept and the others are deleted. For example, rows with IDs 4, 9
                // and 12 of one type all get RID 0; 9 and 12 are deleted and 4 is kept. A type
                // with a single row is left alone because of the HAVING COUNT(RID) > 1 filter.
                string deleteByRid = "";
                deleteByRid += "DELETE FROM rptTekster \n";
                deleteByRid += "WHERE  ID IN (SELECT ID \n";
                deleteByRid += "              FROM   rptTekster AS reportTexts \n";
                deleteByRid += "                     FULL JOIN (SELECT RID, \n";
                deleteByRid += "                                       type, \n";
                deleteByRid += "                                       COUNT(RID) AS RidRowCount, \n";
                deleteByRid += "                                       MIN(ID)    AS MinId \n";
                deleteByRid += "                                FROM   rptTekster \n";
                deleteByRid += "                                GROUP  BY RID, \n";
                deleteByRid += "                                          type \n";
                // The HAVING clause filters on RID, one of the grouping columns, so only the
                // groups for RID 0 reach the join.
                deleteByRid += "                                HAVING RID = 0 \n";
                deleteByRid += "                                       AND COUNT(RID) > 1) AS reportTexts2 \n";
                deleteByRid += "                            ON ( reportTexts.RID = reportTexts2.RID \n";
                deleteByRid += "                                 AND reportTexts.Type = reportTexts2.Type ) \n";
                // Rows of types without duplicates get no match from the FULL JOIN, so RidRowCount
                // is NULL for them. The comparison with NULL is not true, which keeps those rows
                // out of the delete.
                deleteByRid += "              WHERE  reportTexts2.RidRowCount > 1 \n";
                deleteByRid += "                     AND ID <> MinId) ";
                MSSQLDM.ExecuteSQL(deleteByRid);
            }
        }

        /// <summary>
        /// GARTAREL-12316 Behandler må ikke få valget relatert til PersonSettings 
        /// </summary>
        [OpusDB(2088, OpusAppVer.Opus71, 2088, OpusBuild.None)]
        public void Update2088()
        {
            string sql = "SELECT *\n" 
                         + "FROM Business\n" 
                         + "WHERE BusinessLicenseID = 368499\n" 
                         + "    AND ActiveLicense = 1\n";
            ArrayList results = MSSQLDM.ExecuteSQLReader(sql);
            // Only installations whose current build has the Build2070 flag set and that hold at
            // least one active business with licence 368499 lose the company actor report
            // permission; every other installation has it registered. Both conditions must hold,
            // so a matching licence on another build still gets the permission.
            if((ObjDataDBVersion.CurrentBuild & OpusBuild.Build2070) > 0 && results.Count > 0 )
            {
                // Permission rows that point at entity 178 are removed before the predefined
                // entity itself, so no permission is left referring to an entity that no longer
                // exists.
                MSSQLDM.ExecuteSQL("DELETE FROM Permission WHERE PermissionEntity_ID = 178");
                DM.DeletePreDefValue("PermissionEntity", (int)Entity.CompanyActorReport);
            }
            else 
            {
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.CompanyActorReport, true);
            }

        }

        /// <summary>
        /// 7.1 
        /// </summary>
        [OpusDB(2071, OpusAppVer.Opus71, 2071, OpusBuild.None)]
        public void Update2071()
        {

            // InsuranceRatesNo
            if (!DM.ObjectExist(ObjectType.Column, "InsuranceRatesNo", "FraDato"))
            {
                DM.CreateField("InsuranceRatesNo", "FraDato");
            }
            if (!DM.ObjectExist(ObjectType.Column, "InsuranceRatesNo", "maksRepetisjoner"))
            {
                DM.CreateField("InsuranceRatesNo", "maksRepetisjoner");
            }
            if (!DM.ObjectExist(ObjectType.Column, "InsuranceRatesNo", "repetisjonsprosent"))
            {
                DM.CreateField("InsuranceRatesNo", "repetisjonsprosent");
            }
            if (!DM.ObjectExist(ObjectType.Column, "InsuranceRatesNo", "ugyldigKombinasjon"))
            {
                DM.CreateField("InsuranceRatesNo", "ugyldigKombinasjon");
            }

            if (!DM.ObjectExist(ObjectType.Column, "TKassen", "Tenner"))
            {
                DM.CreateField("TKassen", "Tenner");
            }


            // This refresh of the social insurance rates must finish before the treatment update
            // below, which reads InsuranceRatesNo.
            Supply objSupply = new Supply(MSSQLDM.LoginInfo.DBCulture);
            objSupply.LoginInfo = MSSQLDM.LoginInfo;
            objSupply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Insert);

            StringBuilder sbsql = new StringBuilder();

            // Each treatment that has an insurance is pointed at an insurance of the same
            // insurance code within the price list named below. The refresh above runs first, so
            // the rates this lookup reads are already in place.
            sbsql.Append("UPDATE Treatment \n");
            sbsql.Append("SET Insurance_GUID = \n");
            sbsql.Append("(SELECT InsuranceRatesNo.Insurance_GUID \n");
            sbsql.Append("FROM InsuranceRatesNo INNER JOIN \n");
            sbsql.Append("Insurance ON InsuranceRatesNo.Insurance_GUID = Insurance.InsuranceGUID \n");
            // The outer subquery returns a single value. If more than one rate in this price list
            // shares the code, SQL Server raises an error and the update fails. If none matches,
            // Insurance_GUID is set to NULL.
            sbsql.Append("WHERE (InsuranceRatesNo.PriceList_GUID = 'ddd10e29-9649-421c-8d04-9675613738bd') AND (Insurance.InsuranceCode = \n");
            // TOP (1) takes the code from the first rate row found for the treatment's current
            // insurance. A treatment whose insurance has no rate rows gets a NULL code and so a
            // NULL insurance.
            sbsql.Append("(SELECT TOP (1) Insurance_1.InsuranceCode \n");
            sbsql.Append("FROM InsuranceRatesNo AS InsuranceRatesNo_1 INNER JOIN \n");
            sbsql.Append("Insurance AS Insurance_1 ON InsuranceRatesNo_1.Insurance_GUID = Insurance_1.InsuranceGUID \n");
            sbsql.Append("WHERE (InsuranceRatesNo_1.Insurance_GUID = Treatment.Insurance_GUID)))) \n");
            // Treatments that have no insurance are left out, so they stay NULL rather than being
            // run through the lookup.
            sbsql.Append("WHERE (NOT (Insurance_GUID IS NULL))");


            MSSQLDM.ExecuteSQL(sbsql.ToString());
        }
    }
}
