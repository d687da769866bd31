/*
 * Holds a postal address as six strings, set through properties or read once from a DataRow in the
 * constructor, with a missing row or DBNull becoming "". Two read-only properties join only the
 * non-empty parts: PostalCodeCity puts postal code and city on one line, and FullAddress stacks
 * the address lines, that pair and the region with CRLF breaks.
 */
using System;
using System.Data;

namespace OPUS.Data.Main
{
	public class Address
	{
		#region MemberVariables
		/// <summary>
		/// Read only during construction; later changes to the row or the properties are not copied
		/// either way.
		/// </summary>
		private DataRow _drAddress;
		private string _name = "";
		private string _address1 = "";
		private string _address2 = "";
		private string _city = "";
		private string _postalCode = "";
		private string _region = "";
		#endregion

		#region ConstructorsDeconstructors
		/// <summary>
		/// Every field stays "", so both joined properties return "".
		/// </summary>
		public Address() {}
		public Address(DataRow drAddress) 
		{
			_drAddress	= drAddress;
			_name				= NullToString("Name");
			_address1		= NullToString("Address1");
			_address2		= NullToString("Address2");
			_city				= NullToString("City");
			_postalCode	= NullToString("PostalCode");
			_region			= NullToString("Region");
		}
		#endregion

		#region Methods
		/// <summary>
		/// Returns "" for no row or DBNull, else ToString() of the value; an unknown column name
		/// makes the DataRow indexer throw.
		/// </summary>
		private string NullToString(string column) 
		{
			if (_drAddress == null)
				return "";
			else if (_drAddress[column] == System.DBNull.Value)
				return "";
			else
				return _drAddress[column].ToString();
		}
		#endregion

		#region Properties
		public string Name 
		{
			get { return _name; }
			set { _name = value; }
		}
		public string Address1 
		{
			get { return _address1; }
			set { _address1 = value; }
		}
		public string Address2 
		{
			get { return _address2; }
			set { _address2 = value; }
		}
		public string City 
		{
			get { return _city; }
			set { _city = value; }
		}
		public string PostalCode 
		{
			get { return _postalCode; }
			set { _postalCode = value; }
		}
		public string Region 
		{
			get { return _region; }
			set { _region = value; }
		}
		public string PostalCodeCity 
		{
			get 
			{
				string sOut = "";
				// In this property sOut is always empty here, so no line break is ever added; the
				// separator only matters in FullAddress. Example: "1234" and "Drabevik" give "1234
				// Drabevik".
				if (PostalCode != "")
				{
					sOut = sOut + (sOut == "" ? "":"\r\n") + PostalCode;
					if (City != "")
					{
						sOut = sOut + " " + City;
					}
				}
				else if (City != "")
				{
					sOut = sOut + (sOut == "" ? "":"\r\n") + City;
				}
				return sOut;
			}
		}
		public string FullAddress 
		{
			get 
			{
				string sOut = "";
				if (Address1 != "")
				{
					sOut = Address1;
				}
				if (Address2 != "")
				{
					// CRLF is added only when text already precedes, so no leading or trailing
					// break appears. Example: Address1 "Main St 1" and City "Oslo" alone give
					// "Main St 1\r\nOslo".
					sOut = sOut + (sOut == "" ? "":"\r\n") + Address2;
				}
				if (PostalCode != "")
				{
					sOut = sOut + (sOut == "" ? "":"\r\n") + PostalCode;
					if (City != "")
					{
						sOut = sOut + " " + City;
					}
				}
				else if (City != "")
				{
					sOut = sOut + (sOut == "" ? "":"\r\n") + City;
				}
				if (Region != "")
				{
					sOut = sOut + (sOut == "" ? "":"\r\n") + Region;
				}
				return sOut;
			}
		}
		#endregion
	}
}
