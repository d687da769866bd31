using System;
using System.Collections.Generic;
using System.Data;
using OPUS.BusinessLogic.Entities.Eprescription;
using Rallavik.ERecept.EreceptEntities;
using OPUS.BusinessLogic.Extensions;
using OPUS.General;
using OPUS.Global;

namespace Rallavik.ERecept.Mappers
{
	/// <summary>
	/// Maps patient, staff, login and clinic records into the entities the prescription service
	/// expects.
	/// </summary>
	public static partial class EreceptEntitiesMapper
	{







		/// <summary>
		/// Looks up the municipality name by code; an empty code, no result or any lookup failure
		/// all give "".
		/// </summary>
		private static string GetCountyName(string countyCode)
		{
			if (String.IsNullOrWhiteSpace(countyCode)) return "";

			try
			{
				var dsCounty = OpusGlobal.Instance().MainWebService.GetMunicipalityInfo(countyCode.Trim());
				if (dsCounty != null && dsCounty.Tables["Municipality"].Rows.Count > 0)
				{
					var dr = dsCounty.Tables["Municipality"].Rows[0];
					if (dr["KommuneNavn"] != DBNull.Value)
					{
						return (string)dr["KommuneNavn"];
					}
				}
			}
			catch {}

			return "";
		}
	}

	public class KITHEnums
	{

		#region ID Type and Codes
		public enum IDType
		{
			[System.ComponentModel.Description("FNR")]
			FNR,

			[System.ComponentModel.Description("DNR")]
			DNR,

			[System.ComponentModel.Description("HNR")]
			HNR,

			[System.ComponentModel.Description("XXX")]
			XXX,
		}

		public enum TypeTeleComCodes
		{
			[System.ComponentModel.Description("MC")]
			MC,

			[System.ComponentModel.Description("WD")]
			WD,

			[System.ComponentModel.Description("H")]
			H,
		}

		public enum UserInfoRole
		{
			[System.ComponentModel.Description("Admin")]
			Admin = 1,

			[System.ComponentModel.Description("Doctor")]
			Doctor = 2,

			[System.ComponentModel.Description("Assistant")]
			Assistant = 3,

			[System.ComponentModel.Description("Read only access")]
			Read_Only_Access = 4,

			[System.ComponentModel.Description("Dentist")]
			Dentist = 6
		}
		#endregion
	}
}
