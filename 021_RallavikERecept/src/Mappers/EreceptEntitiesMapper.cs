/*
 * Builds e-prescription entity objects for patients, users, login data and organisations from
 * database rows and an FMOrganization. Patient and employee mapping follow the same steps: copy
 * the name fields, add identifiers coded through the enum descriptions in KITHEnums, then build an
 * address whose county name comes from a web-service lookup in GetCountyName. Each method creates
 * new objects and keeps no state between calls.
 */
using System;
using System.Collections.Generic;
using System.Data;
using OPUS.BusinessLogic.Entities.Eprescription;
using Rallavik.ERecept.EreceptEntities;
using LoginInfo = Rallavik.ERecept.EreceptEntities.LoginInfo;
using OPUS.BusinessLogic.Extensions;
using OPUS.General;
using OPUS.Global;

namespace Rallavik.ERecept.Mappers
{
	public static class EreceptEntitiesMapper
	{
		/// <summary>
		/// Fills a Pasient from a patient row. The personal-number ident is added only when both
		/// the birth date and the number are present, and the internal ActorId ident is always
		/// added, so the Id list holds one or two entries.
		/// </summary>
		public static Pasient MapToPasient(DataRow row)
		{
			var patient = new Pasient
				{
					Id = new List<Ident>(),
					Etternavn = row["LastName"] as string,
					Fornavn = row["FirstName"] as string
				};

			DateTime birthdate;
			// If parsing fails, the out variable is left at DateTime.MinValue, and the check
			// further down then skips the personal-number ident.
			if (DateTime.TryParse(row["BirthDate"].ToString(), out birthdate))
			{
				patient.Fodseldato = birthdate;
			}

			int sex;
			if (Int32.TryParse(row["Sex"].ToString(), out sex))
			{
				// A value of 0, or a value that does not parse (which also leaves sex at 0), sets
				// no Kjonn.
				if (sex != 0)
				{
					patient.Kjonn = new CS { V = sex.ToString() };
				}
			}

			if (birthdate != DateTime.MinValue)
			{
				// A DBNull value fails the "is string" test, so no personal-number ident is added.
				if (row["PersonalNO"] is string)
				{
					// Patient has PersonalNo
					var type = KITHEnums.IDType.FNR;
					if ((bool)row["HasDNumber"])
					{
						type = KITHEnums.IDType.DNR;
					}
					// This is checked after HasDNumber, so when both flags are true the type ends
					// up as HNR.
					if ((bool)row["HasHNumber"])
					{
						type = KITHEnums.IDType.HNR;
					}

					// DisplayedPersonalNo must not be null here, because AddID calls Replace on
					// it.
					patient.Id.Add(AddID(type, row["DisplayedPersonalNo"] as string));
				}
			}

			// ALWAYS add AMS internal PatientId
			patient.Id.Add(AddID(KITHEnums.IDType.XXX, row["ActorId"].ToString()));

			patient.Adresse = new Address();
			patient.Adresse.Type = new CS();
			patient.Adresse.Type.DN = "Bostedsadresse";
			patient.Adresse.Type.V = "H";
			patient.Adresse.StreetAdr = row["Address1"] as string;
			patient.Adresse.PostalCode = row["PostalCode"] as string;
			patient.Adresse.City = row["City"] as string;

			// A DBNull municipality code becomes a string, and GetCountyName returns "" for a
			// blank code, so County is always set.
			var countyCode = OpusConvertDBNull.NullToString(row["MunicipalityCode"]);
			var countyname = GetCountyName(countyCode);

			patient.Adresse.County = new CS
				{
					DN = countyname,
					V = countyCode,
				};

			// Need to check if patient has any telecommunikasjon info
			if (
				!String.IsNullOrEmpty(row["Home"] as string) ||
				!String.IsNullOrEmpty(row["Mobile"] as string) ||
				!String.IsNullOrEmpty(row["Work"] as string))
			{
				// The list is created only when at least one number exists, and entries are added
				// in the order home, work, mobile.
				patient.Telekommunikasjon = new List<TeleCom>();
				if (!String.IsNullOrEmpty(row["Home"] as string))
				{
					patient.Telekommunikasjon.Add(AddTeleCom(KITHEnums.TypeTeleComCodes.H, row["Home"] as string));
				}
				if (!String.IsNullOrEmpty(row["Work"] as string))
				{
					patient.Telekommunikasjon.Add(AddTeleCom(KITHEnums.TypeTeleComCodes.WD, row["Work"] as string));
				}
				if (!String.IsNullOrEmpty(row["Mobile"] as string))
				{
					patient.Telekommunikasjon.Add(AddTeleCom(KITHEnums.TypeTeleComCodes.MC, row["Mobile"] as string));
				}
			}

			return patient;
		}

