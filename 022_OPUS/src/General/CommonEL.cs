using System;
using System.Linq;
using System.Text;
using System.Net.Mail;
using System.Security.Cryptography;
using System.IO;
using System.Data;
using System.Globalization;
using System.Data.OleDb;
using OPUS.Main;

namespace OPUS.General
{
    #region Email Helpers

    public class OpusEmailClass
    {
        public int ID { get; set; }
        public MailMessage MailMessage { get; set; }
        public EmailExtraInfo ExtraInfo { get; set; }
        public DateTime Created { get; set; }
        public Email_Status Status { get; set; }

    }

    public class EmailExtraInfo
    {
        public Email_Type Type { get; set; }
        public int? CustomerID { get; set; }
        public int BusinessID { get; set; }
        public int EmployeeID { get; set; }
        public String EmployeeName { get; set; }
        public int UserID { get; set; }
        public long BookingID { get; set; }
    }

    #endregion

    public class Cryptography
    {
        /// <summary>
        /// This class encrypts and decrypts data using the DESCryptoServiceProvider provider.
        /// 
        /// STATICS
        /// The key and IV are held as static fields and are assigned to the provider created in the constructor.
        /// </summary>
        #region Properties

        private DESCryptoServiceProvider provider;
        private static byte[] Key = new byte[] { 0x01, 0x02, 0x03, 0x04, 0x05, 0x06, 0x07, 0x08 };
        private static byte[] IV = new byte[] { 0x08, 0x07, 0x06, 0x05, 0x04, 0x03, 0x02, 0x01 };

        #endregion

        /// <summary>
        /// This is the constructor
        /// 
        /// It creates and initializes the provider class and assigns key and IV.
        /// </summary>
        public Cryptography()
        {
            //Create new DESCryptoServiceProvider
            provider = new DESCryptoServiceProvider();

            //Set the key and iv value to the provider
            provider.Key = (byte[])Cryptography.Key.Clone();
            provider.IV = (byte[])Cryptography.IV.Clone();
        }

        /// <summary>
        /// This function takes a string and returns it encrypted as a string using BASE64 encoding.
        /// EncryptToBytes return a Byte array which is Base64 encoded and converted to a string.
        /// As such it can safely be transmitted and recomstructed as expected using the Cryptography.DecryptToString method.
        /// 
        /// NOTE: EncryptToBytes uses UNICODE encoding. This is UTF-16 encoded, so a character can be up to 2 bytes long.
        /// This function uses the static Encoding.Unicode class.
        /// </summary>
        /// <param name="original">String to be encrypted</param>
        /// <returns>Encrypted string</returns>
        public string EncryptToString(string original)
        {
            return Convert.ToBase64String(this.EncryptToBytes(original));
        }

        /// <summary>
        /// This function takes a string and returns it encrypted as a Byte array using the DES provider.
        /// Return array can be converted back to an understandable string using the Cryptography.DecryptToBytes function.
        /// <para/>
        /// NOTE: EncryptToBytes uses UNICODE encoding. This is UTF-16 encoded, so a character can be up to 2 bytes long.
        /// This function uses the static Encoding.Unicode class.
        /// </summary>
        /// <param name="original">String to be encrypted</param>
        /// <returns>Encrypted byte array</returns>
        public byte[] EncryptToBytes(string original)
        {
            //Declare byte array to hold encrypted value.
            byte[] encryptedArray = null;

            //Get the byte array of the unencrypted string
            //UNICODE Encoding is a Utf-16 encoding format, meaning there is 2 bytes pr. character.
            byte[] originalArray = System.Text.Encoding.Unicode.GetBytes(original);

            //Create a memory stream
            MemoryStream mStream = new MemoryStream();

            //Create encryptor from provider
            ICryptoTransform encryptor = this.provider.CreateEncryptor();

            //Initialize the crypo stream with
            //mStream as its target data stream
            //myEncryptor as its encryption transform, and
            //CryptoStreamMode.Write as its Mode.
            CryptoStream encryptStream = new CryptoStream(mStream, encryptor, CryptoStreamMode.Write);

            //Encrypt array to encryption stream
            encryptStream.Write(originalArray, 0, originalArray.Length);

            //Flush final block
            encryptStream.FlushFinalBlock();

            //Set encrypted array
            encryptedArray = mStream.ToArray();

            //Close streams
            mStream.Close();
            encryptStream.Close();

            //Return encrypted array
            return encryptedArray;
        }


