/*
 * Wraps one office DataRow in _dr and exposes its ID and name.
 */
using System;
using OPUS.General;
using System.Data;


namespace OPUS.Data.Main
{
    /// <summary>
    /// Summary description for OfficeBase
    /// </summary>
    public class OfficeBase
    {
        private DataRow _dr;

        protected OfficeBase() : this(null)
        {
        }
        public OfficeBase(DataRow dr)
        {
            _dr = dr;
        }

        //Integer
        public int OfficeID
        {
            get
            {
                int returnValue = 0;
                // Without a row the ID is -1 rather than 0. With a row the column is cast
                // directly, so a DBNull value throws InvalidCastException.
                if (_dr != null)
                    returnValue = (int)(_dr["OfficeID"]);
                else
                    returnValue = -1;

                return returnValue;
            }
        }


        //String
        public String OfficeName
        {
            get
            {
                if (_dr != null)
                    return OpusConvertDBNull.NullToString(_dr["OfficeName"]);
                else
                    return "";
            }
            set
            {
                // No null check: assigning on an instance built without a row throws
                // NullReferenceException.
                _dr["OfficeName"] = value;
            }
        }
    }
}