		/// <summary>
		/// Strips every dash from the number, so "010101-12345" becomes "01010112345". A null pnr
		/// throws on Replace. The type code is the Description attribute of the enum value.
		/// </summary>
		public static Ident AddID(KITHEnums.IDType code, string pnr)
		{
			return new Ident()
			{
				Id = pnr.Replace("-", ""),
				TypeId = new CV
				{
					V = code.GetDescription(),
					S = "2.16.578.1.12.4.1.1.8116",
				}
			};
		}

		static TeleCom AddTeleCom(KITHEnums.TypeTeleComCodes typeTeleComCode, string number)
		{
			var telecom = new TeleCom
			{
				TypeTelecom = new CS(),
				TeleAddress = new URL()
			};
			telecom.TypeTelecom.V = typeTeleComCode.GetDescription();
			// A number "12345678" becomes "tel:12345678".
			telecom.TeleAddress.V = "tel:" + number;
			return telecom;
		}

		public static LoginInfo MapToLoginInfo(string user, string password, string herId)
		{
			return new LoginInfo
			{
				BrukerNavn = user,
				Passord = password,
				HerId = herId
			};
		}

		/// <summary>
		/// Both credentials must be non-empty, or the method throws. Role "1" matches the numeric
		/// value of UserInfoRole.Admin, and both name fields get the same fixed label.
		/// </summary>
		public static EreceptEntities.BrukerInfo MapToSuperBrukerInfo(string userName, string password)
		{
			if (String.IsNullOrEmpty(userName)) throw new ArgumentNullException("userName");
			if (String.IsNullOrEmpty(password)) throw new ArgumentNullException("password");

			var b = new EreceptEntities.BrukerInfo();
			b.Role = new List<CS> { new CS { V = "1" } };
			b.Status = new CS { V = "A" };
			b.BrukerNavn = userName;
			b.Passord = password;

            b.Fornavn = "OpusFM Admin";
            b.Etternavn = "OpusFM Admin";
            return b;
		}

		/// <summary>
		/// The role is stored as its numeric value, so UserInfoRole.Dentist becomes "6".
		/// </summary>
		public static EreceptEntities.BrukerInfo MapToBrukerInfo(string userName,
			string password, KITHEnums.UserInfoRole userInfoRole, string userFullName)
		{
			if (String.IsNullOrEmpty(userName)) throw new ArgumentNullException("userName");
			if (String.IsNullOrEmpty(password)) throw new ArgumentNullException("password");

			var b = new EreceptEntities.BrukerInfo();
			b.Role = new List<CS>();
			b.Role.Add(new CS { V = userInfoRole.ToString("D") });
			b.Status = new CS { V = "A" };   // Active
			b.BrukerNavn = userName;
			b.Passord = password;

			if (String.IsNullOrWhiteSpace(userFullName))
			{
				// With no full name, the user name fills both first and last name.
				b.Fornavn = b.Etternavn = userName;
			}
			else
			{
				// Splits at the first space: "Ola Nordmann Jr" gives Fornavn "Ola" and Etternavn
				// "Nordmann Jr".
				var index = userFullName.IndexOf(" ");
				if (index > 0)
				{
					b.Fornavn = userFullName.Substring(0, index).Trim();
					b.Etternavn = userFullName.Substring(index).Trim();
				}
				else
				{
					// A name with no space, or with a leading space (index 0), goes wholly into
					// Fornavn, and Etternavn stays unset.
					b.Fornavn = userFullName.Trim();
				}
			}
			return b;
		}

