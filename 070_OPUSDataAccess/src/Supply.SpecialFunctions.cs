using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using System.Linq;
using OPUS.General;
using OPUS.Main;

namespace OPUS.DataAccess
{
	/// <summary>
	/// The special functions: each copies one kind of the supply's reference data (or the tables of
	/// a DataSet handed in, as 019's SupplyServices does) into the tables of the same name in the OPUS
	/// database, row by row on the table's key, as their callers (the upgrade steps and SupplyServices)
	/// use them; the tables are those 070's own SQL names for each kind.
	/// </summary>
	public partial class Supply
	{
		#region Kinds of supply data

		/// <summary>The database tables of a kind of supply data.</summary>
		private string[] TablesOf(eSpecialFunctionCategory category)
		{
			switch (category)
			{
				case eSpecialFunctionCategory.SocialInsurance: return new[] { InsuranceRatesTable(OpusBuild.None) };
				case eSpecialFunctionCategory.Denmark: return new[] { "InsuranceRatesDk" };
				case eSpecialFunctionCategory.ClinicalFindings:
				case eSpecialFunctionCategory.PlannedCompleted:
				case eSpecialFunctionCategory.Orthodontic: return new[] { "TreatmentCode" };
				case eSpecialFunctionCategory.AppointmentBookText: return new[] { "PreDefBookingText" };
				case eSpecialFunctionCategory.BookingCategory: return new[] { "BookingCategory" };
				case eSpecialFunctionCategory.Zipcode: return new[] { "Postadresseregister" };
				case eSpecialFunctionCategory.ICD10: return new[] { "ICD10" };
				case eSpecialFunctionCategory.ICD10Diagnosis: return new[] { "ICD10Diagnosis" };
				case eSpecialFunctionCategory.SocialInsuranceOffices: return new[] { "SocialInsuranceOffice" };
				case eSpecialFunctionCategory.Material: return new[] { "MaterialRegister" };
				case eSpecialFunctionCategory.SetPermissionGroupDefault: return new[] { "UserGroup", "Permission" };
				default: return new string[0];
			}
		}

		/// <summary>
		/// The treatment code types (022 eTreatmentCodeType) of the kinds kept in TreatmentCode: the
		/// planned/completed codes, the clinical findings (diagnoses and findings) and the orthodontic ones.
		/// </summary>
		private static string FilterOf(eSpecialFunctionCategory category)
		{
			switch (category)
			{
				case eSpecialFunctionCategory.PlannedCompleted:
					return "WHERE Type = " + (int)eTreatmentCodeType.CompletedTreatment;
				case eSpecialFunctionCategory.ClinicalFindings:
					return "WHERE Type IN (" + (int)eTreatmentCodeType.DiagnosisTreatment + ", " + (int)eTreatmentCodeType.FindingsTreatment + ")";
				case eSpecialFunctionCategory.Orthodontic:
					return "WHERE Type IN (" + (int)eTreatmentCodeType.OrthoDiagnosisTreatment + ", " + (int)eTreatmentCodeType.OrthoPlannedCompletedTreatment + ")";
				default:
					return "";
			}
		}

		/// <summary>
		/// The insurance rate table of an edition (070's InsuranceRatesNo/Se/Dk/Fi/Is); without one, of the
		/// country of the database culture the supply was made for.
		/// </summary>
		private string InsuranceRatesTable(OpusBuild build)
		{
			if ((build & OpusBuild.General) == OpusBuild.General || build == OpusBuild.None)
			{
				string culture = string.IsNullOrEmpty(_culture) && LoginInfo != null ? LoginInfo.DBCulture : _culture;
				string region = string.IsNullOrEmpty(culture) ? "NO" : new RegionInfo(CultureInfo.GetCultureInfo(culture).Name).TwoLetterISORegionName;
				return "InsuranceRates" + region.Substring(0, 1) + region.Substring(1).ToLowerInvariant();
			}
			if ((build & OpusBuild.Sweden) != 0) return "InsuranceRatesSe";
			if ((build & OpusBuild.Denmark) != 0) return "InsuranceRatesDk";
			if ((build & OpusBuild.Finland) != 0) return "InsuranceRatesFi";
			if ((build & OpusBuild.Iceland) != 0) return "InsuranceRatesIs";
			return "InsuranceRatesNo";
		}

