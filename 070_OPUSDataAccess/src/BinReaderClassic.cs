/*
 * Converts a legacy licence string into a LicenseDS dataset of employee, business, setting and
 * permission rows. The string is held in varBin, either passed in or read from a file. Each stored
 * character is its real character shifted up by 5 in character code, so every field is read by
 * fixed position with Substring and decoded by subtracting 5. TypeofBinfile chooses one of three
 * layouts from fixed positions and the total length, and most readers call it again to pick their
 * offsets. ConvertClassicBinToLicense runs the readers in an order that matters: GetEmployee fills
 * arrBID for GetOrtodontist, GetLicenseType counts the employee rows, and GetLang and GetBuild set
 * the flags that GetOCR reads.
 */
using System;
using System.Text;
using System.IO;
using System.Collections;
using System.Data;
using OPUS.Data.Main;
using OPUS.DataAccess;
using OPUS.Main;
using OPUS.General;

namespace OPUS.DataAccess
{
    /// <summary>
    /// One instance keeps per-conversion state in its fields: the encoded text, the employee lists
    /// and the build and flag values that later readers depend on. The readers communicate through
    /// these fields as well as through the dataset. arrBNo and arrBID are only ever appended to
    /// within this class. The readers therefore assume the lists hold exactly the employees of the
    /// current varBin, in file order.
    /// </summary>
    public class BinReaderClassic
    {
        #region Variables
            /// <summary>
            /// Encoded licence text parsed by every reader. All offsets used in this class are
            /// zero-based indexes into this string, and a string shorter than an offset reached
            /// makes Substring throw ArgumentOutOfRangeException.
            /// </summary>
            string varBin = "";
            /// <summary>
            /// Maximum user count. Only GetMaxUsers assigns it, and only when the decoded value is
            /// above zero; otherwise it keeps its earlier value, which is 0 on a new instance.
            /// </summary>
            int glbMaxUsers = 0;
            // ArrayList
            ArrayList arrBNo = new ArrayList();
            /// <summary>
            /// EmployeeID values of the EmployeeInt rows, in the order GetEmployee creates them, so
            /// index n belongs to the (n+1)th employee record. GetOrtodontist looks up employees
            /// here by the position of each code it reads.
            /// </summary>
            ArrayList arrBID = new ArrayList();

            //OpusBuild
            private OpusBuild _tempBuild = OpusBuild.Opus_Basic;

            //BinfileType
            BinfileType typeOfBinfile;
            
            /// <summary>
            /// Set by GetLangId when the decoded code is 4 or 6, and read by GetOCR to grant OCR
            /// without checking the flag character.
            /// </summary>
            bool swedenOffently = false;

        #endregion Variables

        #region Constructors
            /// <summary>
            /// Leaves varBin empty. Parsing then needs GetLicenseFromClassicBin,
            /// GetLicenseFromClassicBinFile or the public GetBuild, which each assign varBin first;
            /// TypeofBinfile on an empty string throws from Substring.
            /// </summary>
            public BinReaderClassic()
            {
            }

            /// <summary>
            /// Only stores the text. Both internal entry points overwrite varBin before converting,
            /// so the value given here matters only to callers of TypeofBinfile.
            /// </summary>
            public BinReaderClassic(string oldBin)
            {
                this.varBin = oldBin;
            }
        #endregion Constructors
       
        #region Methods
            /// <summary>
            /// Entry point for a licence string already in memory. It replaces varBin and runs the
            /// whole conversion, with MSSQLDM used only for the announcement queries.
            /// </summary>
            internal LicenseDS GetLicenseFromClassicBin(string oldBin, MSSQLDM MSSQLDM)
            {
                varBin = oldBin;
                return ConvertClassicBinToLicense(MSSQLDM);
            }

            /// <summary>
            /// Builds a new LicenseDS by calling one reader per licence aspect. Each reader both
            /// changes the dataset it gets by ref and returns it, so reassigning licenseDS each
            /// time leaves it as the same object. The order is required: GetLicenseType must follow
            /// GetEmployee, GetOrtodontist needs arrBID from GetEmployee, and GetLang and GetBuild
            /// must run before GetOCR.
            /// </summary>
            private LicenseDS ConvertClassicBinToLicense(MSSQLDM MSSQLDM)
            {
                // TypeofBinfile returns an int matching the enum values 0, 1 and 2, and it sets
                // typeOfBinfile as a side effect.
                BinfileType bfType = (BinfileType)TypeofBinfile();
                LicenseDS licenseDS = new LicenseDS();

                // The super layout has no employee block, so EmployeeInt stays empty for it.
                // GetLicenseType then counts zero active employees for a super file.
                if (bfType != BinfileType.SuperBinFile)
                {
                    licenseDS = GetEmployee(ref licenseDS);
                }
                // Must follow GetEmployee, because for non-user layouts it counts the EmployeeInt
                // rows whose RegQuitted is still DBNull.
                licenseDS = GetLicenseType(ref licenseDS);
                if (bfType != BinfileType.SuperBinFile)
                {
                    // Needs arrBID filled by GetEmployee, which is why it is skipped together with
                    // GetEmployee for the super layout.
                    licenseDS = GetOrtodontist(ref licenseDS);
                }
                licenseDS = GetBusiness(ref licenseDS);
                // Besides writing the Lang setting, this call leaves swedenOffently set for GetOCR
                // further down.
                licenseDS = GetLang(ref licenseDS);
                licenseDS = GetInternal(ref licenseDS);
                licenseDS = GetCtakt(ref licenseDS);
                licenseDS = GetDemo(ref licenseDS);
                licenseDS = GetEconomyType(ref licenseDS);
                // Also stores the chosen build in _tempBuild, which GetOCR reads on the next line.
                licenseDS = GetBuild(ref licenseDS, bfType);
                licenseDS = GetOCR(ref licenseDS);
                licenseDS = GetMajorType(ref licenseDS);
                licenseDS = GetElectronicSIInvoice(ref licenseDS);
                licenseDS = GetOpusEconomy(ref licenseDS);
                // The only step that touches the database. Its result depends on GlobalSettings
                // rows, not on varBin.
                licenseDS = GetAnnouncement(ref licenseDS, MSSQLDM);
                licenseDS = GetMinorType(ref licenseDS);

                return licenseDS;
            }

            /// <summary>
            /// Loads the file into varBin and converts it. The bool from ReadBinFromFile is not
            /// checked, so an empty file fails later when TypeofBinfile calls Substring on an empty
            /// string.
            /// </summary>
            internal LicenseDS GetLicenseFromClassicBinFile(string oldBinFilePathName, MSSQLDM MSSQLDM)
            {
                ReadBinFromFile(oldBinFilePathName);
                return ConvertClassicBinToLicense(MSSQLDM);
            }