        /// <summary>
        /// This function takes a Base64 encoded BYTE array.
        /// This function uses the static Encoding.Unicode class.
        /// </summary>
        /// <param name="original"></param>
        /// <returns></returns>
        public string DecryptToString(string original)
        {

            //The incoming string has been encrypted using the Cryptography.EncryptToBytes function.
            //These is then Base64 encoded by the Cryptography.EncryptToString method, before being converted to a string.
            //We must reverse theses steps to obtain the same EncryptToBytes array of orignial, prior to decryption.

            byte[] bytes = this.DecryptToBytes(original);

            //UNICODE Encoding is a Utf-16 encoding format, meaning there is 2 bytes pr. character.
            return Encoding.Unicode.GetString(bytes);
        }


        /// <summary>
        /// This function decrypts an encrypted byte array to a UNICODE (Utf-16) string.
        /// This function uses the static Encoding.Unicode class.
        /// </summary>
        /// <param name="originalArray"></param>
        /// <returns></returns>
        public string DecryptToString(byte[] originalArray)
        {
            //UNICODE Encoding is a Utf-16 encoding format, meaning there is 2 bytes pr. character.
            return Encoding.Unicode.GetString(this.DecryptToBytes(originalArray));
        }


        /// <summary>
        /// This functions decrypts an encrypted / encoded string and returns the decrypted Byte array value.
        /// 
        /// This function uses the Convert.FromBase64String function to decode the input string.
        /// The passed string must therefore be encoded in this format.
        /// Afterwards it is sent to the DecryptToBytes(byte[] originalArray) function.
        /// </summary>
        /// <param name="original"></param>
        /// <returns></returns>
        public byte[] DecryptToBytes(string original)
        {
            //The incoming string has been encrypted using the Cryptography.EncryptToBytes function.
            //These is then Base64 encoded by the Cryptography.EncryptToString method, before being converted to a string.
            //We must reverse theses steps to obtain the same EncryptToBytes array of orignial, prior to decryption.
            byte[] bytes = Convert.FromBase64String(original);

            return this.DecryptToBytes(bytes);
        }

        /// <summary>
        /// Decryption function that takes an 'EncryptToByte' type decrypted byte array and returns a decrypted byte array.
        /// This function does the actual decryption.
        /// </summary>
        /// <param name="originalArray"></param>
        /// <returns></returns>
        public byte[] DecryptToBytes(byte[] originalArray)
        {
            //Create ByteArray for decryption results
            byte[] decryptedArray = null;

            //To use a DES provider it is necesseary to pass it an CryptoStream
            MemoryStream dStream = null;
            CryptoStream decryptStream = null;

            try
            {
                //Create transformer
                ICryptoTransform decryptor = this.provider.CreateDecryptor();

                //Instantiate decryption memory stream
                dStream = new MemoryStream();

                //Initialize the crypo stream with
                //mStream as its target data stream
                //myDecryptor as its decryption transform, and
                //CryptoStreamMode.Write as its Mode.
                decryptStream = new CryptoStream(dStream, decryptor, CryptoStreamMode.Write);

                //Write the descripted array to the stream
                decryptStream.Write(originalArray, 0, originalArray.Length);

                //Flush the final block
                decryptStream.FlushFinalBlock();

                //Set array withb stream result
                decryptedArray = dStream.ToArray();
            }
            catch (NotSupportedException ex_NotSupportedEx)
            {
                throw ex_NotSupportedEx;
            }
            catch (ArgumentOutOfRangeException ex_ArgumentOutOfRangeEx)
            {
                throw ex_ArgumentOutOfRangeEx;
            }
            catch (ArgumentException ex_ArgumentEx)
            {
                throw ex_ArgumentEx;
            }
            catch (CryptographicException ex_CryptographicEx)
            {
                throw ex_CryptographicEx;
            }
            catch (Exception ex_Exception)
            {
                throw ex_Exception;
            }
            finally
            {
                // Close the streams.
                if (decryptStream != null) decryptStream.Close();
                if (dStream != null) dStream.Close();
            }


            //Return decrypted byte array
            return decryptedArray;
        }

    }