		/// <summary>Options that only add the rows the database lacks; the others also bring existing rows up to date.</summary>
		private static bool AddsOnly(eSpecialFunctionUpdateOption option)
		{
			switch (option)
			{
				case eSpecialFunctionUpdateOption.Add:
				case eSpecialFunctionUpdateOption.Insert:
				case eSpecialFunctionUpdateOption.CreateIfNeeded:
				case eSpecialFunctionUpdateOption.kAddNonExistingTreatmentRows:
				case eSpecialFunctionUpdateOption.AddMissingPatientSocialInsurances:
					return true;
				default:
					return false;
			}
		}

		#endregion

		#region Copying

		/// <summary>Reads tables of the supply database (the Supply32 resource written to a file).</summary>
		private DataSet ReadSupply(string filter, params string[] tables)
		{
			DataSet ds = new DataSet();
			string fileName = SaveSupplyToFileFromResource();
			foreach (string table in tables)
				DBFunctions.FillAccessTable(ds, fileName, table, filter, false);
			return ds;
		}

		/// <summary>
		/// Writes the rows of each table of the DataSet into the database table of its name: a row whose
		/// key the table holds takes its values (all, or with UpdateEmptyValues only where the database
		/// holds none; none with the options that only add), the others are added.
		/// </summary>
		private bool WriteToDatabase(DataSet ds, eSpecialFunctionUpdateOption option, string filter = "")
		{
			foreach (DataTable supply in ds.Tables)
				WriteToDatabase(supply, supply.TableName, option, filter);
			return true;
		}

		private int WriteToDatabase(DataTable supply, string table, eSpecialFunctionUpdateOption option, string filter)
		{
			int written = 0;
			using (SqlConnection conn = new SqlConnection(LoginInfo.ConnectionString))
			using (SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [" + table + "] " + filter, conn))
			using (SqlCommandBuilder builder = new SqlCommandBuilder(adapter))
			{
				DataTable current = new DataTable(table);
				adapter.MissingSchemaAction = MissingSchemaAction.AddWithKey;
				adapter.Fill(current);
				foreach (DataRow row in supply.Rows)
				{
					object[] key = Array.ConvertAll(current.PrimaryKey, c => row[c.ColumnName]);
					DataRow target = key.Length > 0 ? current.Rows.Find(key) : null;
					bool added = target == null;
					if (!added && AddsOnly(option))
						continue;
					if (added)
						target = current.NewRow();
					foreach (DataColumn column in current.Columns)
						if (!column.AutoIncrement && !column.ReadOnly && supply.Columns.Contains(column.ColumnName)
							&& (added || option != eSpecialFunctionUpdateOption.UpdateEmptyValues || target.IsNull(column)))
							target[column] = row[column.ColumnName];
					if (added)
						current.Rows.Add(target);
					written++;
				}
				adapter.Update(current);
			}
			return written;
		}

		private bool Update(eSpecialFunctionCategory category, eSpecialFunctionUpdateOption option)
		{
			string filter = FilterOf(category);
			return WriteToDatabase(ReadSupply(filter, TablesOf(category)), option, filter);
		}

		private bool Update(eSpecialFunctionCategory category, DataSet ds, eSpecialFunctionUpdateOption option)
		{
			string filter = FilterOf(category);
			string[] tables = TablesOf(category);
			foreach (DataTable table in ds.Tables)
				WriteToDatabase(table, tables.Length == 1 ? tables[0] : table.TableName, option, filter);
			return true;
		}

		private bool Delete(eSpecialFunctionCategory category, eSpecialFunctionDeleteOption option)
		{
			string filter = FilterOf(category);
			// The rows a provider (employee) has made his own are told by the employee column the
			// table holds; "All" deletes the kind whole.
			if (option != eSpecialFunctionDeleteOption.All)
				filter += (filter.Length == 0 ? "WHERE " : " AND ") + "Employee_ID IS "
					+ (option == eSpecialFunctionDeleteOption.ConnectedToEmployee ? "NOT NULL" : "NULL");
			using (SqlConnection conn = new SqlConnection(LoginInfo.ConnectionString))
			{
				conn.Open();
				foreach (string table in TablesOf(category))
					using (SqlCommand cmd = new SqlCommand("DELETE FROM [" + table + "] " + filter, conn))
						cmd.ExecuteNonQuery();
			}
			return true;
		}

		#endregion

		#region Special functions over the supply

		public bool SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption option)
		{
			return SpecialFunctionUpdateSocialInsurance(option, OpusBuild.None);
		}

