// steps of OpusUpdate.11.3 that wait for what stands nowhere: BinReaderClassic, OpusBinFileType, Supply.SpecialFunctionUpdateNoBehForm, Supply.SpecialFunctionUpdateSocialInsurance, Supply.SpecialFunctionUpdateZipcode, eSpecialFunctionUpdateOption.Search (special functions whose callers do not tell what they copy; enum numbers that go into the database and are not invented)
using System.Data;
using System;
using Microsoft.Win32;
using OPUS.Main;
using OPUS.BusinessLogic;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        [OpusDB(1787, OpusAppVer.Opus62, 1787, OPUS.Main.OpusBuild.General)]
        public void Update1787()
        {
            Supply r = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            r.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Search);
        }

        [OpusDB(1785, OpusAppVer.Opus70, 1785, OPUS.Main.OpusBuild.General)]
        public void Update1785()
        {
            int rcode = 0;
            string rmsg = "";

            string SQLCmd = @"Select BIN from INI where ID = 1";

            object objbin = MSSQLDM.ExecuteSQLScalar(SQLCmd, ref rcode, ref rmsg);

            if (objbin != null)
            {
                BinReaderClassic myBin = new BinReaderClassic(System.Text.Encoding.Unicode.GetString((byte[])objbin));


                if (myBin.TypeofBinfile() == (int)OpusBinFileType.University)
                {
                    // Checked first so that the ALTER is not run against a column that already
                    // exists.
                    if (!DM.ObjectExist(ObjectType.Column, "NoPatientActor", "MappeID"))
                    {
                        // This overload returns its outcome through rcode and rmsg, which are not
                        // inspected here.
                        MSSQLDM.ExecuteSQL("ALTER TABLE NoPatientActor ADD MappeID int", ref rcode, ref rmsg);
                    }
                }
            }
        }

        [OpusDB(1784, OpusAppVer.Opus70, 1784, OPUS.Main.OpusBuild.General)]
        public void Update1784()
        {
            int rcode = 0;
            string rmsg = "";

            string SQLCmd = @"Select BIN from INI where ID = 1";

            object objbin = MSSQLDM.ExecuteSQLScalar(SQLCmd, ref rcode, ref rmsg);

            if (objbin != null)
            {
                BinReaderClassic myBin = new BinReaderClassic(System.Text.Encoding.Unicode.GetString((byte[])objbin));

                if (myBin.TypeofBinfile() == (int)OpusBinFileType.University)
                {
                    DM.RunConvert("Convert7040UpdateEmployeeActorWithEmployeeNo");
                }
            }
        }

        [OpusDB(1778, OpusAppVer.Opus70, 1778, OPUS.Main.OpusBuild.General)]
        public void Update1778()
        {
            int rcode = 0;
            string rmsg = "";

            string SQLCmd = @"Select BIN from INI where ID = 1";

            object objbin = MSSQLDM.ExecuteSQLScalar(SQLCmd, ref rcode, ref rmsg);

            if (objbin != null)
            {
                // The BIN column is read as Unicode text before parsing. A null result skips all
                // conversions, and a non-binary value would make the cast throw.
                BinReaderClassic myBin = new BinReaderClassic(System.Text.Encoding.Unicode.GetString((byte[])objbin));

                // These conversions run only on university installations and in this fixed order.
                // For example, the teacher and student data from Convert7030 comes before worker
                // groups are updated.
                if (myBin.TypeofBinfile() == (int)OpusBinFileType.University)
                {
                    DM.RunConvert("Convert7030StudentTeacher");
                    DM.RunConvert("Convert7032UNIEmployees");
                    DM.RunConvert("Convert7033UpdateMainActorActive");
                    DM.RunConvert("Convert7034UpdateWorkerGroup");
                    DM.RunConvert("Convert7036ConnectMainActorToBusinessActor");
                    DM.RunConvert("Convert7038ConnectAllEmployeeToAllBusiness");
                }
            }

        }

        [OpusDB(1736, OpusAppVer.Opus62, 1736, OPUS.Main.OpusBuild.General)]
        public void Update1736()
        {
            Supply r = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            r.SpecialFunctionUpdateNoBehForm();
        }

        [OpusDB(1735, OpusAppVer.Opus62, 1735, OPUS.Main.OpusBuild.General)]
        public void Update1735()
        {
            Supply r = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            r.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Search);            
        }

        [OpusDB(1734, OpusAppVer.Opus62, 1734, OPUS.Main.OpusBuild.General)]
        public void Update1734()
        {
            Supply r = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            r.SpecialFunctionUpdateZipcode();
        }
    }
}