            /// <summary>
            /// Reads the employee block. Records are 98 characters long and start at 154: an
            /// 8-character number, then three 30-character fields for title, first name and last
            /// name. Each record's number sits directly after the previous record, at 154+98*(i+1),
            /// which is the 252+98*i used below. For example, with i=1 the title is at 260 and the
            /// next number is at 350. The loop ends at the first number that does not decode to an
            /// integer. Each record adds one EmployeeInt row and one entry in both arrBNo and
            /// arrBID.
            /// </summary>
            private LicenseDS GetEmployee(ref LicenseDS ds)
            {
                LicenseDS.EmployeeIntRow employeeRow;

                string colTemp = "";
                string empNo = "";
                string SA = "";
                string title = "";
                int colBokstav = 0;
                int counter = 0;
                int i = 0;
                string empTitle = "";
                string empLastName = "";

                ArrayList nameA = new ArrayList();
                ArrayList nameB = new ArrayList();
                ArrayList nameC = new ArrayList();
                ArrayList nameD = new ArrayList();

                // First employee number. The loop test below decides whether any employee exists
                // at all.
                colTemp = varBin.Substring(154, 8);
                empNo = "";
                for (int k = 0; k <= 7; k++)
                {
                    // Decoding step used throughout the class: subtract 5 from the character code.
                    // For example, a stored '6' (54) becomes 49, which is '1'. Number fields have
                    // no wrap-around, so a stored code below 5 gives a negative value and
                    // Convert.ToChar throws OverflowException.
                    colBokstav = Convert.ToInt32(colTemp[k]);
                    colBokstav -= 5;
                    empNo += Convert.ToChar(colBokstav).ToString();
                }
                empNo = empNo.Trim();
                i = 0;
                // OPUS.General.Functions.IsInteger decides the end of the list. Padding or any
                // non-numeric decoded text stops the loop, so the count of employees is not stored
                // anywhere.
                while (OPUS.General.Functions.IsInteger(empNo))
                {
                    SA = varBin.Substring(162 + 98 * i, 30);
                    title = "";
                    for (int j = 0; j <= 29; j++)
                    {
                        colBokstav = Convert.ToInt32(SA[j]);
                        colBokstav -= 5;
                        // Name fields wrap low results by 256. For example, a stored code 7
                        // decodes to 2 and becomes 258, and a stored code 3 decodes to -2 and
                        // becomes 254. This keeps Convert.ToChar from throwing on names.
                        if (colBokstav < 5)
                        {
                            colBokstav += 256;
                        }
                        title += Convert.ToChar(colBokstav).ToString();
                    }
                    // Trim removes the space padding of the fixed-width field. A stored '%' (37)
                    // decodes to a space (32).
                    nameA.Add(title.Trim());

                    SA = varBin.Substring(192 + 98 * i, 30);
                    title = "";
                    for (int j = 0; j <= 29; j++)
                    {
                        colBokstav = Convert.ToInt32(SA[j]);
                        colBokstav -= 5;
                        if (colBokstav < 5)
                        {
                            colBokstav += 256;
                        }
                        title += Convert.ToChar(colBokstav).ToString();
                    }
                    nameB.Add(title.Trim());

                    SA = varBin.Substring(222 + 98 * i, 30);
                    title = "";
                    for (int j = 0; j <= 29; j++)
                    {
                        colBokstav = Convert.ToInt32(SA[j]);
                        colBokstav -= 5;
                        if (colBokstav < 5)
                        {
                            colBokstav += 256;
                        }
                        title += Convert.ToChar(colBokstav).ToString();
                    }
                    nameD.Add(title.Trim());

                    nameC.Add(nameA[i] + " " + nameB[i] + " " + nameD[i]);

                    // The decoded number is kept as an int. Convert.ToInt32 accepts it because
                    // IsInteger passed for the same text.
                    arrBNo.Add(Convert.ToInt32(empNo));
                    // EmployeeNo is the 1-based position of the record, such as "1" for i=0. It is
                    // not the decoded number, which goes into EmployeeOPUSID.
                    counter = i + 1;
                    employeeRow = (LicenseDS.EmployeeIntRow)ds.EmployeeInt.NewRow();
                    employeeRow.EmployeeOPUSID = Convert.ToInt32(arrBNo[i]);
                    employeeRow.EmployeeNo = counter.ToString();
                    // Type comes from keywords in the title. See GetEmployeeType for the order of
                    // tests.
                    employeeRow.EmployeeType = GetEmployeeType(nameA[i].ToString());

                    employeeRow.Title = nameA[i].ToString();
                    employeeRow.FirstName = nameB[i].ToString();
                    employeeRow.LastName = nameD[i].ToString();

                    // Takes the EmployeeID the new row carries at this moment, before the row is
                    // added to the table. GetOrtodontist later uses this value by position.
                    arrBID.Add(Convert.ToInt32(employeeRow.EmployeeID));

                    // A record counts as quitted when either the title or the last name contains
                    // "slut" in any letter case.
                    if (Quitted(employeeRow.Title) || Quitted(employeeRow.LastName))
                    {
                        empTitle = employeeRow.Title;
                        empLastName = employeeRow.LastName;
                        // Strips the quit markers and the date from both strings and returns the
                        // quit date. The strings are passed by ref, so the cleaned values are
                        // written back into the row here.
                        employeeRow.RegQuitted = GetRegQuitted(ref empTitle, ref empLastName);
                        employeeRow.Title = empTitle;
                        employeeRow.LastName = empLastName;
                    }

                    // Converted rows get checksum 0 for every record.
                    employeeRow.CheckSum = 0;
                    ds.EmployeeInt.Rows.Add(employeeRow);

                    // Next record's number, at 154+98*(i+1). Its decoded value drives the next
                    // loop test.
                    colTemp = varBin.Substring(252 + 98 * i, 8);
                    empNo = "";
                    for (int k = 0; k <= 7; k++)
                    {
                        colBokstav = Convert.ToInt32(colTemp[k]);
                        colBokstav -= 5;
                        empNo += Convert.ToChar(colBokstav).ToString();
                    }
                    empNo = empNo.Trim();
                    i++;
                }//While
                return ds;
            }

            /// <summary>
            /// Reads business records in a layout picked by TypeofBinfile. For BinFile and
            /// UserBinFile each record is 58 characters long: an 8-character number followed by a
            /// 50-character name. For SuperBinFile each record is 233 characters long: an
            /// 8-character number, then a 100-character name from offset 8. Each list ends at the
            /// first number that is not an integer.
            /// </summary>
            private LicenseDS GetBusiness(ref LicenseDS ds)
            {
                LicenseDS.BusinessIntRow businessRow;

                string colTemp = "";
                string businessNo = "";
                string BA = "";
                string businessName = "";
                string firstName = "";
                int colBokstav = 0;
                int counter = 0;
                int i = 0;

                ArrayList colArrB = new ArrayList();
                ArrayList nameA = new ArrayList();


                BinfileType bfType = (BinfileType)TypeofBinfile();
                // BinFile list starts at 10001. The first name is at 10009, and the next number is
                // at 10059+58*i, which equals 10001+58*(i+1).
                if (bfType == BinfileType.BinFile)
                {
                    #region Is BinFile
                    // BUSINESS
                    colTemp = varBin.Substring(10001, 8);
                    businessNo = "";
                    for (int k = 0; k <= 7; k++)
                    {
                        colBokstav = Convert.ToInt32(colTemp[k]);
                        colBokstav -= 5;
                        businessNo += Convert.ToChar(colBokstav).ToString();
                    }
                    businessNo = businessNo.Trim();

                    while (OPUS.General.Functions.IsInteger(businessNo))
                    {
                        // Names are decoded with the same subtract-5 and below-5 wrap as employee
                        // names.
                        BA = varBin.Substring(10009 + 58 * i, 50);
                        businessName = "";
                        for (int j = 0; j <= 49; j++)
                        {
                            colBokstav = Convert.ToInt32(BA[j]);
                            colBokstav -= 5;
                            if (colBokstav < 5)
                            {
                                colBokstav += 256;
                            }
                            businessName += Convert.ToChar(colBokstav).ToString();
                        }
                        nameA.Add(businessName.Trim());
                        if (firstName.Length == 0)
                        {
                            firstName = nameA[i].ToString();
                        }
                        colArrB.Add(Convert.ToInt32(businessNo));
                        // In the BinFile layout only, a business whose number equals 626238 gets
                        // no row. Its number and name are still stored in the local lists, and the
                        // loop goes on to the next record.
                        if (Convert.ToInt32(colArrB[i]) != 626238)
                        {
                            businessRow = (LicenseDS.BusinessIntRow)ds.BusinessInt.NewRow();
                            businessRow.BusinessOPUSID = Convert.ToInt32(colArrB[i]);
                            businessRow.BusinessName = nameA[i].ToString();
                            businessRow.CheckSum = 0;
                            ds.BusinessInt.Rows.Add(businessRow);
                        }
                        // Next business number. For example, when i=0 it is read at 10059,
                        // directly after the first 50-character name.
                        colTemp = varBin.Substring(10059 + 58 * i, 8);
                        businessNo = "";
                        for (int k = 0; k <= 7; k++)
                        {
                            colBokstav = Convert.ToInt32(colTemp[k]);
                            colBokstav -= 5;
                            businessNo += Convert.ToChar(colBokstav).ToString();
                        }
                        businessNo = businessNo.Trim();
                        i++;
                    }// While
                    #endregion Is BinFile
                }
                else if (bfType == BinfileType.UserBinFile)
                {
                    #region Is UserbinFile
                    // BUSINESS
                    colTemp = varBin.Substring(40001, 8);
                    // UserBinFile list uses the same record shape, starting at 40001. Here every
                    // record gets a row, with no number excluded.
                    businessNo = "";
                    for (int k = 0; k <= 7; k++)
                    {
                        colBokstav = Convert.ToInt32(colTemp[k]);
                        colBokstav -= 5;
                        businessNo += Convert.ToChar(colBokstav).ToString();
                    }
                    businessNo = businessNo.Trim();
                    while (OPUS.General.Functions.IsInteger(businessNo))
                    {
                        BA = varBin.Substring(40009 + 58 * i, 50);
                        businessName = "";
                        for (int j = 0; j <= 49; j++)
                        {
                            colBokstav = Convert.ToInt32(BA[j]);
                            colBokstav -= 5;
                            if (colBokstav < 5)
                            {
                                colBokstav += 256;
                            }
                            businessName += Convert.ToChar(colBokstav).ToString();
                        }
                        nameA.Add(businessName.Trim());
                        if (firstName.Length == 0)
                        {
                            firstName = nameA[i].ToString();
                        }
                        colArrB.Add(Convert.ToInt32(businessNo));
                        businessRow = (LicenseDS.BusinessIntRow)ds.BusinessInt.NewRow();
                        businessRow.BusinessOPUSID = Convert.ToInt32(colArrB[i]);
                        businessRow.BusinessName = nameA[i].ToString();
                        businessRow.CheckSum = 0;
                        ds.BusinessInt.Rows.Add(businessRow);
                        // Next number for the user layout, at 40001+58*(i+1).
                        colTemp = varBin.Substring(40059 + 58 * i, 8);
                        businessNo = "";
                        for (int k = 0; k <= 7; k++)
                        {
                            colBokstav = Convert.ToInt32(colTemp[k]);
                            colBokstav -= 5;
                            businessNo += Convert.ToChar(colBokstav).ToString();
                        }
                        businessNo = businessNo.Trim();
                        i++;
                    }// While
                    #endregion Is UserbinFile
                }
                else if (bfType == BinfileType.SuperBinFile)
                {
                    #region Is Superbinfile
                    // BUSINESS
                    colTemp = varBin.Substring(156, 8);
                    // SuperBinFile list starts at 156. It shares the lead character positions used
                    // by the other layouts, because this layout reads its type flags at 152 to
                    // 154.
                    businessNo = "";
                    for (int k = 0; k <= 7; k++)
                    {
                        colBokstav = Convert.ToInt32(colTemp[k]);
                        colBokstav -= 5;
                        businessNo += Convert.ToChar(colBokstav).ToString();
                    }
                    businessNo = businessNo.Trim();
                    while (OPUS.General.Functions.IsInteger(businessNo))
                    {
                        // Name field is 100 characters long, at 164+233*i, directly after the
                        // 8-character number.
                        BA = varBin.Substring(164 + 233 * i, 100);
                        businessName = "";
                        for (int j = 0; j <= 99; j++)
                        {
                            colBokstav = Convert.ToInt32(BA[j]);
                            colBokstav -= 5;
                            if (colBokstav < 5)
                            {
                                colBokstav += 256;
                            }
                            businessName += Convert.ToChar(colBokstav).ToString();
                        }
                        nameA.Add(businessName.Trim());
                        if (firstName.Length == 0)
                        {
                            firstName = nameA[i].ToString();
                        }
                        colArrB.Add(Convert.ToInt32(businessNo));
                        businessRow = (LicenseDS.BusinessIntRow)ds.BusinessInt.NewRow();
                        businessRow.BusinessOPUSID = Convert.ToInt32(colArrB[i]);
                        businessRow.BusinessName = nameA[i].ToString();
                        businessRow.CheckSum = 0;
                        ds.BusinessInt.Rows.Add(businessRow);

                        // Next number at 156+233*(i+1). For example, when i=0 it is at 389. The
                        // 125 characters after each name are not read.
                        colTemp = varBin.Substring(156 + 233 * (i + 1), 8);
                        businessNo = "";
                        for (int k = 0; k <= 7; k++)
                        {
                            colBokstav = Convert.ToInt32(colTemp[k]);
                            colBokstav -= 5;
                            businessNo += Convert.ToChar(colBokstav).ToString();
                        }
                        businessNo = businessNo.Trim();
                        i++;
                    }
                    #endregion Is Superbinfile
                }

                return ds;
            }

