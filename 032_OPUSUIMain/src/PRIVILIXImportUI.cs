/*
 * Wraps a remote person registry service for the UI, turning lookups into DataSets that the
 * screens can bind to. The constructor reads the external-service table once, keeping the first
 * usable URL and credentials for the given business. Every call then builds a fresh
 * PersonServiceClient from those values through PRIVILIXServiceClient. SearchPersonInPRIVILIX and
 * FillPRIVILIXGuardianDetails map service Person objects to rows and show errors to the user
 * rather than throw. InitialSearch and GetGuardianName return the raw service results and let
 * exceptions reach the caller.
 */
using System;
using System.Data;
using System.ServiceModel;
using OPUS.Global;
using OPUS.BusinessLogic.PRIVILIXFolkereg;
using PRIVILIXFolkereg = OPUS.BusinessLogic.PRIVILIXFolkereg;
using OPUS.General;
using OPUS.UI.General;
using OPUS.BusinessLogic;

namespace OPUS.UI.Main
{
	public class PRIVILIXImportUI
	{
		/// <summary>
		/// Holds the endpoint and credentials read by PreparePRIVILIXConfig; they stay null when no
		/// matching row is found.
		/// </summary>
		private struct PRIVILIXConfig
		{
			public string Url;

			public string Username;

			public string Password;
		}

		private PRIVILIXConfig _privilixConfig;

		/// <summary>
		/// True only when this business's first matching service row has a non-blank URL, user name
		/// and password.
		/// </summary>
		public bool HasPRIVILIXConfiguration;

		/// <summary>
		/// True when the first matching row for any business is complete, so it does not show that
		/// this business can connect.
		/// </summary>
		public bool HasOneValidPRIVILIXConfigurationInDatabase;

		public PRIVILIXImportUI(int businessId)
		{
			_privilixConfig = default(PRIVILIXConfig);
			// When no configuration is found, _privilixConfig keeps its default null Url, and
			// PRIVILIXServiceClient will throw on new Uri; callers should check HasPRIVILIXConfiguration
			// first.
			HasPRIVILIXConfiguration = PreparePRIVILIXConfig(businessId);
			HasOneValidPRIVILIXConfigurationInDatabase = HasOneValidConfigurationInDatabase();
		}

