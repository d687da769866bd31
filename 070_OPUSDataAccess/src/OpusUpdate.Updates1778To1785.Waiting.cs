// steps of OpusUpdate.Updates1733To1790 that read the classic licence file (BinReaderClassic, left out)
using System.Data;
using System;
using Microsoft.Win32;
using OPUS.Main;
using OPUS.BusinessLogic;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        /// <summary>
        /// Three update steps change the database only when the BIN value of INI row 1 reads as the
        /// University file type. Each step decodes that value with BinReaderClassic and compares
        /// TypeofBinfile with OpusBinFileType.University. When the query finds no row, the scalar
        /// is null and the step does nothing. Step 1785 adds NoPatientActor.MappeID only when it is
        /// missing, 1784 runs one conversion, and 1778 runs six.
        /// </summary>
        [OpusDB(1785, OpusAppVer.Opus70, 1785, OPUS.Main.OpusBuild.General)]
        public void Update1785()
        {
            int rcode = 0;
            string rmsg = "";

            string SQLCmd = @"Select BIN from INI where ID = 1";

            object objbin = MSSQLDM.ExecuteSQLScalar(SQLCmd, ref rcode, ref rmsg);

            if (objbin != null)
            {
                // The cast requires BIN to hold a byte array. Encoding.Unicode reads those bytes
                // as little-endian UTF-16, two bytes per character, and BinReaderClassic gets the
                // resulting text.
                BinReaderClassic myBin = new BinReaderClassic(System.Text.Encoding.Unicode.GetString((byte[])objbin));


                if (myBin.TypeofBinfile() == (int)OpusBinFileType.University)
                {
                    // The existence check lets the step run again: a second run finds the column
                    // and issues no ALTER.
                    if (!DM.ObjectExist(ObjectType.Column, "NoPatientActor", "MappeID"))
                    {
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
                BinReaderClassic myBin = new BinReaderClassic(System.Text.Encoding.Unicode.GetString((byte[])objbin));

                if (myBin.TypeofBinfile() == (int)OpusBinFileType.University)
                {
                    // DM.RunConvert runs the six conversions one after another in the listed
                    // order. None of them runs unless the file-type check above passes.
                    DM.RunConvert("Convert7030StudentTeacher");
                    DM.RunConvert("Convert7032UNIEmployees");
                    DM.RunConvert("Convert7033UpdateMainActorActive");
                    DM.RunConvert("Convert7034UpdateWorkerGroup");
                    DM.RunConvert("Convert7036ConnectMainActorToBusinessActor");
                    DM.RunConvert("Convert7038ConnectAllEmployeeToAllBusiness");
                }
            }

        }
    }
}