            /// <summary>
            /// Turns the code character into a report-language id and resets and sets
            /// swedenOffently along the way. The decoded codes map to 1, 4, 8, 16, 32 or 64.
            /// Unknown codes default to 1.
            /// </summary>
            private byte GetLangId()
            {
                string EekCod = "";
                string colEekCod = "";
                int colBokstav = 0;
                byte langId = 0;
                byte rptLangId = 1;
                // Reset first, so a flag left from an earlier call on this instance cannot leak
                // into GetOCR.
                swedenOffently = false;

                if (TypeofBinfile() == (int)BinfileType.SuperBinFile)
                {
                    // Super files keep the code character at 152, and the other layouts keep it at
                    // 151. GetBuild and GetMajorType read the same position.
                    EekCod = varBin.Substring(152, 1);
                }
                else
                {
                    EekCod = varBin.Substring(151, 1);
                }
                // "F" and "G" are compared before decoding and stand for codes 10 and 11, the only
                // codes wider than one digit.
                if (EekCod == "F")
                {
                    langId = (byte)10;
                }
                else if (EekCod == "G")
                {
                    langId = (byte)11;
                }
                else
                {
                    // Any other character is decoded and parsed as a single digit. A decoded
                    // character that is not a digit makes Convert.ToByte throw FormatException.
                    colBokstav = Convert.ToInt32(EekCod[0]);
                    colBokstav -= 5;
                    colEekCod += Convert.ToChar(colBokstav).ToString();
                    langId = Convert.ToByte(colEekCod);
                }

                switch (langId)
                {
                    case 1:
                        rptLangId = 4;
                        break;
                    case 2:
                        rptLangId = 4;
                        break;
                    case 3:
                        rptLangId = 1;
                        break;
                    case 4:
                        swedenOffently = true;
                        // The parameterless GetEconomyType reads position 152 for every layout.
                        // Its result 7 selects report language 8, and any other value selects 4.
                        if (this.GetEconomyType() == 7)
                        {
                            rptLangId = 8;
                        }
                        else
                        {
                            rptLangId = 4;
                        }
                        break;
                    case 5:
                        rptLangId = 8;
                        break;
                    case 6:
                        swedenOffently = true;
                        rptLangId = 8;
                        break;
                    case 7:
                        rptLangId = 16;
                        break;
                    case 8:
                        rptLangId = 32;
                        break;
                    case 9:
                        rptLangId = 1;
                        break;
                    case 10:
                        rptLangId = 1;
                        break;
                    case 11:
                        rptLangId = 64;
                        break;
                    default:
                        rptLangId = 1;
                        break;

                }

                return rptLangId;
            }

            /// <summary>
            /// Stores the report-language id from GetLangId as the Lang setting. Like every setting
            /// row here, it uses LicenseProfileInt_ID 0.
            /// </summary>
            private LicenseDS GetLang(ref LicenseDS ds)
            {
                LicenseDS.RegSettingIntRow regSettingRow;
                byte lang = GetLangId();
                regSettingRow = (LicenseDS.RegSettingIntRow)ds.RegSettingInt.NewRow();
                regSettingRow.Setting_ID = (int)SettingEnum.Lang;
                regSettingRow.SettingValue = lang.ToString();
                regSettingRow.LicenseProfileInt_ID = 0;
                ds.RegSettingInt.Rows.Add(regSettingRow);

                return ds;
            }