		/// <summary>
		/// A non-blank personNumber takes precedence and does a single lookup, ignoring the names;
		/// otherwise it searches by first and last name. The Patient table always gets the full
		/// column list, but only the columns set in PRIVILIXPersonToDataRow are filled and the rest
		/// stay DBNull.
		/// </summary>
		public DataSet SearchPersonInPRIVILIX(string firstName, string lastName, string personNumber)
		{
			DataSet set = new DataSet();
			PRIVILIXFolkereg.SearchResult searchResult = new PRIVILIXFolkereg.SearchResult();
			set.Tables.Add("Patient");
			set.Tables["Patient"].Columns.Add("ActorID");
			set.Tables["Patient"].Columns.Add("BusinessDisplayedName");
			set.Tables["Patient"].Columns.Add("EmployeeNo");
			set.Tables["Patient"].Columns.Add("CustomerNo");
			set.Tables["Patient"].Columns.Add("LastName");
			set.Tables["Patient"].Columns.Add("FirstName");
			set.Tables["Patient"].Columns.Add("BirthDate");
			set.Tables["Patient"].Columns.Add("SSN");
			set.Tables["Patient"].Columns.Add("PreLastName");
			set.Tables["Patient"].Columns.Add("Work");
			set.Tables["Patient"].Columns.Add("Home");
			set.Tables["Patient"].Columns.Add("Fax");
			set.Tables["Patient"].Columns.Add("Mobile");
			set.Tables["Patient"].Columns.Add("PostalCode");
			set.Tables["Patient"].Columns.Add("Address1");
			set.Tables["Patient"].Columns.Add("Address2");
			set.Tables["Patient"].Columns.Add("City");
			set.Tables["Patient"].Columns.Add("Municipality");
			set.Tables["Patient"].Columns.Add("SchoolName");
			set.Tables["Patient"].Columns.Add("DisplayedPersonalNo");
			set.Tables["Patient"].Columns.Add("EmployeeDisplayedName");
			set.Tables["Patient"].Columns.Add("Protected");
			set.Tables["Patient"].Columns.Add("BoxNo");
			set.Tables["Patient"].Columns.Add("RespBusiness_ID");
			set.Tables["Patient"].Columns.Add("Locked");
			set.Tables["Patient"].Columns.Add("Email");
			set.Tables["Patient"].Columns.Add("HasDNumber");
			set.Tables["Patient"].Columns.Add("HasHNumber");
			set.Tables["Patient"].Columns.Add("HasFHNumber");
			set.Tables["Patient"].Columns.Add("FatherNIN");
			set.Tables["Patient"].Columns.Add("MotherNIN");
			set.Tables["Patient"].Columns.Add("BasicStatisticalUnit");
			set.Tables["Patient"].Columns.Add("SchoolDistrict");
			set.Tables["Patient"].Columns.Add("PRIVILIXSearch");
			if (!string.IsNullOrWhiteSpace(personNumber))
			{
				try
				{
					Person person = PRIVILIXServiceClient().GetPerson(new LookupParameters
					{
						NIN = personNumber
					});
					if (person == null)
					{
						return set;
					}
					DataRow dataRow = set.Tables["Patient"].NewRow();
					dataRow = PRIVILIXPersonToDataRow(dataRow, person);
					set.Tables["Patient"].Rows.Add(dataRow);
				}
				catch (Exception ex)
				{
					UserMessage.ShowInformation("Error when reading this row:" + Environment.NewLine + ex.Message);
				}
			}
			else
			{
				try
				{
					searchResult = PRIVILIXServiceClient().Search(new SearchParameters
					{
						FirstName = firstName,
						LastName = lastName
					});
					// No persons means an empty table, not an error.
					if (searchResult.Persons == null)
					{
						return set;
					}
				}
				catch (Exception ex)
				{
					UserMessage.ShowInformation(Environment.NewLine + ex.Message);
					return set;
				}
				Person[] persons = searchResult.Persons;
				// Each person is mapped in its own try, so one bad record, such as one with no
				// address, is skipped and the other rows are still added.
				foreach (Person person in persons)
				{
					try
					{
						DataRow dataRow = set.Tables["Patient"].NewRow();
						dataRow = PRIVILIXPersonToDataRow(dataRow, person);
						set.Tables["Patient"].Rows.Add(dataRow);
					}
					catch (Exception ex)
					{
						UserMessage.ShowInformation("Error when reading this row:" + Environment.NewLine + ex.Message);
					}
				}
			}
			return set;
		}

		/// <summary>
		/// Joins given and middle name and trims the result, so a given name "Anna " with a null
		/// middle name yields "Anna", with no trailing space.
		/// </summary>
		private string GetFirstName(Person person)
		{
			string givenName = person.GivenName ?? "";
			string middleName = person.MiddleName ?? "";
			return string.Join(" ", givenName.Trim(), middleName.Trim()).Trim();
		}

		/// <summary>
		/// Every address field comes from Addresses[0], so a person with no addresses throws here
		/// and callers catch it per row. PRIVILIXSearch is set true to mark rows that came from
		/// this service.
		/// </summary>
		private DataRow PRIVILIXPersonToDataRow(DataRow dataRow, Person person)
		{
			dataRow["SchoolName"] = person.Addresses[0].SchoolDistrict;
			dataRow["BirthDate"] = person.DateOfBirth;
			dataRow["SSN"] = person.NIN;
			dataRow["LastName"] = person.Sn.Trim();
			dataRow["FirstName"] = GetFirstName(person);
			dataRow["Protected"] = false;
			dataRow["Address1"] = person.Addresses[0].PostalAddress;
			dataRow["PostalCode"] = person.Addresses[0].PostalCode;
			dataRow["City"] = person.Addresses[0].PostalPlace;
			dataRow["Municipality"] = person.Addresses[0].St;
			dataRow["FatherNIN"] = person.FathersNIN;
			dataRow["MotherNIN"] = person.MothersNIN;
			// The column is left DBNull when the nullable unit has no value.
			if (person.Addresses[0].BasicStatisticalUnit.HasValue)
			{
				dataRow["BasicStatisticalUnit"] = person.Addresses[0].BasicStatisticalUnit;
			}
			dataRow["SchoolDistrict"] = person.Addresses[0].SchoolDistrict;
			dataRow["PRIVILIXSearch"] = true;
			return dataRow;
		}