		/// <summary>
		/// Maps an employee row to a BrukerInfo. Its role comes from EmployeeType, and it carries a
		/// personal-number ident, an optional HPR ident and a work address.
		/// </summary>
		public static EreceptEntities.BrukerInfo MapToUser(DataRow employeeRow, string userName, string password)
		{
			var userInfoRole = KITHEnums.UserInfoRole.Read_Only_Access;
			if (String.IsNullOrEmpty(userName)) throw new ArgumentNullException("userName");
			if (String.IsNullOrEmpty(password)) throw new ArgumentNullException("password");

			var b = new EreceptEntities.BrukerInfo();
			b.BrukerNavn = userName;
			b.Passord = password;
			b.Etternavn = employeeRow["LastName"] as string;
			b.Fornavn = employeeRow["FirstName"] as string;
			b.Mellomnavn = "";
			b.Role = new List<CS>();
			b.Id = new List<Ident>();

			// 1. DENTIST
			// 6. INTERN
			// 7. LÆRLING

			switch (Int32.Parse(employeeRow["EmployeeType"].ToString()))
			{
				case 1:
				case 6:
				case 7:
					userInfoRole = KITHEnums.UserInfoRole.Dentist;
					break;
				case 2:
				case 3:
				case 4:
					userInfoRole = KITHEnums.UserInfoRole.Assistant;
					break;
				case 5:
					userInfoRole = KITHEnums.UserInfoRole.Admin;
					break;
				default:
					userInfoRole = KITHEnums.UserInfoRole.Read_Only_Access;
					break;
			}

			b.Role.Add(new CS { V = userInfoRole.ToString("D") });
			b.Status = new CS { V = "A" };      // Active


			// Ident FNR

			var identId1 = new Ident();
			// The FNR ident is added even when the number is empty, because DBNull becomes a
			// string here.
			var dispPNo = OpusConvertDBNull.NullToString(employeeRow["DisplayedPersonalNo"]);
			identId1.Id = dispPNo.Replace("-", "");
			identId1.TypeId = new CV
			{
				DN = "Fødselsnummer",
				S = "2.16.578.1.12.4.1.1.8116",
				V = "FNR"
			};

			b.Id.Add(identId1);  // Add pnr to Ident list


			// Ident Provider Id

			var identId2 = new Ident();
			identId2.Id = OpusConvertDBNull.NullToString(employeeRow["ProviderId"]);
			// The HPR ident is added only when ProviderId is not blank.
			if (!String.IsNullOrWhiteSpace(identId2.Id))
			{
				identId2.TypeId = new CV
				{
					DN = "HPR",
					S = "2.16.578.1.12.4.1.1.8116",
					V = "HPR"
				};
				b.Id.Add(identId2);  // Add ProviderId to Ident list
			}

			// Address

			var addr = new Address();
			addr.Type = new CS
			{
				DN = "Arbeidsadresse",
				V = "WP"
			};

			var streetAdr1 = OpusConvertDBNull.NullToString(employeeRow["Address1"]);
			var streetAdr2 = OpusConvertDBNull.NullToString(employeeRow["Address2"]);
			addr.StreetAdr = streetAdr1;
			if (!String.IsNullOrWhiteSpace(streetAdr2))
			{
				// Address1 "Storgata 1" and Address2 "Bakgården" give "Storgata 1, Bakgården".
				addr.StreetAdr += ", " + streetAdr2;
			}

			addr.PostalCode = OpusConvertDBNull.NullToString(employeeRow["PostalCode"]); ;
			addr.City = OpusConvertDBNull.NullToString(employeeRow["City"]); ;

			var countyCode = OpusConvertDBNull.NullToString(employeeRow["MunicipalityCode"]);
			var countyname = GetCountyName(countyCode);

			addr.County = new CS
			{
				DN = countyname,
				V = countyCode
			};

			b.Adresse = addr;

			return b;
		}

		/// <summary>
		/// With no SubunitNumber, a single RSH ident built from ReshId is added. Otherwise two
		/// idents, RSH and ENH, both take SubunitNumber as their Id.
		/// </summary>
		public static Organisasjon MapToOrganisasjon(FMOrganization fmOrganization)
		{
			var institusjon = new Organization();

			// Add properties to Organization Id
			institusjon.Organisation.OrganisationName = fmOrganization.OrganizationName;

			if (String.IsNullOrEmpty(fmOrganization.SubunitNumber))
			{
				// Clinic
				var ident = new Ident1 
				{ 
					Id = fmOrganization.ReshId,
					TypeId = new CV1
				    {
				        DN = "Nasjonalt register over enheter i spesialisthelsetjenesten (RESH-ID)",
				        S = "2.16.578.1.12.4.1.1.9051",
				        V = "RSH"
				    }
				};
				institusjon.Organisation.Ident.Add(ident);
			}
			else
			{
				// Legal
				// Ident RSH
				var ident1 = new Ident1
				{
					Id = fmOrganization.SubunitNumber,
					TypeId = new CV1
					{
						DN = "Nasjonalt register over enheter i spesialisthelsetjenesten (RESH-ID)",
						S = "2.16.578.1.12.4.1.1.9051",
						V = "RSH"
					}
				};
				institusjon.Organisation.Ident.Add(ident1);

				// Ident ENH
				var ident2 = new Ident1
				{
					Id = fmOrganization.SubunitNumber,
					TypeId = new CV1
					{
						DN = "Organisasjonsnummeret i Enhetsregister",
						S = "2.16.578.1.12.4.1.1.9051",
						V = "ENH"
					}
				};
				institusjon.Organisation.Ident.Add(ident2);
			}

			return new Organisasjon { Institusjon = institusjon };
		}

		/// <summary>
		/// Returns the municipality name for a code, or "" when the code is blank, the lookup
		/// returns no row, the name is DBNull, or the web-service call throws. Each call makes a
		/// web-service request with the trimmed code.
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

	/// <summary>
	/// The Description attributes are the code strings that GetDescription returns for ident and
	/// telecom types. UserInfoRole numbers are written as role codes through ToString("D").
	/// </summary>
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