            /// <summary>
            /// Maps the same code character as GetLangId to an OpusBuild value. The character is
            /// read at 152 for super files and 151 otherwise, and F/G become 10/11. Code 5 has no
            /// case and falls to the default Opus_Basic. The numeric enum value is written as the
            /// Version setting, and the enum is kept in _tempBuild for GetOCR.
            /// </summary>
            private LicenseDS GetBuild(ref LicenseDS ds, BinfileType binType)
            {
                LicenseDS.RegSettingIntRow regSettingRow;

                string EekCod = "";
                string colEekCod = "";
                int colBokstav = 0;
                byte buildId = 0;
                byte buildIdOpusBn = 1;

                if (binType == BinfileType.SuperBinFile)
                {
                    EekCod = varBin.Substring(152, 1);
                }
                else
                {
                    EekCod = varBin.Substring(151, 1);
                }
                if (EekCod == "F")
                {
                    buildId = 10;
                }
                else if (EekCod == "G")
                {
                    buildId = 11;
                }
                else
                {
                    colBokstav = Convert.ToInt32(EekCod[0]);
                    colBokstav -= 5;
                    colEekCod += Convert.ToChar(colBokstav).ToString();
                    buildId = Convert.ToByte(colEekCod);
                }

                switch (buildId)
                {
                    case 1:
                        //Svenska
                        buildIdOpusBn = (byte)OpusBuild.Opus_Basic;
                        break;
                    case 2:
                        //Svenska
                        buildIdOpusBn = (byte)OpusBuild.Opus_Basic;
                        break;
                    case 3:
                        //Svenska
                        buildIdOpusBn = (byte)OpusBuild.Opus_Basic;
                        break;
                    case 4:
                        // Code 4 is split by economy type. An economy type equal to
                        // OpusEconomy.Sweden_economy selects Main_Sport_Eu_2004, and anything else
                        // selects Main_Eu_2004.
                        if (this.GetEconomyType() == (byte)OpusEconomy.Sweden_economy)
                        {
                            buildIdOpusBn = (byte)OpusBuild.Main_Sport_Eu_2004;
                        }
                        else
                        {
                            buildIdOpusBn = (byte)OpusBuild.Main_Eu_2004;
                        }
                        break;
                    case 6:
                        buildIdOpusBn = (byte)OpusBuild.Main_Eu_2004;
                        break;
                    case 7:
                        buildIdOpusBn = (byte)OpusBuild.Main_Eu_2004;
                        break;
                    case 8:
                        buildIdOpusBn = (byte)OpusBuild.Main_Eu_2004;
                        break;
                    case 9:
                        buildIdOpusBn = (byte)OpusBuild.Main_Eu_2004;
                        break;
                    case 10:
                        //Svenska
                        buildIdOpusBn = (byte)OpusBuild.Opus_Basic;
                        break;
                    case 11:
                        //Svenska
                        buildIdOpusBn = (byte)OpusBuild.Opus_Basic;
                        break;
                    default:
                        //Svenska
                        buildIdOpusBn = (byte)OpusBuild.Opus_Basic;
                        break;

                }

                // Saved before the row is written. GetOCR compares this field against Main_Plus
                // and Main_Basic.
                _tempBuild = (OpusBuild)buildIdOpusBn;

                regSettingRow = (LicenseDS.RegSettingIntRow)ds.RegSettingInt.NewRow();
                regSettingRow.Setting_ID = (int)SettingEnum.Version;
                regSettingRow.SettingValue = buildIdOpusBn.ToString();
                regSettingRow.LicenseProfileInt_ID = 0;
                ds.RegSettingInt.Rows.Add(regSettingRow);

                return ds;
            }

            /// <summary>
            /// Public lookup of the build alone, with no dataset. It assigns varBin before calling
            /// TypeofBinfile and GetEconomyType, because both read the field, while this method
            /// itself reads from bin. The mapping matches the private overload case for case.
            /// </summary>
            public OpusBuild GetBuild(string bin)
            {
                string EekCod = "";
                string colEekCod = "";
                int colBokstav = 0;
                byte buildId = 0;
                OpusBuild buildIdOpusBn = OpusBuild.Opus_Basic;
                varBin = bin;
                if (TypeofBinfile() == (int)BinfileType.SuperBinFile)
                {
                    EekCod = bin.Substring(152, 1);
                }
                else
                {
                    EekCod = bin.Substring(151, 1);
                }
                if (EekCod == "F")
                {
                    buildId = 10;
                }
                else if (EekCod == "G")
                {
                    buildId = 11;
                }
                else
                {
                    colBokstav = Convert.ToInt32(EekCod[0]);
                    colBokstav -= 5;
                    colEekCod += Convert.ToChar(colBokstav).ToString();
                    buildId = Convert.ToByte(colEekCod);
                }

                switch (buildId)
                {
                    case 1:
                        //Svenska
                        buildIdOpusBn = OpusBuild.Opus_Basic;
                        break;
                    case 2:
                        //Svenska
                        buildIdOpusBn = OpusBuild.Opus_Basic;
                        break;
                    case 3:
                        //Svenska
                        buildIdOpusBn = OpusBuild.Opus_Basic;
                        break;
                    case 4:
                        if (this.GetEconomyType() == (byte)OpusEconomy.Sweden_economy)
                        {
                            // Sweden
                            buildIdOpusBn = OpusBuild.Main_Sport_Eu_2004;
                        }
                        else
                        {
                            // Denmark
                            buildIdOpusBn = OpusBuild.Main_Eu_2004;
                        }
                        break;
                    case 6:
                        buildIdOpusBn = OpusBuild.Main_Eu_2004;
                        break;
                    case 7:
                        buildIdOpusBn = OpusBuild.Main_Eu_2004;
                        break;
                    case 8:
                        buildIdOpusBn = OpusBuild.Main_Eu_2004;
                        break;
                    case 9:
                        buildIdOpusBn = OpusBuild.Main_Eu_2004;
                        break;
                    case 10:
                        //Svenska
                        buildIdOpusBn = OpusBuild.Opus_Basic;
                        break;
                    case 11:
                        //Svenska
                        buildIdOpusBn = OpusBuild.Opus_Basic;
                        break;
                    default:
                        //Svenska
                        buildIdOpusBn = OpusBuild.Opus_Basic;
                        break;
                }

                return buildIdOpusBn;
            }

            /// <summary>
            /// Reads the code character at 151 for every layout, including super files. A decoded
            /// code of 4 writes the Intern setting as "1", and every other code writes "0". F and G
            /// are handled as 10 and 11, so they also give "0".
            /// </summary>
            private LicenseDS GetInternal(ref LicenseDS ds)
            {
                LicenseDS.RegSettingIntRow regSettingRow;

                string EekCod = "";
                string colEekCod = "";
                int colBokstav = 0;
                byte prisTyp = 0;
                byte prisTypOpusBn = 0;

                

                EekCod = varBin.Substring(151, 1);
                if (EekCod == "F")
                {
                    prisTyp = 10;
                }
                else if (EekCod == "G")
                {
                    prisTyp = 11;
                }
                else
                {
                    colBokstav = Convert.ToInt32(EekCod[0]);
                    colBokstav -= 5;
                    colEekCod += Convert.ToChar(colBokstav).ToString();
                    prisTyp = Convert.ToByte(colEekCod);
                }

                if (prisTyp != 4)
                {
                    prisTypOpusBn = 0;
                }
                else
                {
                    prisTypOpusBn = 1;
                }

                regSettingRow = (LicenseDS.RegSettingIntRow)ds.RegSettingInt.NewRow();
                regSettingRow.Setting_ID = (int)SettingEnum.Intern;
                regSettingRow.SettingValue = prisTypOpusBn.ToString();
                regSettingRow.LicenseProfileInt_ID = 0;
                ds.RegSettingInt.Rows.Add(regSettingRow);

                return ds;
            }

            /// <summary>
            /// Demo flag at 150. A stored character that decodes to 49 ('1'), such as a stored '6',
            /// adds a DaysLeft setting of "50" and a Demo permission with value 32. Any other value
            /// adds nothing.
            /// </summary>
            private LicenseDS GetDemo(ref LicenseDS ds)
            {
                string colTemp = "";
                int colBokstav = 0;
                colTemp = varBin.Substring(150, 1);
                colBokstav = Convert.ToInt32(colTemp[0]);
                colBokstav -= 5;

                if (colBokstav == 49)
                {
                    LicenseDS.RegSettingIntRow regSettingRow = (LicenseDS.RegSettingIntRow)ds.RegSettingInt.NewRow();
                    regSettingRow.Setting_ID = (int)SettingEnum.DaysLeft;
                    regSettingRow.LicenseProfileInt_ID = 0;
                    regSettingRow.SettingValue = "50";
                    ds.RegSettingInt.Rows.Add(regSettingRow);

                    LicenseDS.PermissionIntRow permissionRow = (LicenseDS.PermissionIntRow)ds.PermissionInt.NewRow();
                    permissionRow.PermissionEntity_ID = (int)PermissionEntity.Demo;
                    permissionRow.Application_ID = 0;
                    permissionRow.Permission = 32;
                    ds.PermissionInt.Rows.Add(permissionRow);
                }
                return ds;
            }