		/// <summary>
		/// Looks up each guardian number with its own client, which is closed after a successful
		/// call and aborted on failure. A guardian that does not return exactly one person is
		/// skipped. Any exception ends the whole loop, shows a message and returns the rows added
		/// so far.
		/// </summary>
		public DataSet FillPRIVILIXGuardianDetails(string[] guardians)
		{
			DataSet set = new DataSet();
			set.Tables.Add("Guardian");
			set.Tables["Guardian"].Columns.Add("GuardianFirstName");
			set.Tables["Guardian"].Columns.Add("GuardianLastName");
			set.Tables["Guardian"].Columns.Add("GuardianName");
			set.Tables["Guardian"].Columns.Add("GuardianBirthDate");
			set.Tables["Guardian"].Columns.Add("GuardianPersonalNo");
			set.Tables["Guardian"].Columns.Add("GuardianAddress");
			set.Tables["Guardian"].Columns.Add("GuardianAddress2");
			set.Tables["Guardian"].Columns.Add("GuardianPostalCode");
			set.Tables["Guardian"].Columns.Add("GuardianCity");
			set.Tables["Guardian"].Columns.Add("GuardianToRemove");
			set.Tables["Guardian"].Columns.Add("GuardianHasDNumber");
			try
			{
				for (int i = 0; i < guardians.Length; i++)
				{
					PersonServiceClient personServiceClient = PRIVILIXServiceClient();
					Person[] persons;
					try
					{
						persons = personServiceClient.GetPersons(new string[1]
						{
							guardians[i].ToString()
						});
						personServiceClient.Close();
					}
					catch
					{
						personServiceClient.Abort();
						throw;
					}
					if (persons.Length != 1)
					{
						continue;
					}
					Person person = persons[0];
					DataRow dataRow = set.Tables["Guardian"].NewRow();
					dataRow["GuardianFirstName"] = OpusConvertDBNull.NullToString(GetFirstName(person));
					dataRow["GuardianLastName"] = OpusConvertDBNull.NullToString(person.Sn).Trim();
					// Built from the row values already set, so "Anna" and "Berg" give "Anna
					// Berg", and a blank first name leaves just "Berg" after the trim.
					dataRow["GuardianName"] = (dataRow["GuardianFirstName"]?.ToString() + " " + dataRow["GuardianLastName"]?.ToString()).Trim();
					dataRow["GuardianBirthDate"] = person.DateOfBirth;
					dataRow["GuardianPersonalNo"] = person.NIN;
					dataRow["GuardianAddress"] = OpusConvertDBNull.NullToString(person.Addresses[0].PostalAddress);
					dataRow["GuardianAddress2"] = string.Empty;
					dataRow["GuardianPostalCode"] = OpusConvertDBNull.NullToString(person.Addresses[0].PostalCode);
					dataRow["GuardianCity"] = OpusConvertDBNull.NullToString(person.Addresses[0].PostalPlace);
					dataRow["GuardianToRemove"] = HasGuardianToRemove(person);
					dataRow["GuardianHasDNumber"] = HasDNumber(dataRow["GuardianPersonalNo"].ToString());
					set.Tables["Guardian"].Rows.Add(dataRow);
				}
				return set;
			}
			catch (Exception ex)
			{
				UserMessage.ShowInformation("Error when reading this row:" + Environment.NewLine + ex.Message);
				return set;
			}
		}

		/// <summary>
		/// True only when RegStatus has a value and that value equals 5; a null status gives false.
		/// </summary>
		private bool HasGuardianToRemove(Person person)
		{
			int? regStatus = person.RegStatus;
			int deceasedRegStatus = 5;
			if (regStatus.GetValueOrDefault() == deceasedRegStatus && regStatus.HasValue)
			{
				return true;
			}
			return false;
		}

		/// <summary>
		/// Reads the first two characters as a number and compares them with 40, so "41…" gives
		/// true and "12…" gives false. A non-numeric or one-character value throws, and
		/// FillPRIVILIXGuardianDetails handles that in its outer catch.
		/// </summary>
		private bool HasDNumber(string ssn)
		{
			if (string.IsNullOrWhiteSpace(ssn))
			{
				return false;
			}
			return Convert.ToInt16(ssn.Substring(0, 2)) > 40;
		}

