/*
 * Wraps one DataRow describing an actor and exposes its columns as typed properties. Each getter
 * reads straight from the row and each setter writes straight back, so the properties keep no
 * copies and changes show up in the DataTable at once. When no row is attached, getters fall back
 * to an empty string, 0, false, a default DateTime or ActorType.None. Several also fall back when
 * the row is newly Added or the cell is DBNull. FullAddress is built from four of the string
 * properties.
 */
using System;
using System.Data;

namespace OPUS.Data.Main
{
	public abstract class Actor
	{
        /// <summary>
        /// Leaves the row null, so getters return their defaults until drActor is assigned. Setters
        /// other than ActorType's need a row to be assigned first.
        /// </summary>
        protected Actor()
        { }

		public Actor(DataRow dr)
		{
			_dr = dr;
		}

        #region Public properties

		/// <summary>
		/// Swapping the row here retargets every property at once, since none of them caches a
		/// value.
		/// </summary>
		public DataRow drActor
		{
			get { return _dr;}
			set { _dr = value;}
		}

		public string Address1
		{
			// A DBNull cell also reads as an empty string, because DBNull.ToString() returns one.
			get { return (_dr == null) ? "" : _dr["Address1"].ToString();}
			set { _dr["Address1"] = value;}
		}

        /// <summary>
        /// Joins the non-empty parts with CRLF. For example, Address1 "Main St 1", no Address2,
        /// PostalCode "0150" and City "Drabevik" give "Main St 1\r\n0150 Drabevik". A separator is added
        /// only when something precedes it, so the result never starts with CRLF.
        /// </summary>
        public string FullAddress
        {
            get
            {
                string address = "";

                if (this.Address1 != "")
                    address = this.Address1;

                if (this.Address2 != "")
                    address = address + (address == "" ? "" : "\r\n") + this.Address2;

                // City follows the postal code on the same line after a space. Without a postal
                // code, City takes its own line, e.g. Address1 "A" and City "B" give "A\r\nB".
                if (this.PostalCode != "")
                {
                    address = address + (address == "" ? "" : "\r\n") + this.PostalCode;
                    if (this.City != "")
                        address = address + " " + this.City;
                }
                else if (this.City != "")
                {
                    address = address + (address == "" ? "" : "\r\n") + this.City;
                }

                address.TrimStart('\r', '\n');

                return address;
            }
        }

		public string PostalCode
		{
			get { return (_dr == null) ? "" : _dr["PostalCode"].ToString();}
			set { _dr["PostalCode"] = value;}
		}

		public string City
		{
			get { return (_dr == null) ? "" : _dr["City"].ToString();}
			set { _dr["City"] = value;}

		}

		public string Address2
		{
			get { return (_dr == null) ? "" : _dr["Address2"].ToString();}
			set { _dr["Address2"] = value;}

		}

		public int ActorID
		{
			// A row in the Added state reads as 0 whatever ActorID holds. Otherwise the cell is
			// unboxed as int, so it must not be DBNull.
			get { return (_dr == null) ? 0 : ( (_dr.RowState != DataRowState.Added) ? (int)_dr["ActorID"] : 0) ;}
			set { _dr["ActorID"] = value;}

		}

		public virtual OPUS.Data.Main.ActorType ActorType
		{
            // Both a missing row and a DBNull cell read as ActorType.None.
            get { return (_dr == null) ? ActorType.None : ((_dr["ActorType"] == System.DBNull.Value) ? ActorType.None : (ActorType)_dr["ActorType"]); }
			set 
            { 
                // Unlike the other setters, a write with no row attached is ignored instead of
                // reaching the row indexer.
                if(_dr != null) 
                    _dr["ActorType"] = value; 
            }
		}

		public byte[] TS_Actor
		{
            // Reads the TS_MainActor column, not TS_Actor, and unboxes it as byte[].
            get { return (_dr == null) ? null : (byte[])_dr["TS_MainActor"]; }
			set { _dr["TS_MainActor"] = value;}
		}

        public bool Active
        {
            // Unboxed directly, so whenever a row is attached the Active cell must hold a bool
            // rather than DBNull.
            get { return (_dr == null) ? false : (bool)_dr["Active"]; }
            set { _dr["Active"] = value; }
        }

        public DateTime RegDate
        {
            // With no row this is DateTime.MinValue, the value of new DateTime().
            get { return (_dr == null) ? new DateTime() : (DateTime)_dr["RegDate"]; }
            set { _dr["RegDate"] = value; }
        }

        public DateTime RevDate
        {
            get { return (_dr == null) ? new DateTime() : (DateTime)_dr["RevDate"]; }
            set { _dr["RevDate"] = value; }
        }

        public string Notes
        {
            get { return (_dr == null) ? "" : _dr["Notes"].ToString(); }
            set { _dr["Notes"] = value; }
        }

        public string Email
        {
            get { return (_dr == null) ? "" : _dr["Email"].ToString(); }
            set { _dr["Email"] = value; }
        }

        public string PhoneHome
        {
            // The four phone properties map to the Home, Work, Fax and Mobile columns. They read
            // as an empty string for Added rows, even after a value has been set on them.
            get { return (_dr == null) ? "" : (_dr.RowState != DataRowState.Added) ? _dr["Home"].ToString() : ""; }
            set { _dr["Home"] = value; }
        }
        public string PhoneWork
        {
            get { return (_dr == null) ? "" : (_dr.RowState != DataRowState.Added) ?_dr["Work"].ToString() :""; }
            set { _dr["Work"] = value; }
        }
        public string PhoneFax
        {
            get { return (_dr == null) ? "" : (_dr.RowState != DataRowState.Added) ?_dr["Fax"].ToString() : ""; }
            set { _dr["Fax"] = value; }
        }
        public string PhoneMobile
        {
            get { return (_dr == null) ? "" : (_dr.RowState != DataRowState.Added) ? _dr["Mobile"].ToString() : ""; }
            set { _dr["Mobile"] = value; }
        }

        public bool AddressDiffer
        {
            // DBNull reads as false; otherwise the stored value is returned.
            get { return (drActor == null) ? false : (drActor["AddressDiffer"] == System.DBNull.Value) ? false : (bool)drActor["AddressDiffer"]; }
            set {_dr["AddressDiffer"] = value;     }
        }

        public int ParentalResponsibilityType
        {
            get 
            {
                if (_dr == null)
                    return 0;

                else
                {
                    // Unboxed as int, so a DBNull cell cannot be read here; only a missing row
                    // yields 0.
                    return (int)_dr["ParentalResponsibilityType"];
                }
            }
            set { _dr["ParentalResponsibilityType"] = value; }
        }

        #endregion
       
        #region Private members

		private DataRow _dr;

        protected Address _address1;
        protected string _address2;

		protected string _displayedName = "";

        #endregion
    }
}