            /// <summary>
            /// Reads 2-character codes, one per employee in file order, and grants the ortodontist
            /// permission for codes "01" and "03". For BinFile the codes start at 20001, and for
            /// UserBinFile at 60001, each only when the length test passes. The list ends at the
            /// first pair that is not an integer. Super files never reach either branch.
            /// </summary>
            private LicenseDS GetOrtodontist(ref LicenseDS ds)
            {
                LicenseDS.PermissionIntRow permissionRow;
                string colTemp = "";
                string employeeId = "";
                int colBokstav = 0;
                int j = 0;
                ArrayList colArrTandLak = new ArrayList();

                if ((TypeofBinfile() == (int)BinfileType.BinFile) && (varBin.Length > 15129))
                {
                    colTemp = varBin.Substring(20001, 2);
                    employeeId = "";
                    for (int i = 0; i <= 1; i++)
                    {
                        colBokstav = Convert.ToInt32(colTemp[i]);
                        colBokstav -= 5;
                        employeeId += Convert.ToChar(colBokstav).ToString();
                    }
                    employeeId = employeeId.Trim();
                    while (OPUS.General.Functions.IsInteger(employeeId))
                    {
                        // colArrTandLak only collects the codes. The permission decision uses
                        // employeeId directly.
                        colArrTandLak.Add(employeeId.Trim());
                        if (employeeId == "01" || employeeId == "03")
                        {
                            permissionRow = (LicenseDS.PermissionIntRow)ds.PermissionInt.NewRow();
                            permissionRow.PermissionEntity_ID = (int)PermissionEntity.Ortodontist;
                            // The j-th code belongs to the j-th employee record. arrBID needs at
                            // least j+1 entries, or the ArrayList indexer throws
                            // ArgumentOutOfRangeException.
                            permissionRow.Employee_ID = (int)arrBID[j];
                            permissionRow.Application_ID = 0;
                            permissionRow.Permission = 32;
                            ds.PermissionInt.Rows.Add(permissionRow);
                        }
                        // Next pair at 20001+2*(j+1). For example, when j=0 it is read at 20003.
                        colTemp = varBin.Substring(20001 + ((j + 1) * 2), 2);
                        employeeId = "";
                        for (int i = 0; i <= 1; i++)
                        {
                            colBokstav = Convert.ToInt32(colTemp[i]);
                            colBokstav -= 5;
                            employeeId += Convert.ToChar(colBokstav).ToString();
                        }
                        employeeId = employeeId.Trim();
                        j++;
                    }//While
                }

                if ((TypeofBinfile() == (int)BinfileType.UserBinFile) && (varBin.Length > 60000))
                {
                    colTemp = varBin.Substring(60001, 2);
                    employeeId = "";
                    for (int i = 0; i <= 1; i++)
                    {
                        colBokstav = Convert.ToInt32(colTemp[i]);
                        colBokstav -= 5;
                        employeeId += Convert.ToChar(colBokstav).ToString();
                    }
                    employeeId = employeeId.Trim();
                    while (OPUS.General.Functions.IsInteger(employeeId))
                    {
                        colArrTandLak.Add(employeeId.Trim());
                        if (employeeId == "01" || employeeId == "03")
                        {
                            permissionRow = (LicenseDS.PermissionIntRow)ds.PermissionInt.NewRow();
                            permissionRow.PermissionEntity_ID = (int)PermissionEntity.Ortodontist;
                            permissionRow.Employee_ID = (int)arrBID[j];
                            permissionRow.Application_ID = 0;
                            permissionRow.Permission = 32;
                            ds.PermissionInt.Rows.Add(permissionRow);
                        }
                        colTemp = varBin.Substring(60001 + ((j + 1) * 2), 2);
                        employeeId = "";
                        for (int i = 0; i <= 1; i++)
                        {
                            colBokstav = Convert.ToInt32(colTemp[i]);
                            colBokstav -= 5;
                            employeeId += Convert.ToChar(colBokstav).ToString();
                        }
                        employeeId = employeeId.Trim();
                        j++;
                    }//While
                }
                return ds;
            }

            /// <summary>
            /// One flag character per layout: 20502 for BinFile when the length is over 20503, and
            /// 66000 for UserBinFile when the length is over 66001. A decoded '1' adds the Ctakt
            /// permission with value 32.
            /// </summary>
            private LicenseDS GetCtakt(ref LicenseDS ds)
            {
                LicenseDS.PermissionIntRow permissionRow;
                // CTAKT
                string colTemp = "";
                int colBokstav = 0;
                if ((TypeofBinfile() == (int)BinfileType.BinFile) && (varBin.Length > 20503))
                {
                    colTemp = varBin.Substring(20502, 1);
                    colBokstav = Convert.ToInt32(colTemp[0]);
                    colBokstav -= 5;
                    if (colBokstav == 49)
                    {
                        permissionRow = (LicenseDS.PermissionIntRow)ds.PermissionInt.NewRow();
                        permissionRow.PermissionEntity_ID = (int)PermissionEntity.Ctakt;
                        permissionRow.Application_ID = 0;
                        permissionRow.Permission = 32;
                        ds.PermissionInt.Rows.Add(permissionRow);
                    }
                }
                if ((TypeofBinfile() == (int)BinfileType.UserBinFile) && (varBin.Length > 66001))
                {
                    colTemp = varBin.Substring(66000, 1);
                    colBokstav = Convert.ToInt32(colTemp[0]);
                    colBokstav -= 5;
                    if (colBokstav == 49)
                    {
                        permissionRow = (LicenseDS.PermissionIntRow)ds.PermissionInt.NewRow();
                        permissionRow.PermissionEntity_ID = (int)PermissionEntity.Ctakt;
                        permissionRow.Application_ID = 0;
                        permissionRow.Permission = 32;
                        ds.PermissionInt.Rows.Add(permissionRow);
                    }
                }
                return ds;
            }

            /// <summary>
            /// Grants OCR unconditionally when GetLangId set swedenOffently or when _tempBuild is
            /// Main_Plus or Main_Basic. Otherwise it reads a flag character at 20503 for BinFile or
            /// 66001 for UserBinFile. This relies on GetLang and GetBuild having run first in this
            /// conversion.
            /// </summary>
            private LicenseDS GetOCR(ref LicenseDS ds)
            {
                LicenseDS.PermissionIntRow permissionRow;

                // OCR
                string colTemp = "";
                int colBokstav = 0;
                if (swedenOffently == true || _tempBuild == OpusBuild.Main_Plus || _tempBuild == OpusBuild.Main_Basic)
                {
                    permissionRow = (LicenseDS.PermissionIntRow)ds.PermissionInt.NewRow();
                    permissionRow.PermissionEntity_ID = (int)PermissionEntity.OCR;
                    permissionRow.Application_ID = 0;
                    permissionRow.Permission = 32;
                    ds.PermissionInt.Rows.Add(permissionRow);

                    // Early return keeps the flag check below from adding a second OCR row.
                    return ds;
                }

                if ((TypeofBinfile() == (int)BinfileType.BinFile) && (varBin.Length > 20503))
                {
                    colTemp = varBin.Substring(20503, 1);
                    colBokstav = Convert.ToInt32(colTemp[0]);
                    colBokstav -= 5;
                    if (colBokstav == 49)
                    {
                        permissionRow = (LicenseDS.PermissionIntRow)ds.PermissionInt.NewRow();
                        permissionRow.PermissionEntity_ID = (int)PermissionEntity.OCR;
                        permissionRow.Application_ID = 0;
                        permissionRow.Permission = 32;
                        ds.PermissionInt.Rows.Add(permissionRow);
                    }
                }
                if ((TypeofBinfile() == (int)BinfileType.UserBinFile) && (varBin.Length > 66001))
                {
                    colTemp = varBin.Substring(66001, 1);
                    colBokstav = Convert.ToInt32(colTemp[0]);
                    colBokstav -= 5;
                    if (colBokstav == 49)
                    {
                        permissionRow = (LicenseDS.PermissionIntRow)ds.PermissionInt.NewRow();
                        permissionRow.PermissionEntity_ID = (int)PermissionEntity.OCR;
                        permissionRow.Application_ID = 0;
                        permissionRow.Permission = 32;
                        ds.PermissionInt.Rows.Add(permissionRow);
                    }
                }
                return ds;
            }