		/// <summary>
		/// Searches by name and exact birth date with an explicitly opened client. Service faults
		/// propagate to the caller.
		/// </summary>
		public SearchResult InitialSearch(string firstName, string lastName, DateTime birthDate, int page = 1)
		{
			PersonServiceClient personServiceClient = PRIVILIXServiceClient();
			SearchResult result = new SearchResult();
			personServiceClient.Open();
			result = personServiceClient.Search(new SearchParameters
			{
				FirstName = firstName,
				LastName = lastName,
				DateOfBirth = birthDate
			});
			personServiceClient.Close();
			return result;
		}

		/// <summary>
		/// Returns the full Person for one number, not only a name, and lets exceptions reach the
		/// caller.
		/// </summary>
		public Person GetGuardianName(string nin)
		{
			PersonServiceClient personServiceClient = PRIVILIXServiceClient();
			personServiceClient.Open();
			Person person = personServiceClient.GetPerson(new LookupParameters
			{
				NIN = nin
			});
			personServiceClient.Close();
			return person;
		}

		/// <summary>
		/// Creates a new, unopened client on each call and leaves closing it to the caller.
		/// Transport security carries the user name and password as message credentials, and the
		/// large MaxReceivedMessageSize allows big search results. A null Url makes new Uri throw
		/// before any network call.
		/// </summary>
		public PersonServiceClient PRIVILIXServiceClient()
		{
			WSHttpBinding binding = new WSHttpBinding
			{
				MaxReceivedMessageSize = 64000000L
			};
			binding.Security.Mode = SecurityMode.TransportWithMessageCredential;
			binding.Security.Message.ClientCredentialType = MessageCredentialType.UserName;
			EndpointAddress remoteAddress = new EndpointAddress(new Uri(_privilixConfig.Url));
			PersonServiceClient personServiceClient = new PersonServiceClient(binding, remoteAddress);
			personServiceClient.ClientCredentials.UserName.UserName = _privilixConfig.Username;
			personServiceClient.ClientCredentials.UserName.Password = _privilixConfig.Password;
			return personServiceClient;
		}

		/// <summary>
		/// Selects this business's rows for service 14 with non-empty user name and password,
		/// sorted by user name. The loop exits on its first pass in both branches, so only the
		/// first sorted row is examined. If that row has a blank URL, user name or password, the
		/// method returns false without trying later rows.
		/// </summary>
		private bool PreparePRIVILIXConfig(int businessId)
		{
			bool result = false;
			DataTable dataTable = OpusGlobal.Instance().MainWebService.GetExternalServices().Tables["ExternalService"];
			DataRow[] serviceRows = dataTable.Select("Username <> '' AND Password <> '' AND Business_ID = " + businessId + " AND ServiceID = " + 14, "Username");
			int index = 0;
			while (index < serviceRows.Length)
			{
				DataRow dataRow = serviceRows[index];
				// The filter only excludes empty strings, so whitespace-only values are rejected
				// here instead.
				if (string.IsNullOrWhiteSpace(dataRow["URL"].ToString()) || string.IsNullOrWhiteSpace(dataRow["UserName"].ToString()) || string.IsNullOrWhiteSpace(dataRow["Password"].ToString()))
				{
					break;
				}
				_privilixConfig.Url = dataRow["URL"].ToString();
				_privilixConfig.Username = dataRow["UserName"].ToString();
				_privilixConfig.Password = dataRow["Password"].ToString();
				result = true;
				break;
			}
			return result;
		}

		/// <summary>
		/// Reads the service table again rather than reusing the earlier result. Like
		/// PreparePRIVILIXConfig, it judges only the first row in user-name order, but it stores
		/// nothing.
		/// </summary>
		private bool HasOneValidConfigurationInDatabase()
		{
			bool result = false;
			DataTable dataTable = OpusGlobal.Instance().MainWebService.GetExternalServices().Tables["ExternalService"];
			// The same check as PreparePRIVILIXConfig, but across every business, so it can be true
			// while this business has no configuration of its own.
			DataRow[] serviceRows = dataTable.Select("Username <> '' AND Password <> '' AND ServiceID = " + 14, "Username");
			int index = 0;
			while (index < serviceRows.Length)
			{
				DataRow dataRow = serviceRows[index];
				if (string.IsNullOrWhiteSpace(dataRow["URL"].ToString()) || string.IsNullOrWhiteSpace(dataRow["UserName"].ToString()) || string.IsNullOrWhiteSpace(dataRow["Password"].ToString()))
				{
					break;
				}
				result = true;
				break;
			}
			return result;
		}
	}
}
