// Members of the OpusConvert family that wait for the classic licence reader BinReaderClassic (left out).
using System;
using System.Windows.Forms;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using System.Security.Cryptography;
using System.Text;
using System.Data;
using OPUS;
using OPUS.General;
using OPUS.Data.Main;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Main;
using OPUS.Main;

using OPUS.BusinessLogic;
using OPUS.DataAccess.Dental;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;
using System.Xml.Xsl;
namespace OPUS.DataAccess
{
    internal partial class OpusConvert
    {

        /// <summary>
        /// Convert Licensfilen til Application bin.
        /// </summary>
        [OpusDB("Convert6030Licensfile", 6030, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6030Licensfile()
        {
            // The same iError and strErrMsg pair is passed by reference to every ExecuteSQLScalar
            // call in this method, and the method never reads either of them afterwards.
            int iError = 0;
            string strErrMsg = "";
            // The classic licence is the BIN column of the INI row with ID 1. When that scalar is
            // null, the else branch stores an empty byte array instead.
            string strSQL = "Select BIN from INI where ID = 1";
            object oBin = MSSQLDM.ExecuteSQLScalar(strSQL, ref iError, ref strErrMsg);
            // Build starts as OpusBuild.Int and changes only when the licence holds a Setting_ID
            // 31 row with a non-null value; that build is then written, as an int, into the new
            // Application row.
            OpusBuild Build = OpusBuild.Int;
            Byte[] aBin = null;

            if (oBin != null)
            {
                // The stored bytes are read as UTF-16 text (Encoding.Unicode), the string form
                // GetLicenseFromClassicBin takes. The cast assumes the scalar is a byte array.
                string strBin = Encoding.Unicode.GetString((Byte[])oBin);

                BinReaderClassic Reader = new BinReaderClassic();
                LicenseDS Dt = Reader.GetLicenseFromClassicBin(strBin, MSSQLDM);

                //Insert and update CheckSum
                foreach (LicenseDS.BusinessIntRow Row in Dt.BusinessInt.Rows)
                {
                    // The checksum is computed by the server's BINARY_CHECKSUM over the business
                    // name, passed as a SQL string literal through GetSQLString, and the result is
                    // cast straight to int.
                    Row.CheckSum = (int)MSSQLDM.ExecuteSQLScalar("Select BINARY_CHECKSUM(" + 
                        OPUS.General.Functions.GetSQLString(Row.BusinessName, "") + ")", ref iError, ref strErrMsg);
                }
                foreach (LicenseDS.EmployeeIntRow Row in Dt.EmployeeInt.Rows)
                {
                    // Both branches checksum EmployeeNo, EmployeeType, Title, FirstName and
                    // LastName in that order. They differ only in the sixth argument: a typed null
                    // datetime when RegQuitted is null, otherwise the date formatted by
                    // DBFunctions.SQLDate.
                    if(Row.IsRegQuittedNull())
                    {
                        strSQL = "Select BINARY_CHECKSUM(" + Row.EmployeeNo.ToString() + ",";
                        strSQL += Row.EmployeeType.ToString() + "," + OPUS.General.Functions.GetSQLString(Row.Title, "") + "," + OPUS.General.Functions.GetSQLString(Row.FirstName, "") + ",";
                        strSQL += OPUS.General.Functions.GetSQLString(Row.LastName, "") + ",cast(null AS datetime))";
                        Row.CheckSum = (int)MSSQLDM.ExecuteSQLScalar(strSQL, ref iError, ref strErrMsg);
                    }
                    else
                    {
                        strSQL = "Select BINARY_CHECKSUM(" + Row.EmployeeNo.ToString() + ",";
                        strSQL += Row.EmployeeType.ToString() + "," + OPUS.General.Functions.GetSQLString(Row.Title, "") + "," + OPUS.General.Functions.GetSQLString(Row.FirstName, "") + ",";
                        strSQL += OPUS.General.Functions.GetSQLString(Row.LastName, "") + ",'" + DBFunctions.SQLDate(Row.RegQuitted) + "')";
                        Row.CheckSum = (int)MSSQLDM.ExecuteSQLScalar(strSQL, ref iError, ref strErrMsg);
                    }
                }
                DataRow[] Rows = ((DataTable)Dt.RegSettingInt).Select("Setting_ID = 25");
                if (Rows.Length > 0)
                {
                    DataRow Row = Rows[0];
                    if (Row["SettingValue"] != System.DBNull.Value)
                    {
                        int iNumOfBus = Convert.ToInt32(Row["SettingValue"]);
                    }
                }

                // Only the first matching row is used. For example, a value equal to
                // (int)OpusBuild.General makes Build General.
                Rows = ((DataTable)Dt.RegSettingInt).Select("Setting_ID = 31");
                if (Rows.Length > 0)
                {
                    DataRow Row = Rows[0];
                    if (Row["SettingValue"] != System.DBNull.Value)
                    {
                        Build = (OpusBuild)Convert.ToInt32(Row["SettingValue"]);
                    }
                }
                
                // The checksummed licence dataset is serialized to XML and encrypted with
                // Cryptography.EncryptToBytes. These bytes, not the classic blob, are what the
                // Application row keeps.
                string strBinNew = Dt.GetXml();

                //Encrypt old data
                Cryptography Crypt = new Cryptography();
                aBin = Crypt.EncryptToBytes(strBinNew);
            }
            else 
            {
                aBin = new Byte[0];
            }

            ApplicationModifier DAO = new ApplicationModifier();
            DAO.LoginInfo = LoginInfo;
            ApplicationDS DS = new ApplicationDS();
            // This is row 1 of Application, the same ApplicationID 1 that DBManager.GetDBCulture
            // and SaveDBCulture read and write. It carries the encrypted licence (or the empty
            // array), the build and the login's culture.
            DS.Application.AddApplicationRow(1, aBin, "",(int) Build, LoginInfo.DBCulture, false, "OpusProvider", "", 0, String.Empty, String.Empty);
            DAO.UpdateApplicationToSource(DS);
        }

        /// <summary>
        /// The OpusDB attribute registers this conversion under its name and number 6024 for
        /// OpusAppVer.Opus51 and OpusBuild.General.
        /// </summary>
        [OpusDB("Convert6024Employee", 6024, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6024Employee()
        {
            String SQL = "";
            // sqlSub is spliced into both statements as the ActiveLicense and MainActor.Active
            // expression. It is the constant 1 unless the classic licence has a PermissionInt row
            // with PermissionEntity_ID 79, in which case it is WorkerTableOld.Aktiv.
            String sqlSub = " 1 ";


            int i = 0;
            string rs = "";
            
            // As in Convert6030Licensfile, the licence comes from INI row 1. When that row's BIN
            // is null, sqlSub stays " 1 ", so every converted employee is marked active.
            object o = MSSQLDM.ExecuteSQLScalar("Select BIN from INI where ID = 1", ref i, ref rs);
            if (o !=null)
            {
                byte[] b = (byte[])o;
                string data;
                data = System.Text.Encoding.Unicode.GetString(b);

               BinReaderClassic bRead = new BinReaderClassic();
              OPUS.Data.Main.LicenseDS licenseDS = bRead.GetLicenseFromClassicBin(data, MSSQLDM);

              if (licenseDS.Tables.Contains("PermissionInt"))
              {
                  for (int d = 0; d < licenseDS.Tables["PermissionInt"].Rows.Count; d++)
                  {
                      // The loop stops at the first matching row. The cast assumes the column
                      // holds an Int32.
                      if ((int)licenseDS.Tables["PermissionInt"].Rows[d]["PermissionEntity_ID"] == 79)
                      {
                          sqlSub = " WorkerTableOld.Aktiv  ";
                          break;
                      }
                  }


              }


            }



            // One INSERT ... SELECT builds EmployeeActor. Each PasientTableOld row joined to a
            // WorkerTableOld row on IDArkiv yields one row with EmployeeNo 1 and RegQuitted 0.
            // Patients without a worker are dropped by the inner join.
            SQL += "INSERT INTO [EmployeeActor]([ActorID], [EmployeeLicenseID], [EmployeeNo],[EmployeeType], \n";
            SQL += "[RegQuitted], [ActiveLicense],UseOwnAppTexts,AppDisplProvider,AppDisplDuration,AppTimePeriod, \n";
            SQL += "MaxRecEachDay,RecallMinutes,UseOwnDRItems,ProviderID,UseOwnPriceRange,ToothSystem, \n";
            SQL += "ServicePermission) \n";
            SQL += "Select  PasientTableOld.[ID] as ActorID,WorkerTableOld.ID as [EmployeeLicenseID], 1 as [EmployeeNo], \n";
            SQL += "CASE \n";
            SQL += "\tWHEN USERFLAG = '01' THEN 7 \n"; // 7 = Guest (firma/klinikk) - kan bare liste
            SQL += "\tELSE 0 \n";
            // For example, with the permission row found this reads "0 as [RegQuitted],
            // WorkerTableOld.Aktiv  as [ActiveLicense]"; without it, " 1  as [ActiveLicense]".
            SQL += "END as [EmployeeType],0 as [RegQuitted]," + sqlSub + " as [ActiveLicense],PrivAppTxt as UseOwnAppTexts, \n";
            SQL += "InnBehChk as AppDisplProvider,AppDuration as AppDisplDuration, \n";
            SQL += "CASE \n";
            SQL += "\tWHEN TiMinuttersBok = 1 THEN 10  \n"; // Dvs 10 min-avtaler
            SQL += "\tELSE 15 \n";         // Dvs 15 min-avtaler
            SQL += "END as AppTimePeriod,MaxRecPrDag as MaxRecEachDay,MinMelRecall as RecallMinutes, \n";
            SQL += "PrivJrTxt as UseOwnDRItems,ReseptID as ProviderID,DefEgenTakst as UseOwnPriceRange, \n";
            SQL += "ToothSystem,ServicePermission From PasientTableOld inner join WorkerTableOld \n";
            SQL += "on WorkerTableOld.IDArkiv = PasientTableOld.ID";

            MSSQLDM.ExecuteSQL(SQL, ref i, ref rs);


            // Setter Spesialist egenskap
            SQL = "Update MainActor set Specialist = WorkerTableOld.Specialist,MainActor.Active = " +
                    sqlSub + "\n";
            // The update matches MainActor to WorkerTableOld by ActorID = IDARKIV, the same key
            // the insert joined on, so it touches the actors that the insert gave an EmployeeActor
            // row.
            SQL += "From MainActor, WorkerTableOld WHERE MainActor.ActorID = WorkerTableOld.IDARKIV";


            MSSQLDM.ExecuteSQL(SQL, ref i, ref rs, 0);
        }

  
        /// <summary>
        /// Convert classic bin file to Rome compliant XML-license.
        /// </summary>
        public string ConvertClassicBinToRomeLicense(string oldBinFilePathName)
        {            
            // This reads the licence from a bin file on disk rather than from the INI table,
            // through this converter's MSSQLDM. It returns the XML unencrypted and writes nothing
            // to the database.
            BinReaderClassic binReaderClassic = new BinReaderClassic();
            OPUS.Data.Main.LicenseDS ds = binReaderClassic.GetLicenseFromClassicBinFile(oldBinFilePathName, this.MSSQLDM);
            System.Data.DataRow[] regSettingIRows = ds.RegSettingInt.Select("Setting_ID = 25");
            if (regSettingIRows.Length > 0)
            {
                System.Data.DataRow regSettingIRow = regSettingIRows[0];
                if (regSettingIRow["SettingValue"] != System.DBNull.Value)
                {
                    System.Convert.ToInt32(regSettingIRow["SettingValue"]);
                }
            }
            regSettingIRows = ds.RegSettingInt.Select("Setting_ID = 31");
            if (regSettingIRows.Length > 0)
            {
                System.Data.DataRow regSettingIRow = regSettingIRows[0];
                if (regSettingIRow["SettingValue"] != System.DBNull.Value)
                {
                    System.Convert.ToInt32(regSettingIRow["SettingValue"]);
                }
            }            

            // The dataset is returned as read, with no checksums added.
            // DBManager.ConvertClassicBinToRomeLicense hands this string back to its own caller.
            return ds.GetXml();
        }
    }
}