            /// <summary>
            /// Writes the EconomyType setting from the character at 154 for super files or at 152
            /// otherwise. The decoded character is remapped as follows: "7" becomes 6, "8" becomes
            /// 7, "9" becomes 8, and "A" becomes 9. A stored 'F' (70) decodes to 'A' (65) and ends
            /// up as 9. Both a decoded "6" and a decoded "7" produce 6.
            /// </summary>
            private LicenseDS GetEconomyType(ref LicenseDS ds)
            {
                LicenseDS.RegSettingIntRow regSettingRow;

                string EekCod = "";
                string colEekCod = "";
                int colBokstav = 0;
                byte rptLangId = 0;

                if (TypeofBinfile() == (int)BinfileType.SuperBinFile)
                {
                    EekCod = varBin.Substring(154, 1);
                }
                else
                {
                    EekCod = varBin.Substring(152, 1);
                }
                colBokstav = Convert.ToInt32(EekCod[0]);
                colBokstav -= 5;
                colEekCod += Convert.ToChar(colBokstav).ToString();
                
                // The tests run upward, from "7" to "A", so each value is remapped at most once.
                // In the reverse order a "9" would turn into "8", then "7", then "6".
                if (colEekCod == "7")
                {
                    colEekCod = "6";
                }

                if (colEekCod == "8")
                {
                    colEekCod = "7";
                }

                if (colEekCod == "9")
                {
                    colEekCod = "8";
                }

                if (colEekCod == "A")
                {
                    colEekCod = "9";
                }


                // Any decoded character other than a digit or the "A" remapped above makes
                // Convert.ToByte throw FormatException.
                rptLangId = Convert.ToByte(colEekCod);

                regSettingRow = (LicenseDS.RegSettingIntRow)ds.RegSettingInt.NewRow();
                regSettingRow.Setting_ID = (int)SettingEnum.EconomyType;
                regSettingRow.SettingValue = rptLangId.ToString();
                regSettingRow.LicenseProfileInt_ID = 0;
                ds.RegSettingInt.Rows.Add(regSettingRow);

                return ds;
            }

            /// <summary>
            /// Same decoding and remapping as the overload that writes the setting, but it always
            /// reads position 152, whatever the layout. GetLangId and both GetBuild methods use it
            /// for their code-4 decisions.
            /// </summary>
            private byte GetEconomyType()
            {

                string colEekCod = "";
                int colBokstav = 0;
                string EekCod = varBin.Substring(152, 1);
                byte rptLangId = 0;

                colBokstav = Convert.ToInt32(EekCod[0]);
                colBokstav -= 5;
                colEekCod += Convert.ToChar(colBokstav).ToString();

                if (colEekCod == "7")
                {
                    colEekCod = "6";
                }

                if (colEekCod == "8")
                {
                    colEekCod = "7";
                }

                if (colEekCod == "9")
                {
                    colEekCod = "8";
                }

                if (colEekCod == "A")
                {
                    colEekCod = "9";
                }


                rptLangId = Convert.ToByte(colEekCod);

                return rptLangId;
            }

            /// <summary>
            /// Writes the LicenseType setting as the layout number 0, 1 or 2, then a MaxUsers
            /// setting. User-layout files take the user count from GetMaxUsers and also get a
            /// UserLicense permission with value 32. Other files count active employees, for
            /// example 5 EmployeeInt rows with 2 marked quitted give 3. Super files have no
            /// employee rows, so they get 0.
            /// </summary>
            private LicenseDS GetLicenseType(ref LicenseDS ds)
            {
                LicenseDS.RegSettingIntRow regSettingRow;
                int licenseType = TypeofBinfile();

                regSettingRow = (LicenseDS.RegSettingIntRow)ds.RegSettingInt.NewRow();
                regSettingRow.Setting_ID = (int)SettingEnum.LicenseType;
                regSettingRow.SettingValue = licenseType.ToString();
                regSettingRow.LicenseProfileInt_ID = 0;
                ds.RegSettingInt.Rows.Add(regSettingRow);

                int maxCount = 0;
                // Uses the field set by the TypeofBinfile call above, rather than the local
                // licenseType.
                if (typeOfBinfile == BinfileType.UserBinFile)
                {
                    maxCount = GetMaxUsers();
                    LicenseDS.PermissionIntRow permissionRow = (LicenseDS.PermissionIntRow)ds.PermissionInt.NewRow();
                    permissionRow.PermissionEntity_ID = (int)PermissionEntity.UserLicense;
                    permissionRow.Application_ID = 0;
                    permissionRow.Permission = 32;
                    ds.PermissionInt.Rows.Add(permissionRow);
                }
                else
                {
                    for (int i = 0; i < ds.Tables["EmployeeInt"].Rows.Count; i++)
                    {
                        // Only rows where GetEmployee left RegQuitted unset count, that is, rows
                        // not recognised as quitted.
                        if (ds.Tables["EmployeeInt"].Rows[i]["RegQuitted"] == System.DBNull.Value)
                        {
                            maxCount++;
                        }
                    }
                }
                AddMaxUserToDataset(maxCount, ref ds);

                return ds;
            }

            /// <summary>
            /// Decodes five characters at 65003 into a number. Int32 parsing allows the surrounding
            /// spaces that padding decodes to. A value above zero replaces glbMaxUsers. Zero or a
            /// negative value returns the previous field value, which is 0 on a new instance.
            /// Non-numeric text throws FormatException.
            /// </summary>
            private int GetMaxUsers()
            {
                string msbTemp = "";
                string msbTemp2 = "";
                msbTemp = varBin.Substring(65003, 5);
                msbTemp2 = "";
                for (int i = 0; i <= 4; i++)
                {
                    int colBokstav = Convert.ToInt32(msbTemp[i]);
                    colBokstav -= 5;
                    msbTemp2 += Convert.ToChar(colBokstav).ToString();
                }
                if (Convert.ToInt32(msbTemp2) > 0)
                {
                    this.glbMaxUsers = Convert.ToInt32(msbTemp2);
                }

                return this.glbMaxUsers;

            }            
            
            /// <summary>
            /// Shared writer for the MaxUsers setting. It adds exactly one row per call.
            /// </summary>
            private void AddMaxUserToDataset(int maxUsers, ref LicenseDS ds)
            {
                LicenseDS.RegSettingIntRow regSettingRow;

                regSettingRow = (LicenseDS.RegSettingIntRow)ds.RegSettingInt.NewRow();
                regSettingRow.Setting_ID = (int)SettingEnum.MaxUsers;
                regSettingRow.SettingValue = maxUsers.ToString();
                regSettingRow.LicenseProfileInt_ID = 0;
                ds.RegSettingInt.Rows.Add(regSettingRow);
            }

            /// <summary>
            /// Derives the MajorType setting from the same code character as GetBuild. Codes 2 and
            /// 6 give 2, and every other code, including 10 and 11 from F/G, gives 1. Any exception
            /// while reading or decoding also gives 1, so this step always writes a row.
            /// </summary>
            private LicenseDS GetMajorType(ref LicenseDS ds)
            {
                byte intAVersion = 0;
                LicenseDS.RegSettingIntRow regSettingRow;

                try
                {
                    string EekCod = "";
                    if (TypeofBinfile() == (int)BinfileType.SuperBinFile)
                    {
                        EekCod = varBin.Substring(152, 1);
                    }
                    else
                    {
                        EekCod = varBin.Substring(151, 1);
                    }
                    
                    // Convert.ToChar on a one-character string returns that character, so this is
                    // a plain comparison with the stored character before decoding.
                    if (System.Convert.ToChar(EekCod).ToString() == "F")
                    {
                        intAVersion = 10;
                    }
                    else if (System.Convert.ToChar(EekCod).ToString() == "G")
                    {
                        intAVersion = 11;
                    }
                    else
                    {
                        // Decodes the character by subtracting 5 and parses it as one digit. A
                        // non-digit throws FormatException, and the catch below turns that into 1.
                        intAVersion = Convert.ToByte((System.Convert.ToChar(Convert.ToInt32(EekCod[0]) - 5).ToString()));
                    }
                    switch (intAVersion)
                    {
                        case 1:
                            intAVersion = 1;
                            break;
                        case 2:
                            intAVersion = 2;
                            break;
                        case 6:
                            intAVersion = 2;
                            break;
                        default:
                            intAVersion = 1;
                            break;
                    }
                }
                catch (Exception)
                {
                    intAVersion = 1;
                }
                regSettingRow = null;
                regSettingRow = (LicenseDS.RegSettingIntRow)ds.RegSettingInt.NewRow();
                regSettingRow.Setting_ID = (int)SettingEnum.MajorType;
                regSettingRow.SettingValue = intAVersion.ToString();
                regSettingRow.LicenseProfileInt_ID = 0;
                ds.RegSettingInt.Rows.Add(regSettingRow);
                return ds;
            }

            private LicenseDS GetMinorType(ref LicenseDS ds)
            {
                // Only super files get a MinorType setting, always the Bas_Doktorn value. Other
                // layouts add nothing here.
                if (TypeofBinfile() == (int)BinfileType.SuperBinFile)
                {
                        LicenseDS.RegSettingIntRow regSettingRow;
                        regSettingRow = (LicenseDS.RegSettingIntRow)ds.RegSettingInt.NewRow();
                        regSettingRow.Setting_ID = (int)SettingEnum.MinorType;
                        regSettingRow.SettingValue = ((int)OpusMinor.Bas_Doktorn).ToString();
                        regSettingRow.LicenseProfileInt_ID = 0;
                        ds.RegSettingInt.Rows.Add(regSettingRow);
                }

                return ds;
            }