		/// <summary>The insurance rates of the edition's table; OnlySE: the Swedish ones.</summary>
		public bool SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption option, OpusBuild opusBuild)
		{
			string table = InsuranceRatesTable(option == eSpecialFunctionUpdateOption.OnlySE ? OpusBuild.Sweden : opusBuild);
			return WriteToDatabase(ReadSupply("", table), option);
		}

		public bool SpecialFunctionUpdateSocialInsurance(DataSet ds, eSpecialFunctionUpdateOption option)
		{
			return Update(eSpecialFunctionCategory.SocialInsurance, ds, option);
		}

		public bool SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption option)
		{
			return Update(eSpecialFunctionCategory.PlannedCompleted, option);
		}

		public bool SpecialFunctionUpdatePlannedCompleted(DataSet ds, eSpecialFunctionUpdateOption option)
		{
			return Update(eSpecialFunctionCategory.PlannedCompleted, ds, option);
		}

		/// <summary>The treatment codes of every kind the database lacks (or, by the option, all of them).</summary>
		public bool SpecialFunctionAddNewTreatments(eSpecialFunctionUpdateOption option)
		{
			return WriteToDatabase(ReadSupply("", "TreatmentCode"), option == eSpecialFunctionUpdateOption.Update ? option : eSpecialFunctionUpdateOption.Add);
		}

		public bool SpecialFunctionUpdatePrices(eSpecialFunctionUpdateOption option)
		{
			return WriteToDatabase(ReadSupply("", "Prices"), option);
		}

		public bool SpecialFunctionUpdateClinicalFindings(eSpecialFunctionUpdateOption option)
		{
			return Update(eSpecialFunctionCategory.ClinicalFindings, option);
		}

		public bool SpecialFunctionUpdateClinicalFindings(DataSet ds, eSpecialFunctionUpdateOption option)
		{
			return Update(eSpecialFunctionCategory.ClinicalFindings, ds, option);
		}

		public bool SpecialFunctionUpdateOrthodontic(eSpecialFunctionUpdateOption option)
		{
			return Update(eSpecialFunctionCategory.Orthodontic, option);
		}

		public bool SpecialFunctionUpdateOrthodontic(DataSet ds, eSpecialFunctionUpdateOption option)
		{
			return Update(eSpecialFunctionCategory.Orthodontic, ds, option);
		}

		public bool SpecialFunctionUpdateDenmark(eSpecialFunctionUpdateOption option)
		{
			return Update(eSpecialFunctionCategory.Denmark, option);
		}

		public bool SpecialFunctionUpdateDenmark(DataSet ds, eSpecialFunctionUpdateOption option)
		{
			return Update(eSpecialFunctionCategory.Denmark, ds, option);
		}

		public bool SpecialFunctionUpdateAppointmentBookText(eSpecialFunctionUpdateOption option)
		{
			return Update(eSpecialFunctionCategory.AppointmentBookText, option);
		}

		public bool SpecialFunctionUpdateAppointmentBookText(DataSet ds, eSpecialFunctionUpdateOption option)
		{
			return Update(eSpecialFunctionCategory.AppointmentBookText, ds, option);
		}

		public bool SpecialFunctionUpdateBookingCategory()
		{
			return Update(eSpecialFunctionCategory.BookingCategory, eSpecialFunctionUpdateOption.Update);
		}

		/// <summary>One booking category of the supply, by its GUID.</summary>
		public bool SpecialFunctionUpdateBookingCategory(string bookingCategoryGuid)
		{
			Guid guid = new Guid(bookingCategoryGuid);
			return WriteToDatabase(ReadSupply("WHERE BookingCategoryGUID = {" + guid + "}", "BookingCategory"), eSpecialFunctionUpdateOption.Update);
		}

		public bool SpecialFunctionUpdateBookingCategory(DataSet ds)
		{
			return Update(eSpecialFunctionCategory.BookingCategory, ds, eSpecialFunctionUpdateOption.Update);
		}

		public bool SpecialFunctionUpdateZipcode()
		{
			return Update(eSpecialFunctionCategory.Zipcode, eSpecialFunctionUpdateOption.Update);
		}

		public bool SpecialFunctionUpdateZipcode(DataSet ds)
		{
			return Update(eSpecialFunctionCategory.Zipcode, ds, eSpecialFunctionUpdateOption.Update);
		}

		public bool SpecialFunctionUpdateICD10()
		{
			return Update(eSpecialFunctionCategory.ICD10, eSpecialFunctionUpdateOption.Update);
		}

		public bool SpecialFunctionUpdateICD10(DataSet ds)
		{
			return Update(eSpecialFunctionCategory.ICD10, ds, eSpecialFunctionUpdateOption.Update);
		}

		public bool SpecialFunctionUpdateICD10Diagnosis()
		{
			return Update(eSpecialFunctionCategory.ICD10Diagnosis, eSpecialFunctionUpdateOption.Update);
		}

		public bool SpecialFunctionUpdateICD10Diagnosis(DataSet ds)
		{
			return Update(eSpecialFunctionCategory.ICD10Diagnosis, ds, eSpecialFunctionUpdateOption.Update);
		}

		public bool SpecialFunctionUpdateSocialInsuranceOffices()
		{
			return Update(eSpecialFunctionCategory.SocialInsuranceOffices, eSpecialFunctionUpdateOption.Update);
		}

		public bool SpecialFunctionUpdateSocialInsuranceOffices(DataSet ds)
		{
			return Update(eSpecialFunctionCategory.SocialInsuranceOffices, ds, eSpecialFunctionUpdateOption.Update);
		}

		public bool SpecialFunctionUpdateMaterial()
		{
			return Update(eSpecialFunctionCategory.Material, eSpecialFunctionUpdateOption.Update);
		}

		public bool SpecialFunctionUpdateMaterial(DataSet ds)
		{
			return Update(eSpecialFunctionCategory.Material, ds, eSpecialFunctionUpdateOption.Update);
		}

		/// <summary>The default user groups and their permissions.</summary>
		public bool SpecialFunctionSetPermissionGroupDefault()
		{
			return Update(eSpecialFunctionCategory.SetPermissionGroupDefault, eSpecialFunctionUpdateOption.Update);
		}

		public bool SpecialFunctionSetPermissionGroupDefault(DataSet ds)
		{
			return WriteToDatabase(ds, eSpecialFunctionUpdateOption.Update);
		}

		/// <summary>National registry data come only as a DataSet: its tables by their names.</summary>
		public bool SpecialFunctionUpdateNationalRegistryData(DataSet ds)
		{
			return WriteToDatabase(ds, eSpecialFunctionUpdateOption.Update);
		}

		/// <summary>The Norwegian treatment forms (070's NoBehForm).</summary>
		public bool SpecialFunctionUpdateNoBehForm()
		{
			return WriteToDatabase(ReadSupply("", "NoBehForm"), eSpecialFunctionUpdateOption.Update);
		}

		/// <summary>The TBA service types (070's TbaServiceType).</summary>
		public bool SpecialFunctionUpdateTba()
		{
			return WriteToDatabase(ReadSupply("", "TbaServiceType"), eSpecialFunctionUpdateOption.Update);
		}

		public bool SpecialFunctionUpdateCommunicationTemplate()
		{
			return WriteToDatabase(ReadSupply("", "CommunicationTemplate"), eSpecialFunctionUpdateOption.Update);
		}

		public bool SpecialFunctionDeleteAppointmentBookText(eSpecialFunctionDeleteOption option) { return Delete(eSpecialFunctionCategory.AppointmentBookText, option); }
		public bool SpecialFunctionDeleteClinicalFindings(eSpecialFunctionDeleteOption option) { return Delete(eSpecialFunctionCategory.ClinicalFindings, option); }
		public bool SpecialFunctionDeleteDenmark(eSpecialFunctionDeleteOption option) { return Delete(eSpecialFunctionCategory.Denmark, option); }
		public bool SpecialFunctionDeletePlannedCompleted(eSpecialFunctionDeleteOption option) { return Delete(eSpecialFunctionCategory.PlannedCompleted, option); }
		public bool SpecialFunctionDeleteSocialInsurance(eSpecialFunctionDeleteOption option) { return Delete(eSpecialFunctionCategory.SocialInsurance, option); }
		public bool SpecialFunctionDeleteSocialInsuranceOffices() { return Delete(eSpecialFunctionCategory.SocialInsuranceOffices, eSpecialFunctionDeleteOption.All); }
		public bool SpecialFunctionDeleteOrthodontic(eSpecialFunctionDeleteOption option) { return Delete(eSpecialFunctionCategory.Orthodontic, option); }

		#endregion

		#region Price lists

		/// <summary>Whether the database holds the price list of that GUID.</summary>
		public bool SpecialFunctionHasPriceList(string priceListGuid)
		{
			using (SqlConnection conn = new SqlConnection(LoginInfo.ConnectionString))
			using (SqlCommand cmd = new SqlCommand("SELECT COUNT(*) FROM PriceList WHERE PriceListGUID = @PriceListGUID", conn))
			{
				cmd.Parameters.AddWithValue("@PriceListGUID", new Guid(priceListGuid));
				conn.Open();
				return Convert.ToInt32(cmd.ExecuteScalar()) > 0;
			}
		}

		/// <summary>
		/// The Icelandic insurer's (Sjukra) price list of that GUID, with its prices and insurance rates
		/// (InsuranceRatesIs), from the supply.
		/// </summary>
		public bool SpecialFunctionUpdateSjukra(string sjukraPriceListGuid)
		{
			string guid = "{" + new Guid(sjukraPriceListGuid) + "}";
			WriteToDatabase(ReadSupply("WHERE PriceListGUID = " + guid, "PriceList"), eSpecialFunctionUpdateOption.Update);
			WriteToDatabase(ReadSupply("WHERE PriceList_GUID = " + guid, "Prices", "InsuranceRatesIs"), eSpecialFunctionUpdateOption.Update);
			return true;
		}

		/// <summary>
		/// A new price list (newPriceListGuid, or a new GUID when empty) named and starting as given, with
		/// the prices of the source list, whose rates are the Sjukra list's where it prices the same item.
		/// </summary>
		public bool CreateNewPriceListWithSjukraTaxes(string sourcePriceListGuid, string sjukraPriceListGuid, string name, DateTime startDate, string newPriceListGuid)
		{
			Guid newGuid = string.IsNullOrEmpty(newPriceListGuid) ? Guid.NewGuid() : new Guid(newPriceListGuid);
			DataTable lists = Load("PriceList", "PriceListGUID", new Guid(sourcePriceListGuid));
			DataTable prices = Load("Prices", "PriceList_GUID", new Guid(sourcePriceListGuid));
			DataTable sjukra = Load("Prices", "PriceList_GUID", new Guid(sjukraPriceListGuid));
			if (lists.Rows.Count == 0)
				return false;
			DataTable newList = lists.Clone();
			DataRow list = newList.Rows.Add(lists.Rows[0].ItemArray);
			list["PriceListGUID"] = newGuid;
			list["Name"] = name;
			list["StartDate"] = startDate;
			Save(newList, "PriceList");

			DataTable newPrices = prices.Clone();
			foreach (DataRow price in prices.Rows)
			{
				DataRow copy = newPrices.Rows.Add(price.ItemArray);
				copy["PricesGUID"] = Guid.NewGuid();
				copy["PriceList_GUID"] = newGuid;
				DataRow rate = sjukra.AsEnumerable().FirstOrDefault(r => Equals(r["Price_GUID"], price["Price_GUID"]));
				if (rate != null)
					foreach (string column in new[] { "Rate1", "Rate2", "Rate3", "Rate4" })
						copy[column] = rate[column];
			}
			Save(newPrices, "Prices");
			return true;
		}

		/// <summary>Adds to the target list the prices of the items that the source list prices and the target lacks.</summary>
		public bool SpecialFunctionAddNewTreatmentToNewPriceList(string sourcePriceListGuid, string targetPriceListGuid)
		{
			Guid target = new Guid(targetPriceListGuid);
			DataTable prices = Load("Prices", "PriceList_GUID", new Guid(sourcePriceListGuid));
			HashSet<object> held = new HashSet<object>(Load("Prices", "PriceList_GUID", target).AsEnumerable().Select(r => r["Price_GUID"]));
			DataTable newPrices = prices.Clone();
			foreach (DataRow price in prices.Rows)
			{
				if (held.Contains(price["Price_GUID"]))
					continue;
				DataRow copy = newPrices.Rows.Add(price.ItemArray);
				copy["PricesGUID"] = Guid.NewGuid();
				copy["PriceList_GUID"] = target;
			}
			Save(newPrices, "Prices");
			return true;
		}

		/// <summary>
		/// After an update of the Swedish insurer's (Försäkringskassan) reference prices of the given period:
		/// the reference price rows of the given lists and treatments (their GUIDs, in either argument) are
		/// brought from the supply.
		/// </summary>
		public bool AdjustAfterUpdateOfFkPriceList(List<string> guids, decimal period, string guid)
		{
			string inList = string.Join(", ", guids.Concat(new[] { guid }).Select(g => "{" + new Guid(g) + "}"));
			string filter = "WHERE PriceList_GUID IN (" + inList + ") OR SeReferencePriceListGUID IN (" + inList + ")";
			WriteToDatabase(ReadSupply(filter, "SeReferencePriceList"), eSpecialFunctionUpdateOption.Update);
			return true;
		}

		private DataTable Load(string table, string column, Guid value)
		{
			DataTable dt = new DataTable(table);
			using (SqlConnection conn = new SqlConnection(LoginInfo.ConnectionString))
			using (SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [" + table + "] WHERE [" + column + "] = @Value", conn))
			{
				adapter.SelectCommand.Parameters.AddWithValue("@Value", value);
				adapter.MissingSchemaAction = MissingSchemaAction.AddWithKey;
				adapter.Fill(dt);
			}
			return dt;
		}

		private void Save(DataTable rows, string table)
		{
			using (SqlConnection conn = new SqlConnection(LoginInfo.ConnectionString))
			using (SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM [" + table + "]", conn))
			using (SqlCommandBuilder builder = new SqlCommandBuilder(adapter))
				adapter.Update(rows);
		}

		#endregion
	}
}