    public class DBFunctions
    {

        #region Constructor

        /// <summary>
        /// Constructor
        /// </summary>
        public DBFunctions()
        {

        }

        #endregion

        #region Functions

        /// <summary>
        /// Checks if a SQL value is NULL and if it is it will return the text NULL 
        /// making it a SQL NULL value. This is used when building SQL statements 
        /// in functions when editing or inserting rows into the database.
        /// </summary>
        /// <param name="field">Fields value</param>
        /// <returns>"NULL" else value of field</returns>
        public static string DBNullToSQLNull(object field)
        {
            if (field is System.DBNull)
            {
                return "NULL";
            }

            return field.ToString();
        }

        /// <summary>
        /// Converts a DateTime object to an SQL date string (M/D/YYYY + ' ' + HH:MM:SS.xxx)
        /// </summary>
        /// <param name="Date">DateTime object to be converted</param>
        /// <returns>String of DateTime object</returns>
        [Obsolete("Add reference to OPUS.BusinessLogic.Extensions and use DateTime.ToSQLDate instead")]
        public static string SQLDate(DateTime date)
        {
            //Year
            string year = Convert.ToString(date.Year);

            //Month
            string month = Convert.ToString(date.Month);

            //Day
            string day = Convert.ToString(date.Day);

            //Date
            string sDate = month + "/" + day + "/" + year;

            //Time
            string time;
            string hour = Convert.ToString(date.Hour);
            string minute = Convert.ToString(date.Minute);
            string second = Convert.ToString(date.Second);
            string milisec = Convert.ToString(date.Millisecond);

            //Add zero padding to all less than 2 numbers
            hour = hour.PadLeft(2, Char.Parse("0"));
            minute = minute.PadLeft(2, Char.Parse("0"));
            second = second.PadLeft(2, Char.Parse("0"));

            //Add zero padding to milisec
            milisec = milisec.PadLeft(3, Char.Parse("0"));

            time = hour + ":" + minute + ":" + second + "." + milisec;

            //Return date and time
            return sDate + " " + time;
        }

        /// <summary>
        /// Retrieves the short date portion of a DateTime object
        /// </summary>
        /// <param name="Date">DateTime object to be converted</param>
        /// <returns>String of short date portion (only day, month and year)</returns>
        [Obsolete("Add reference to OPUS.BusinessLogic.Extensions and use DateTime.ToSQLDateShort instead")]
        public static string SQLDateShort(DateTime date)
        {
            //Year
            string year = Convert.ToString(date.Year);

            //Month
            string month = Convert.ToString(date.Month);

            //Day
            string day = Convert.ToString(date.Day);

            //Return date
            return month + "/" + day + "/" + year;
        }

        public static void FillAccessTable(DataSet dataSet, string accessDBPath, string table, bool setAdded)
        {
            DBFunctions.FillAccessTable(dataSet, accessDBPath, table, "", setAdded);
        }

        public static void FillAccessTable(DataSet dataSet, string accessDBPath, string table, string sqlWhere, bool setAdded)
        {
            OleDbConnection conn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + accessDBPath);

            
            OleDbDataAdapter adapter = new OleDbDataAdapter();
            adapter.SelectCommand = new OleDbCommand("Select * from " + table + " " + sqlWhere, conn);
            adapter.SelectCommand.CommandType = CommandType.Text;
            adapter.SelectCommand.CommandTimeout = 120;            
            adapter.TableMappings.Add("Table", table);
            
            adapter.Fill(dataSet);

            // If set table rows to set Added
            if (setAdded)
            {
                foreach (DataRow dr in dataSet.Tables[table].Rows)
                {
                    dr.SetAdded();
                }
            }
        }