            /// <summary>
            /// Electronic invoice flag, read at 20504 for BinFile when the length is over 20504, or
            /// at 66002 for UserBinFile when the length is over 66002. A decoded '1' adds the
            /// permission with value 32.
            /// </summary>
            private LicenseDS GetElectronicSIInvoice(ref LicenseDS ds)
            {
                LicenseDS.PermissionIntRow permissionRow;

                string colTemp = "";
                int colBokstav = 0;
                if ((TypeofBinfile() == (int)BinfileType.BinFile) && (varBin.Length > 20504))
                {
                    colTemp = varBin.Substring(20504, 1);
                    colBokstav = Convert.ToInt32(colTemp[0]);
                    colBokstav -= 5;
                    if (colBokstav == 49)
                    {
                        permissionRow = (LicenseDS.PermissionIntRow)ds.PermissionInt.NewRow();
                        permissionRow.PermissionEntity_ID = (int)PermissionEntity.ElectronicSIInvoice;
                        permissionRow.Application_ID = 0;
                        permissionRow.Permission = 32;
                        ds.PermissionInt.Rows.Add(permissionRow);
                    }
                }
                if ((TypeofBinfile() == (int)BinfileType.UserBinFile) && (varBin.Length > 66002))
                {
                    colTemp = varBin.Substring(66002, 1);
                    colBokstav = Convert.ToInt32(colTemp[0]);
                    colBokstav -= 5;
                    if (colBokstav == 49)
                    {
                        permissionRow = (LicenseDS.PermissionIntRow)ds.PermissionInt.NewRow();
                        permissionRow.PermissionEntity_ID = (int)PermissionEntity.ElectronicSIInvoice;
                        permissionRow.Application_ID = 0;
                        permissionRow.Permission = 32;
                        ds.PermissionInt.Rows.Add(permissionRow);
                    }
                }

                return ds;
            }

            /// <summary>
            /// Adds the OpusEconomy permission when a flag character decodes to '1'. The flag is at
            /// 20505 for BinFile, and at 66003 for any string longer than 66003.
            /// </summary>
            private LicenseDS GetOpusEconomy(ref LicenseDS ds)
            {
                LicenseDS.PermissionIntRow permissionRow;

                string colTemp = "";
                int colBokstav = 0;
                if ((TypeofBinfile() == (int)BinfileType.BinFile) && (varBin.Length > 20505))
                {
                    colTemp = varBin.Substring(20505, 1);
                    colBokstav = Convert.ToInt32(colTemp[0]);
                    colBokstav -= 5;
                    if (colBokstav == 49)
                    {
                        permissionRow = (LicenseDS.PermissionIntRow)ds.PermissionInt.NewRow();
                        permissionRow.PermissionEntity_ID = (int)PermissionEntity.OpusEconomy;
                        permissionRow.Application_ID = 0;
                        permissionRow.Permission = 32;
                        ds.PermissionInt.Rows.Add(permissionRow);
                    }
                }
                // This test checks only the length, not the layout. Any file long enough is read
                // at 66003, and a BinFile that matches both tests gets two OpusEconomy rows.
                if (varBin.Length > 66003)
                {
                    colTemp = varBin.Substring(66003, 1);
                    colBokstav = Convert.ToInt32(colTemp[0]);
                    colBokstav -= 5;
                    if (colBokstav == 49)
                    {
                        permissionRow = (LicenseDS.PermissionIntRow)ds.PermissionInt.NewRow();
                        permissionRow.PermissionEntity_ID = (int)PermissionEntity.OpusEconomy;
                        permissionRow.Application_ID = 0;
                        permissionRow.Permission = 32;
                        ds.PermissionInt.Rows.Add(permissionRow);
                    }
                }

                return ds;
            }

            /// <summary>
            /// Grants announcement permissions from the database, not from varBin. A GlobalSettings
            /// row with kode 1 adds PostAnnouncement, and a row with kode 2 adds
            /// ReceiveAnnouncement.
            /// </summary>
            private LicenseDS GetAnnouncement(ref LicenseDS ds, MSSQLDM MSSQLDM)
            {
                LicenseDS.PermissionIntRow permissionRow;
                
                int noneInt = 0;
                string noneStr = "";
                string sqlQuery2 = "";
                sqlQuery2 = sqlQuery2 + "select * from GlobalSettings where [kode] = 1\n";
                // The ref int and string outputs of ExecuteSQLAdapter are received but not read.
                DataSet dSet = MSSQLDM.ExecuteSQLAdapter(sqlQuery2, ref noneInt, ref noneStr);
                // A null result, a missing table named "Table" or an empty result each leave the
                // permission out.
                if (dSet != null && dSet.Tables.Contains("Table") && dSet.Tables["Table"].Rows.Count != 0)
                {
                    permissionRow = (LicenseDS.PermissionIntRow)ds.PermissionInt.NewRow();
                    permissionRow.PermissionEntity_ID = (int)PermissionEntity.PostAnnouncement;
                    permissionRow.Application_ID = 0;
                    permissionRow.Permission = 32;
                    ds.PermissionInt.Rows.Add(permissionRow);
                }

                sqlQuery2 = "";
                sqlQuery2 = sqlQuery2 + "select * from GlobalSettings where [kode] = 2\n";
                dSet = MSSQLDM.ExecuteSQLAdapter(sqlQuery2, ref noneInt, ref noneStr);
                if (dSet != null && dSet.Tables.Contains("Table") && dSet.Tables["Table"].Rows.Count != 0)
                {
                    permissionRow = (LicenseDS.PermissionIntRow)ds.PermissionInt.NewRow();
                    permissionRow.PermissionEntity_ID = (int)PermissionEntity.ReceiveAnnouncement;
                    permissionRow.Application_ID = 0;
                    permissionRow.Permission = 32;
                    ds.PermissionInt.Rows.Add(permissionRow);
                }

                return ds;
            }

            /// <summary>
            /// Picks an employee type from keywords in the lower-cased title. The tests run in a
            /// fixed order and the first match wins, so "Specialisttandläkare" returns 1 through
            /// "tandl" before "spec" is tested. "Ortodontist" matches none of the earlier keywords
            /// and returns 6 through "ort". A title with no keyword, including an empty one,
            /// returns 1.
            /// </summary>
            private byte GetEmployeeType(string title)
            {

                string checkTitle = title.ToLower();

                // Tandlakaren
                if (checkTitle.IndexOf("tandl", 0) > -1)
                {
                    return 1;
                }
                if (checkTitle.IndexOf("tdl", 0) > -1)
                {
                    return 1;
                }
                if (checkTitle.IndexOf("vik", 0) > -1)
                {
                    return 1;
                }
                if (checkTitle.IndexOf("konsul", 0) > -1)
                {
                    return 1;
                }
                // Sköterskan
                if (checkTitle.IndexOf("sköt", 0) > -1)
                {
                    return 2;
                }
                if (checkTitle.IndexOf("tsk", 0) > -1)
                {
                    return 2;
                }
                if (checkTitle.IndexOf("hyg", 0) > -1)
                {
                    return 3;
                }
                // Receptionsen
                if (checkTitle.IndexOf("rec", 0) > -1)
                {
                    return 4;
                }
                // Kontoret
                if (checkTitle.IndexOf("adm", 0) > -1)
                {
                    return 5;
                }
                if (checkTitle.IndexOf("sekr", 0) > -1)
                {
                    return 5;
                }
                // Specialist
                if (checkTitle.IndexOf("spec", 0) > -1)
                {
                    return 6;
                }
                if (checkTitle.IndexOf("ort", 0) > -1)
                {
                    return 6;
                }
                if (checkTitle.IndexOf("dont", 0) > -1)
                {
                    return 6;
                }
                if (checkTitle.IndexOf("fys", 0) > -1)
                {
                    return 6;
                }
                if (checkTitle.IndexOf("prof", 0) > -1)
                {
                    return 6;
                }
                if (checkTitle.IndexOf("kir", 0) > -1)
                {
                    return 6;
                }
                if (checkTitle.IndexOf("doc", 0) > -1)
                {
                    return 6;
                }
                if (checkTitle.IndexOf("psyk", 0) > -1)
                {
                    return 6;
                }
                // Chefen
                if (checkTitle.IndexOf("chef", 0) > -1)
                {
                    return 7;
                }
                // Massören
                if (checkTitle.IndexOf("massör", 0) > -1)
                {
                    return 8;
                }

                // default 
                return 1;
            }