        public static bool ColumnEqual(object A, object B)
        {

            // Compares two values to see if they are equal. Also compares DBNULL.Value. 
            // Note : If your DataTable contains object fields, then you must extend this 
            if (A == DBNull.Value)
            {
                if (B == DBNull.Value)
                {
                    return true; // both are DBNull.Value 
                }
                else
                {
                    return false; // A is DBNull.Value 
                }
            }
            else //  A is not DBNull.Value 
            {
                if (B == DBNull.Value)
                {
                    return false; // B is DBNull.Value 
                }
                else
                {
                    return (A.Equals(B)); // value_1.Equals(value_2) is the prefered method 
                }
            }
        }

        [Obsolete("Not referenced")]
        public static DataTable SelectDistinct(string TableName, DataTable SourceTable, string sortField, string filter)
        {
            DataTable dt = SourceTable.Clone();
            object lastValue = null;

            foreach (DataRow dr in SourceTable.Select(filter, sortField))
            {
                if (lastValue == null || !(ColumnEqual(lastValue, dr[sortField])))
                {
                    lastValue = dr[sortField];
                    dt.ImportRow(dr);
                }
            }
            return dt;
        }


        [Obsolete("Not referenced")]
        public static DataTable SelectDistinct(string TableName, DataTable SourceTable, string sortField, string sortSecondField, string filter)
        {
            DataTable dt = SourceTable.Clone();
            object lastValue = null;

            foreach (DataRow dr in SourceTable.Select(filter, sortField + ", " + sortSecondField))
            {
                if (lastValue == null || !(ColumnEqual(lastValue, dr[sortField])))
                {
                    lastValue = dr[sortField];
                    dt.ImportRow(dr);
                }
            }
            return dt;
        }

        [Obsolete("Not referenced")]
        public static DataTable CloneWithFilter(string TableName, DataTable SourceTable, string filter)
        {
            DataTable dt = SourceTable.Clone();

            foreach (DataRow dr in SourceTable.Select(filter))
            {
                dt.ImportRow(dr);
            }
            return dt;
        }

        #endregion

    }

    public abstract class OpusConvertDBNull
    {

        #region Convert DBNull to empty values

        /// <summary>
        /// NULLtoBoolean() Converts an object containing a null value  
        /// with the DBNull keyword to a false boolean. 
        /// </summary>
        /// <param name="dataValue"></param>
        /// <returns></returns>
        public static bool NullToBool(object dataValue)
        {
            bool retVal = false;

            if (dataValue != DBNull.Value)
            {
                retVal = (Convert.ToBoolean(dataValue));
            }
            return retVal;
        }


        public static byte NullToByte(object dataValue)
        {
            byte retVal = 0;

            if (dataValue != DBNull.Value)
            {
                if (dataValue.ToString() != "")
                {
                    retVal = (Convert.ToByte(dataValue));
                }
            }
            return retVal;
        }

        /// <summary>
        /// NULLtoInt() Converts an object containing a null value  
        /// with the DBNull keyword to a zero integer. 
        /// </summary>
        /// <param name="dataValue"></param>
        /// <returns></returns>
        public static int NullToInt(object dataValue)
        {
            int retVal = 0;

            if (dataValue != DBNull.Value)
            {
                if (dataValue.ToString() != "")
                {
                    retVal = Convert.ToInt32(dataValue);
                }

            }
            return retVal;
        }

        public static Guid NullToGuid(object dataValue)
        {
            Guid retVal = Guid.Empty;

            if (dataValue != DBNull.Value)
            {
                retVal = Guid.Parse(dataValue.ToString());
            }
            return retVal;
        }

        /// <summary>
        /// NULLtoDecimal() Converts an object containing a null value  
        /// with the DBNull keyword to a zero decimal 
        /// </summary>
        /// <param name="dataValue"></param>
        /// <returns></returns>
        public static decimal NullToDecimal(object dataValue)
        {
            decimal retVal = 0;

            if (dataValue != DBNull.Value)
            {
                retVal = (Convert.ToDecimal(dataValue));
            }
            return retVal;
        }

        /// <summary>
        /// NULLtoDouble() Converts an object containing a null value  
        /// with the DBNull keyword to a zero double. 
        /// </summary>
        /// <param name="dataValue"></param>
        /// <returns></returns>
        public static double NullToDouble(object dataValue)
        {
            double retVal = 0;

            if (dataValue != DBNull.Value)
            {
                retVal = (Convert.ToDouble(dataValue));
            }

            return retVal;
        }

        /// <summary>
        /// NULLtoString() Converts an object containing a null value  
        /// with the DBNull keyword to an empty string 
        /// </summary>
        public static string NullToString(object dataValue)
        {
            string retVal = "";

            if (dataValue != null)
            {
                if (dataValue != DBNull.Value)
                {
                    retVal = dataValue.ToString();
                }
            }

            return retVal;
        }

        /// <summary>
        /// NULLtoByteArray() Converts an object containing a null value  
        /// with the DBNull keyword to an empty byte array 
        /// </summary>
        /// <param name="dataValue"></param>
        /// <returns></returns>
        public static byte[] NullToByteArray(object dataValue)
        {
            if (dataValue == DBNull.Value)
            {
                return new byte[0];
            }
            else
            {
                return (byte[])dataValue;
            }
        }

        /// <summary>
        /// NULLtoDate Converts an object containing a null value  
        /// with the DBNull keyword to a zero date (01/01/0001)
        /// </summary>
        /// <param name="dataValue"></param>
        /// <returns></returns>
        public static DateTime NullToDate(object dataValue)
        {
            if (dataValue == DBNull.Value) return new DateTime(); else return Convert.ToDateTime(dataValue, (new CultureInfo("en-US")));
        }

        public static DateTime NullToDateLocal(object dataValue)
        {
            if (dataValue == DBNull.Value) return new DateTime(); else return Convert.ToDateTime(dataValue);
        }

        /// <summary>
        /// NULLtoShort() Converts an object containing a null value  
        /// with the DBNull keyword to a zero integer. 
        /// </summary>
        /// <param name="dataValue"></param>
        /// <returns></returns>
        public static short NullToShort(object dataValue)
        {
            short retVal = 0;

            if (dataValue != DBNull.Value)
            {
                retVal = Convert.ToInt16(dataValue);
            }

            return retVal;
        }

        #endregion

        #region Convert empty values to DBNull

        /// <summary>
        /// BooltoNull() Converts a false boolean to a Dbnull object (an eligible value for a sql parameter). 
        /// </summary>
        /// <param name="dataValue"></param>
        /// <returns></returns>
        public static object BoolToNull(bool dataValue)
        {
            if (dataValue == false)
            {
                return DBNull.Value;
            }
            else
            {
                return Convert.ToBoolean(dataValue);
            }
        }

        /// <summary>
        /// NULLtoInt() Converts a zero integer to a Dbnull object. 
        /// </summary>
        /// <param name="dataValue"></param>
        /// <returns></returns>
        public static object IntToNull(int dataValue)
        {
            if (dataValue == 0)
            {
                return DBNull.Value;
            }
            else
            {
                return Convert.ToInt32(dataValue);
            }
        }

        /// <summary>
        /// NULLtoString() Converts an empty string into the DBNull keyword 
        /// </summary>
        public static object StringToNull(string dataValue)
        {
            if (dataValue == "")
            {
                return DBNull.Value;
            }
            else
            {
                return dataValue.ToString();
            }
        }

        /// <summary>
        /// NULLtoByteArray() Converts a empty byte array  
        /// with the DBNull keyword to an empty byte array  
        /// Returns byte of binary string
        /// </summary>
        /// <param name="dataValue"></param>
        /// <returns></returns>
        public static object ByteArrayToNull(object dataValue)
        {
            if (dataValue == null)
            {
                return DBNull.Value;
            }
            else
            {
                return (byte[])dataValue;
            }
        }

        /// <summary>
        /// NULLtoDate() Converts a zero date to the DBNull keyword 
        /// </summary>
        public static object DateToNull(DateTime dataValue)
        {
            if (dataValue == new DateTime())
            {
                return DBNull.Value;
            }
            else
            {
                return Convert.ToDateTime(dataValue, (new CultureInfo("en-US")));
            }

        }

        /// <summary>
        /// NULLtoShort() Converts a zero integer to the DBNull keyword 
        /// </summary>
        public static object ShortToNull(short dataValue)
        {
            if (dataValue == 0)
            {
                return DBNull.Value;
            }
            else
            {
                return Convert.ToInt16(dataValue);
            }
        }
        #endregion
    }
}