            /// <summary>
            /// Detects the quit marker "slut" anywhere in the text, in any letter case. For
            /// example, "Slutat" and "sluttet" both return true.
            /// </summary>
            private bool Quitted(string title)
            {
                if (title.ToLower().IndexOf("slut", 0) > -1)
                {
                    return true;
                }

                return false;
            }

            /// <summary>
            /// Extracts a quit date from the last name and removes quit markers from both strings.
            /// Letters and punctuation are trimmed from the ends of the last name. The digit-led
            /// rest, if longer than 5 characters and containing '.' or '-', is taken as the date
            /// and reordered into year-month-day before parsing. With no date found, today's date
            /// is used. An unparsable result gives 1994-01-01. Any exception returns today's date,
            /// and the ref strings are then left unchanged.
            /// </summary>
            private DateTime GetRegQuitted(ref string title, ref string lastName)
            {
                string normDate;
                string DateAlt;
                string toRemove;
                string lastNameOper;
                string restCharToRemove;
                string clearlastName;
                DateTime auxDate;

                try
                {
                    normDate = "";
                    DateAlt = "";
                    toRemove = "";
                    lastNameOper = "";
                    restCharToRemove = "";
                    clearlastName = "";

                    toRemove = title;
                    lastNameOper = lastName;
                    restCharToRemove = "abcdefghijklmnopqrstuüvwxyzåäöABCDEFGHIJKLMNOPQRSTUÜVWXYZÅÄÖæøÆØ, '*-./";
                    // Trims only from both ends and stops at the first character outside the set,
                    // so digits and inner dots survive. For example, "Name slutat 12.03.98"
                    // becomes "12.03.98".
                    clearlastName = lastNameOper.Trim(restCharToRemove.ToCharArray());

                    // DateAlt is set only here, so after this check it is either empty or at least
                    // 6 characters long.
                    if (clearlastName.Length > 5)
                    {
                        if (clearlastName.IndexOf(".", 0) > -1 || clearlastName.IndexOf("-", 0) > -1)
                        {
                            DateAlt = clearlastName;
                        }
                    }

                    // Keeps the last 10, 8 or 6 characters, so a longer leftover is cut down to
                    // its trailing date-sized part.
                    if (DateAlt.Length >= 10)
                    {
                        DateAlt = DateAlt.Substring((DateAlt.Length - 10), 10);
                    }
                    else if (DateAlt.Length >= 8)
                    {
                        DateAlt = DateAlt.Substring((DateAlt.Length - 8), 8);
                    }
                    else if (DateAlt.Length >= 6)
                    {
                        DateAlt = DateAlt.Substring((DateAlt.Length - 6), 6);
                    }
                    else
                    {
                        // Only the empty case can reach this branch. Today's date is formatted in
                        // the current culture, so its separators decide which branch below handles
                        // it.
                        if (DateAlt.Length == 0)
                        {
                            DateAlt = Convert.ToString(DateTime.Today);
                        }
                    }

                    normDate = DateAlt;

                    // Dotted dates are read as day.month.year: "dd.MM.yyyy" when the length is
                    // over 8, otherwise "dd.MM.yy". For example, "12.03.98" becomes "98-03-12". A
                    // 6-character dotted value makes Substring(6,2) throw, and the catch returns
                    // today's date.
                    if (normDate.IndexOf(".", 0) > -1)
                    {
                        if (normDate.Length > 8)
                        {
                            normDate = normDate.Substring(6, 4) + "-" + normDate.Substring(3, 2) + "-" + normDate.Substring(0, 2);
                        }
                        else
                        {
                            normDate = normDate.Substring(6, 2) + "-" + normDate.Substring(3, 2) + "-" + normDate.Substring(0, 2);
                        }
                    }
                    else if (normDate.IndexOf("-", 0) <= -1)
                    {
                        // Values with neither '.' nor '-' are read as ddMMyyyy or ddMMyy. For
                        // example, "120398" becomes "98-03-12". Any other length gives 1994-01-01.
                        // Values that contain '-' but no '.' go to TryParse unchanged.
                        if (normDate.Length == 8)
                        {
                            normDate = normDate.Substring(4, 4) + "-" + normDate.Substring(2, 2) + "-" + normDate.Substring(0, 2);
                        }
                        else if (normDate.Length == 6)
                        {
                            normDate = normDate.Substring(4, 2) + "-" + normDate.Substring(2, 2) + "-" + normDate.Substring(0, 2);
                        }
                        else
                        {
                            auxDate = new DateTime(1994, 1, 1);
                            normDate = auxDate.ToString("yyyy-MM-dd");
                        }
                    }

                    // These replacements are case-sensitive and cover only the listed spellings.
                    // Any other casing of the marker stays in the title.
                    toRemove = toRemove.Replace("Slutat", "");
                    toRemove = toRemove.Replace("slutat", "");
                    toRemove = toRemove.Replace("*", "");
                    toRemove = toRemove.Replace("Sluttet", "");
                    toRemove = toRemove.Replace("sluttet", "");
                    // Removes the found date text from the last name. When DateAlt holds today's
                    // date string, it normally does not occur in the name, so the name stays as
                    // trimmed input.
                    if (DateAlt != "")
                    {
                        lastNameOper = lastNameOper.Replace(DateAlt, "");
                    }

                    title = toRemove;
                    lastName = lastNameOper;

                    // DateTime.TryParse uses the current culture. A string it rejects, for example
                    // one with month 13, falls back to 1994-01-01.
                    if (DateTime.TryParse(normDate, out auxDate))
                    {
                        return auxDate;
                    }
                    else
                    {
                        return new DateTime(1994, 1, 1);
                    }
                }
                catch
                {
                    return DateTime.Today;
                }

            }

            /// <summary>
            /// Reads the whole file with Encoding.Default. The decoded character codes depend on
            /// that encoding, so another encoding would change every field value. Returns whether
            /// any text was read.
            /// </summary>
            private bool ReadBinFromFile(string longFileName)
            {
                varBin = "";
                Encoding encode = Encoding.Default;
                StreamReader cadena = new StreamReader(longFileName, encode);
                varBin = cadena.ReadToEnd();

                if (varBin.Length > 0)
                    return true;
                else
                    return false;
            }

            /// <summary>
            /// These numeric values are what TypeofBinfile returns and what GetLicenseType writes
            /// as the LicenseType setting.
            /// </summary>
            public enum BinfileType
            {
                BinFile = 0,
                UserBinFile = 1,
                SuperBinFile = 2
            }

            /// <summary>
            /// Decodes the character at 153 as one digit, which throws FormatException if it is not
            /// a digit. A value of 2 means a super file. Otherwise, a length other than 45137 or
            /// 45138 and over 21000 leads to the flag at 65002: decoded '1' means a user file, and
            /// anything else means BinFile. Lengths from 21001 to 65002 that reach that read make
            /// Substring throw.
            /// </summary>
            public int TypeofBinfile()
            {
                string colBokstavString = "";
                int colBokstav = Convert.ToInt32(varBin.Substring(153, 1)[0]);
                colBokstav -= 5;
                colBokstavString = colBokstavString + Convert.ToChar(colBokstav).ToString();
                byte varTemp = Convert.ToByte(colBokstavString);

                if (varTemp == 2)
                {//SuperbinFile
                    this.typeOfBinfile = BinfileType.SuperBinFile;
                    return 2;
                }

                if (varBin.Length != 45137 && varBin.Length != 45138 && varBin.Length > 21000)
                {

                    string msb = varBin.Substring(65002, 1);
                    // Compares the flag's code minus 5 with the code of '1' (49). For example, a
                    // stored '6' (54) marks a user file.
                    colBokstav = (int)'1';
                    if (msb[0] - 5 == colBokstav)
                    {
                        this.typeOfBinfile = BinfileType.UserBinFile;
                        return 1;
                    }
                    else
                    {
                        this.typeOfBinfile = BinfileType.BinFile;
                        return 0;
                    }
                }
                else
                {
                    // Returns 0 without assigning typeOfBinfile, so GetLicenseType sees the value
                    // from an earlier call, or BinFile on a new instance.
                    return 0;
                }
            }
        #endregion Methods
    }
}
