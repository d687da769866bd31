/*
 * Collects the deviation records of one statistics export, groups them into one DeviationPatient
 * per patient actor ID, and turns them into per-category totals, display tables, an XML file and
 * web-service records. The ID constructor fetches a DataSet through the controller and feeds it to
 * UpdateDeviationStatistics, which sends every row through AddDeviation or RestoreDeviation. Both
 * reach the shared DeviationPatients collection through the find-or-create GetDeviationPatient.
 * The Total properties re-sum that collection on each read, and TotalDataTable pairs them with
 * localized labels by list position. ExportToWebService fetches the statistics again on its own
 * and sends each deviation to the service client, then marks restored originals.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.ServiceModel;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Properties;
using OPUS.Data.Main;
using OPUS.DataAccess.Main;

namespace OPUS.BusinessLogic.Entities
{
	public class DeviationStatistics
	{
		/// <summary>
		/// Backing field for Controller; stays null until the getter first runs or a caller assigns
		/// a controller.
		/// </summary>
		private DeviationController _controller;

		public DeviationStatistics()
		{
		}

		/// <summary>
		/// Loads everything during construction. The statistics are fetched through the Controller
		/// getter, and no setter call can happen before this body runs, so a newly created default
		/// DeviationController is used here.
		/// </summary>
		public DeviationStatistics(int deviationExportID)
		{
			DataSet ds = Controller.GetStatistics(deviationExportID);
			UpdateDeviationStatistics(ds);
		}

		/// <summary>
		/// Created lazily on first read through the null-coalescing assignment. The setter lets a
		/// caller supply another controller before ExportToWebService reads it.
		/// </summary>
		public DeviationController Controller
		{
			get { return _controller ?? (_controller = new DeviationController()); }
			set { _controller = value; }
		}

		/// <summary>
		/// Holds one entry per patient actor ID, in order of first appearance, filled by
		/// GetDeviationPatient. It stays null after the parameterless constructor; each member that
		/// reads it either creates an empty collection first or treats null as a zero total.
		/// </summary>
		public ObservableCollection<DeviationPatient> DeviationPatients { get; set; }

		/// <summary>
		/// Datasetet kan du använda om du vill exportera en statistik
		/// </summary>
		public DataSet ExportDataSet
		{
			get
			{
				// With an empty collection the loop below does nothing, so the result is just the
				// two tables with their columns and no patient rows.
				if (DeviationPatients == null)
					DeviationPatients = new ObservableCollection<DeviationPatient>();

				// A new DataSet is built on every read, so two reads give independent copies. Its
				// name becomes the root element when ExportToXML writes it with WriteXml.
				DataSet ds = new DataSet("DeviationExport");

				// Skapa en sammanställnings-datatabell 
				DataTable deviationTable = ds.Tables.Add("Deviation");
				
				// Skapa en kolumn i sammanställnings-tabellen som länkar till individuella tabellen
				// eftersom man inte kan göra en dual-key i C#
				deviationTable.Columns.Add(new DataColumn("DeviationGUID", typeof(Guid)));
				// These columns describe one deviation record. The category columns added next are
				// bool flags here, while PatientDataTable uses int counts for the same names.
				deviationTable.Columns.Add(new DataColumn("Date", typeof(DateTime)));
				deviationTable.Columns.Add(new DataColumn("PatientCustomerNo", typeof(string)));
				deviationTable.Columns.Add(new DataColumn("PatientPersonalNo", typeof(string)));
				deviationTable.Columns.Add(new DataColumn("PatientName", typeof(string)));
				deviationTable.Columns.Add(new DataColumn("EmployeeLicenseID", typeof(string)));
				deviationTable.Columns.Add(new DataColumn("EmployeeDisplayedName", typeof(string)));
				deviationTable.Columns.Add(new DataColumn("BusinessLicenseID", typeof(string)));
				deviationTable.Columns.Add(new DataColumn("BusinessDisplayedName", typeof(string)));

				// Lägg till kolumnerna för avvikelserna i sammanställnings-tabellen
				AddDeviationColumnsToDataTable(deviationTable, typeof(bool));

				// The restored table starts with only the GUID column. Any further columns and all
				// rows come from the patients' FillExportDataSet calls below, which receive the
				// whole DataSet.
				DataTable restored = ds.Tables.Add("RestoredDeviation");

				restored.Columns.Add(new DataColumn("DeviationGUID", typeof(Guid)));

				// Skapa datatabellerna för de individuella avvikelserna
				foreach (DeviationPatient pat in DeviationPatients)
				{
					// Each patient gets the shared DataSet in collection order, so whatever it
					// writes lands in the same two tables.
					pat.FillExportDataSet(ds);
				}
				return ds;
			}
		}

		public DateTime FromDate { get; set; }

		/// <summary>
		/// Rebuilt on every read. Each patient yields one row, with int category columns where
		/// ExportDataSet has bool ones.
		/// </summary>
		public DataTable PatientDataTable
		{
			get
			{
				// Skapa en sammanställnings-datatabell 
				DataTable deviationTable = new DataTable("IndividualData");

				if (DeviationPatients == null)
					DeviationPatients = new ObservableCollection<DeviationPatient>();

				// Kolumner med namn om patienten som avvikelserna motsvarar
				deviationTable.Columns.Add(new DataColumn("PatientCustomerNo", typeof(string)));
				deviationTable.Columns.Add(new DataColumn("PatientPersonalNo", typeof(string)));
				deviationTable.Columns.Add(new DataColumn("PatientName", typeof(string)));

				// Lägg till kolumnerna för avvikelserna i sammanställnings-tabellen
				AddDeviationColumnsToDataTable(deviationTable, typeof(int));

				// Skapa datatabellerna för de individuella avvikelserna
				foreach (DeviationPatient pat in DeviationPatients)
				{
					// NewRow gives a detached row with this table's schema. FillDataRow sets its
					// values before Add, so the row is filled before it joins the table.
					DataRow row = deviationTable.NewRow();

					pat.FillDataRow(row);
					deviationTable.Rows.Add(row);
				}

				return deviationTable;
			}
		}

		public string SelectedFilter { get; set; }

		public DateTime ToDate { get; set; }

		/// <summary>
		/// Every Total property follows this pattern: a null or empty collection gives 0; otherwise
		/// the per-patient counts are summed on each read, with no caching. Enumerable.Sum over int
		/// uses checked arithmetic, so a total above int.MaxValue throws OverflowException instead
		/// of wrapping. Example: three patients with counts 2, 0 and 5 give 7.
		/// </summary>
		public int TotalCustomercareAudit
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientCustomercareAudit).Sum(); }
		}

		public int TotalCustomercareCalculations
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientCustomercareCalculations).Sum(); }
		}

		public int TotalCustomercareDissatisfaction
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientCustomercareDissatisfaction).Sum(); }
		}

		public int TotalCustomercareNew
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientCustomercareNew).Sum(); }
		}

		/// <summary>
		/// Skapa en datatabell där vi kan lista antalen per avvikelse
		/// </summary>
		public DataTable TotalDataTable
		{
			// Rebuilt on each read with one row per entry of getConceptsList, 52 rows in all. Each
			// Total property is evaluated once per build.
			get
			{
				// Skapa en sammanställnings-datatabell 
				DataTable deviationTable = new DataTable("TotalData");

				// Rubrikrad
				deviationTable.Columns.Add(new DataColumn("Concepts", typeof(string)));
				// The count column is typed string so heading rows can hold blank text. The int
				// totals assigned to it are converted to text when stored.
				deviationTable.Columns.Add(new DataColumn("Number", typeof(string)));

				// The two lists are parallel: entry i of the labels belongs with entry i of the
				// numbers, and both hold 52 entries in the same section order. Adding a category
				// to one list without the same position in the other shifts every later count onto
				// the wrong label.
				List<string> concepts = getConceptsList();
				List<int> numbers = GetConceptsNumbers();

				// The loop runs over the label count, so the numbers list must be at least as long
				// or numbers[i] throws ArgumentOutOfRangeException.
				for (int i = 0; i < concepts.Count; i++)
				{
					DataRow row = deviationTable.NewRow();

					// The row kind is chosen by substring alone, and the "Empty" test comes first.
					// A label containing "Empty" becomes a blank spacer with a null count. One
					// containing a colon becomes a section heading with a single-space count. Any
					// other label gets its total. Example: index 5 holds "Empty2" and gives an
					// empty row; index 0 holds the Filling heading plus ":" and gets " ".
					if (concepts[i].Contains("Empty"))
					{
						row["Concepts"] = "";
						row["Number"] = DBNull.Value;
					}
					else
					{
						row["Concepts"] = concepts[i];
						if (concepts[i].Contains(":"))
							row["Number"] = " ";				// Rubrik - ta bort nummer
						else
							row["Number"] = numbers[i];			// Lägga numret i raden
					}

					deviationTable.Rows.Add(row);
				}

				return deviationTable;
			}
		}

		public int TotalEndodonticsCrownRootFracture
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientEndodonticsCrownRootFracture).Sum(); }
		}

		public int TotalEndodonticsInstrumentFracture
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientEndodonticsInstrumentFracture).Sum(); }
		}

		public int TotalEndodonticsPerforation
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientEndodonticsPerforation).Sum(); }
		}

		public int TotalEndodonticsProvisoriumDislodged
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientEndodonticsProvisoriumDislodged).Sum(); }
		}

		public int TotalEndodonticsRootFillingExcess
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientEndodonticsRootFillingExcess).Sum(); }
		}

		public int TotalEndodonticsShortRootfilling
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientEndodonticsShortRootfilling).Sum(); }
		}

		public int TotalEndodonticsSymptomatic
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientEndodonticsSymptomatic).Sum(); }
		}

		public int TotalFillingDroppedFractured
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientFillingDroppedFractured).Sum(); }
		}

		public int TotalFillingGrinding
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientFillingGrinding).Sum(); }
		}

		public int TotalFillingHypersensibilityPercussion
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientFillingHypersensibilityPercussion).Sum(); }
		}

		public int TotalFillingRemake
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientFillingRemake).Sum(); }
		}

		public int TotalItBackUp
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientItBackUp).Sum(); }
		}

		public int TotalItInfringementPrivacy
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientItInfringementPrivacy).Sum(); }
		}

		public int TotalItSystemOutOfOrder
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientItSystemOutOfOrder).Sum(); }
		}

		public int TotalOrthodonticsCaries
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientOrthodonticsCaries).Sum(); }
		}

		public int TotalOrthodonticsPulpaNecrosis
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientOrthodonticsPulpaNecrosis).Sum(); }
		}

		public int TotalOrthodonticsRootResorption
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientOrthodonticsRootResorption).Sum(); }
		}

		public int TotalPedodontics
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientPedodontics).Sum(); }
		}

		public int TotalProstheticsDeliveryDentalLab
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientProstheticsDeliveryDentalLab).Sum(); }
		}

		public int TotalProstheticsFitting
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientProstheticsFitting).Sum(); }
		}

		public int TotalProstheticsFracture
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientProstheticsFracture).Sum(); }
		}

		public int TotalProstheticsHypersensibilityPercussion
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientProstheticsHypersensibilityPercussion).Sum(); }
		}

		public int TotalProstheticsImpression
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientProstheticsImpression).Sum(); }
		}

		public int TotalProstheticsProvisorium
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientProstheticsProvisorium).Sum(); }
		}

		public int TotalProstheticsScan
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientProstheticsScan).Sum(); }
		}

		public int TotalSurgeryParesthesia
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientSurgeryParesthesia).Sum(); }
		}

		public int TotalSurgeryPostOpSymptom
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientSurgeryPostOpSymptom).Sum(); }
		}

		public int TotalXrayCbct
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientXrayCbct).Sum(); }
		}

		public int TotalXrayIo
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientXrayIo).Sum(); }
		}

		public int TotalXrayLostRadiograph
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientXrayLostRadiograph).Sum(); }
		}

		public int TotalXrayOpg
		{
			get { return (DeviationPatients == null) || (DeviationPatients.Count == 0) ? 0 : DeviationPatients.Select(dev => dev.TotalPatientXrayOpg).Sum(); }
		}

		/// <summary>
		/// Sends one record to its patient, creating the patient the first time its actor ID is
		/// seen. How the record ID is stored is decided by DeviationPatient.AddDeviation.
		/// </summary>
		public void AddDeviation(int actorID, int recordID)
		{
			DeviationPatient patient = GetDeviationPatient(actorID);

			patient.AddDeviation(recordID);
		}

		/// <summary>
		/// Exportera datatabellen XML
		/// </summary>
		public void ExportToXML(int devExportID)
		{
			// Shows a modal save dialog and writes only when the user confirms. Cancelling writes
			// nothing. Example: devExportID 42 suggests the name ExportDeviation_ID_42.xml.
			SaveFileDialog savefile = new SaveFileDialog();

			// Default filename
			savefile.FileName = "ExportDeviation_ID_" + devExportID + ".xml";

			// Set filter for file extension and default file extension 
			savefile.Filter = "XML-file (*.xml)|*.xml";
			// FilterIndex is 1-based, so 1 selects the single XML filter entry.
			savefile.FilterIndex = 1;

			// Visa filerutan
			savefile.RestoreDirectory = true;
			
			// ExportDataSet is read only after the user confirms, so the file reflects the
			// patients as they are at the moment of saving.
			if (savefile.ShowDialog() == DialogResult.OK)
			{
				// Skriv en ny XML-fil
				ExportDataSet.WriteXml(savefile.FileName); 
			}
		}

		/// <summary>
		/// Uses the same find-or-create lookup as AddDeviation, so a restore row for an actor with
		/// no earlier record still creates a patient entry.
		/// </summary>
		public void RestoreDeviation(int actorID, int recordID)
		{
			DeviationPatient patient = GetDeviationPatient(actorID);

			patient.RestoreDeviation(recordID);
		}

		/// <summary>
		/// Expects the tables Deviations, OriginalRestoredDeviations, RestoredDeviations and
		/// DeviationExport. A missing table makes the name indexer return null, and the loop then
		/// throws NullReferenceException. Both add passes run before the restore pass, so each
		/// patient already holds all its added records when its restore rows are handled.
		/// </summary>
		private void UpdateDeviationStatistics(DataSet ds)
		{
			// läs in de vanliga avvikelser
			foreach (DataRow row in ds.Tables["Deviations"].Rows)
			{
				// The (int) casts unbox directly, so PID and ID must hold Int32 values. A DBNull
				// or another numeric type throws InvalidCastException.
				AddDeviation((int)row["PID"], (int)row["ID"]);
			}

			// läs in de låsta avvikelser som är ORIGINAL till en låst avvikelse
			foreach (DataRow row in ds.Tables["OriginalRestoredDeviations"].Rows)
			{
				AddDeviation((int)row["PID"], (int)row["ID"]);
			}

			// läs in låsnings-loggarna där låsta avvikelser är med
			foreach (DataRow row in ds.Tables["RestoredDeviations"].Rows)
			{
				// Restore rows pass the JrOrg_ID column as the record ID, not ID.
				RestoreDeviation((int)row["PID"], (int)row["JrOrg_ID"]);
			}

			// Sätt dates och status
			FromDate = (DateTime)ds.Tables["DeviationExport"].Rows[0]["FromDate"];
			ToDate = (DateTime)ds.Tables["DeviationExport"].Rows[0]["ToDate"];

			// A DBNull DisplayedName is shown as the fixed text "Alla". Any other value is used as
			// text.
			if (ds.Tables["DeviationExport"].Rows[0]["DisplayedName"] == DBNull.Value)
				SelectedFilter = "Alla";
			else
				SelectedFilter = ds.Tables["DeviationExport"].Rows[0]["DisplayedName"].ToString();
		}

		/// <summary>
		/// Section order here must match GetConceptsNumbers position for position. Headings end in
		/// a colon and spacers contain "Empty" so TotalDataTable can tell them apart. The digits
		/// after Empty are not read anywhere.
		/// </summary>
		private List<string> getConceptsList()
		{
			List<string> list = new List<string>();

			// Filling
			list.Add(Resources.Deviation_lblFilling + ":");
			list.Add(Resources.Deviation_FillingDroppedFractured);
			list.Add(Resources.Deviation_FillingHypersensibilityPercussion);
			list.Add(Resources.Deviation_FillingGrinding);
			list.Add(Resources.Deviation_FillingRemake);
			list.Add("Empty2");

			// Prosthetics
			list.Add(Resources.Deviation_lblProsthetics + ":");
			list.Add(Resources.Deviation_ProstheticsImpression);
			list.Add(Resources.Deviation_ProstheticsScan);
			list.Add(Resources.Deviation_ProstheticsFracture);
			list.Add(Resources.Deviation_ProstheticsHypersensibilityPercussion);
			list.Add(Resources.Deviation_ProstheticsDentalLab);
			list.Add(Resources.Deviation_ProstheticsFitting);
			list.Add(Resources.Deviation_ProstheticsProvisorium);
			list.Add("Empty4");

			// Endodontics
			list.Add(Resources.Deviation_lblEndodontics + ":");
			list.Add(Resources.Deviation_EndodonticsInstrumentFracture);
			list.Add(Resources.Deviation_EndodonticsPerforation);
			list.Add(Resources.Deviation_EndodonticsCrownRootFracture);
			list.Add(Resources.Deviation_EndodonticsProvisoriumDislodged);
			list.Add(Resources.Deviation_EndodonticsShortRootFilling);
			list.Add(Resources.Deviation_EndodonticsRootFillingExcess);
			list.Add(Resources.Deviation_EndodonticsSymptomatic);
			list.Add("Empty6");

			// Surgery
			list.Add(Resources.Deviation_lblSurgery + ":");
			list.Add(Resources.Deviation_SurgeryPostOpSymptom);
			list.Add(Resources.Deviation_SurgeryParesthesia);
			list.Add("Empty8");

			// X-Ray
			list.Add(Resources.Deviation_lblXRay + ":");
			list.Add(Resources.Deviation_XRayLostRadiograph);
			list.Add(Resources.Deviation_XRayIO);
			list.Add(Resources.Deviation_XRayOPG);
			list.Add(Resources.Deviation_XRayCBCT);
			list.Add("Empty10");

			// Orthodontics
			list.Add(Resources.Deviation_lblOrthodontics + ":");
			list.Add(Resources.Deviation_OrthodonticsCaries);
			list.Add(Resources.Deviation_OrthodonticsPulpaNecrosis);
			list.Add(Resources.Deviation_OrthodonticsRootResorption);
			list.Add("Empty12");

			// Pedodontics
			list.Add(Resources.Deviation_Pedodontics + ":");
			// Pedodontics has no separate heading resource. The heading is this same label with a
			// colon, and this plain entry is the only count row, at index 40.
			list.Add(Resources.Deviation_Pedodontics);
			list.Add("Empty13");

			// IT
			list.Add(Resources.Deviation_lblIT + ":");
			list.Add(Resources.Deviation_ITBackUp);
			list.Add(Resources.Deviation_ITInfringementPrivacy);
			list.Add(Resources.Deviation_ITSystemOutOfOrder);
			list.Add("Empty14");

			// Customer care
			list.Add(Resources.Deviation_lblCustomerCare + ":");
			list.Add(Resources.Deviation_CustomerCareNew);
			list.Add(Resources.Deviation_CustomerCareAudit);
			list.Add(Resources.Deviation_CustomerCareCalculations);
			list.Add(Resources.Deviation_CustomerCareDissatisfaction);

			// Customer care ends without a spacer, which brings the count to 52, the same as
			// GetConceptsNumbers.
			return list;
		}

		/// <summary>
		/// Each 0 sits at a heading or spacer position, where TotalDataTable never reads the value.
		/// Each section starts and ends with one, except Customer care, which has only the leading
		/// one.
		/// </summary>
		private List<int> GetConceptsNumbers()
		{
			List<int> list = new List<int>();

			// Filling
			list.Add(0);
			// Filling totals follow the label order DroppedFractured, HypersensibilityPercussion,
			// Grinding, Remake, matching label indices 1 to 4.
			list.Add(TotalFillingDroppedFractured);
			list.Add(TotalFillingHypersensibilityPercussion);
			list.Add(TotalFillingGrinding);
			list.Add(TotalFillingRemake);
			list.Add(0);

			// Prosthetics
			list.Add(0);
			list.Add(TotalProstheticsImpression);
			list.Add(TotalProstheticsScan);
			list.Add(TotalProstheticsFracture);
			list.Add(TotalProstheticsHypersensibilityPercussion);
			// The dental-lab label at index 11 pairs with the DeliveryDentalLab total, whose name
			// differs from the label's resource name.
			list.Add(TotalProstheticsDeliveryDentalLab);
			list.Add(TotalProstheticsFitting);
			list.Add(TotalProstheticsProvisorium);
			list.Add(0);

			// Endodontics
			list.Add(0);
			list.Add(TotalEndodonticsInstrumentFracture);
			list.Add(TotalEndodonticsPerforation);
			list.Add(TotalEndodonticsCrownRootFracture);
			list.Add(TotalEndodonticsProvisoriumDislodged);
			list.Add(TotalEndodonticsShortRootfilling);
			list.Add(TotalEndodonticsRootFillingExcess);
			list.Add(TotalEndodonticsSymptomatic);
			list.Add(0);

			// Surgery
			list.Add(0);
			list.Add(TotalSurgeryPostOpSymptom);
			list.Add(TotalSurgeryParesthesia);
			list.Add(0);

			// X-Ray
			list.Add(0);
			list.Add(TotalXrayLostRadiograph);
			list.Add(TotalXrayIo);
			list.Add(TotalXrayOpg);
			list.Add(TotalXrayCbct);
			list.Add(0);

			// Orthodontics
			list.Add(0);
			list.Add(TotalOrthodonticsCaries);
			list.Add(TotalOrthodonticsPulpaNecrosis);
			list.Add(TotalOrthodonticsRootResorption);
			list.Add(0);

			// Pedodontics
			list.Add(0);
			// The pedodontics count sits at index 40, between its heading at 39 and its spacer at
			// 41.
			list.Add(TotalPedodontics);
			list.Add(0);

			// IT
			list.Add(0);
			list.Add(TotalItBackUp);
			list.Add(TotalItInfringementPrivacy);
			list.Add(TotalItSystemOutOfOrder);
			list.Add(0);

			// Customer care
			list.Add(0);
			list.Add(TotalCustomercareNew);
			list.Add(TotalCustomercareAudit);
			list.Add(TotalCustomercareCalculations);
			list.Add(TotalCustomercareDissatisfaction);

			return list;
		}

		/// <summary>
		/// Lägg till alla avvikelcekolumner till en viss datatabell
		/// </summary>
		private static void AddDeviationColumnsToDataTable(DataTable res, Type typ)
		{
			// Filling
			res.Columns.Add(new DataColumn("FillingDroppedFractured", typ));
			res.Columns.Add(new DataColumn("FillingHypersensibilityPercussion", typ));
			res.Columns.Add(new DataColumn("FillingGrinding", typ));
			res.Columns.Add(new DataColumn("FillingRemake", typ));
			// Each free-text "…Other" column is string whatever typ is, so only the category
			// columns change between the bool export table and the int patient table.
			res.Columns.Add(new DataColumn("FillingOther", typeof(string)));

			// Prosthetics
			res.Columns.Add(new DataColumn("ProstheticsImpression", typ));
			res.Columns.Add(new DataColumn("ProstheticsScan", typ));
			res.Columns.Add(new DataColumn("ProstheticsFracture", typ));
			res.Columns.Add(new DataColumn("ProstheticsHypersensibilityPercussion", typ));
			res.Columns.Add(new DataColumn("ProstheticsDeliveryDentalLab", typ));
			res.Columns.Add(new DataColumn("ProstheticsFitting", typ));
			res.Columns.Add(new DataColumn("ProstheticsProvisorium", typ));
			res.Columns.Add(new DataColumn("ProstheticsOther", typeof(string)));
			
			// Endodontics
			res.Columns.Add(new DataColumn("EndodonticsInstrumentFracture", typ));
			res.Columns.Add(new DataColumn("EndodonticsPerforation", typ));
			res.Columns.Add(new DataColumn("EndodonticsCrownRootFracture", typ));
			res.Columns.Add(new DataColumn("EndodonticsProvisoriumDislodged", typ));
			res.Columns.Add(new DataColumn("EndodonticsShortRootfilling", typ));
			res.Columns.Add(new DataColumn("EndodonticsRootFillingExcess", typ));
			res.Columns.Add(new DataColumn("EndodonticsSymptomatic", typ));
			res.Columns.Add(new DataColumn("EndodonticsOther", typeof(string)));
			
			// Surgery
			res.Columns.Add(new DataColumn("SurgeryPostOpSymptom", typ));
			res.Columns.Add(new DataColumn("SurgeryParesthesia", typ));
			res.Columns.Add(new DataColumn("SurgeryOther", typeof(string)));
			
			// X-Ray
			res.Columns.Add(new DataColumn("XrayLostRadiograph", typ));
			res.Columns.Add(new DataColumn("XrayIo", typ));
			res.Columns.Add(new DataColumn("XrayOpg", typ));
			res.Columns.Add(new DataColumn("XrayCbct", typ));
			res.Columns.Add(new DataColumn("XrayOther", typeof(string)));

			// Orthodontics
			res.Columns.Add(new DataColumn("OrthodonticsCaries", typ));
			res.Columns.Add(new DataColumn("OrthodonticsPulpaNecrosis", typ));
			res.Columns.Add(new DataColumn("OrthodonticsRootResorption", typ));
			res.Columns.Add(new DataColumn("OrthodonticsOther", typeof(string)));

			// Pedodontics
			res.Columns.Add(new DataColumn("Pedodontics", typ));
			res.Columns.Add(new DataColumn("PedodonticsOther", typeof(string)));

			// IT
			res.Columns.Add(new DataColumn("ItBackUp", typ));
			res.Columns.Add(new DataColumn("ItInfringementPrivacy", typ));
			res.Columns.Add(new DataColumn("ItSystemOutOfOrder", typ));
			res.Columns.Add(new DataColumn("ItOther", typeof(string)));

			// Customer care
			res.Columns.Add(new DataColumn("CustomercareNew", typ));
			res.Columns.Add(new DataColumn("CustomercareAudit", typ));
			res.Columns.Add(new DataColumn("CustomercareCalculations", typ));
			res.Columns.Add(new DataColumn("CustomercareDissatisfaction", typ));
			res.Columns.Add(new DataColumn("CustomercareOther", typeof(string)));

			// Övrigt
			res.Columns.Add(new DataColumn("Other", typeof(string)));
		}

		/// <summary>
		/// Fills a row with the grand totals as a sums line. The row must come from a table built
		/// like PatientDataTable, or a missing column name throws ArgumentException. The section
		/// "…Other" columns are not set and keep the row's default.
		/// </summary>
		private void AddTotalDeviationsToPatientDataTable(DataRow row)
		{
			// The label goes in the customer number column and the other patient columns are
			// nulled, so the row reads as a sums row in the patient list.
			row["PatientCustomerNo"] = Resources.DeviationStatistics_SumsInDeviationPatients;
			row["PatientPersonalNo"] = DBNull.Value;
			row["PatientName"] = DBNull.Value;

			// Filling
			row["FillingDroppedFractured"] = TotalFillingDroppedFractured;
			// Each Total re-sums all patients, so filling this row walks the collection once per
			// category.
			row["FillingHypersensibilityPercussion"] = TotalFillingHypersensibilityPercussion;
			row["FillingGrinding"] = TotalFillingGrinding;
			row["FillingRemake"] = TotalFillingRemake;

			// Prosthetics
			row["ProstheticsImpression"] = TotalProstheticsImpression;
			row["ProstheticsScan"] = TotalProstheticsScan;
			row["ProstheticsFracture"] = TotalProstheticsFracture;
			row["ProstheticsHypersensibilityPercussion"] = TotalProstheticsHypersensibilityPercussion;
			row["ProstheticsDeliveryDentalLab"] = TotalProstheticsDeliveryDentalLab;
			row["ProstheticsFitting"] = TotalProstheticsFitting;
			row["ProstheticsProvisorium"] = TotalProstheticsProvisorium;
            
			// Endodontics
			row["EndodonticsInstrumentFracture"] = TotalEndodonticsInstrumentFracture;
			row["EndodonticsPerforation"] = TotalEndodonticsPerforation;
			row["EndodonticsCrownRootFracture"] = TotalEndodonticsCrownRootFracture;
			row["EndodonticsProvisoriumDislodged"] = TotalEndodonticsProvisoriumDislodged;
			row["EndodonticsShortRootfilling"] = TotalEndodonticsShortRootfilling;
			row["EndodonticsRootFillingExcess"] = TotalEndodonticsRootFillingExcess;
			row["EndodonticsSymptomatic"] = TotalEndodonticsSymptomatic;
            
			// Surgery
			row["SurgeryPostOpSymptom"] = TotalSurgeryPostOpSymptom;
			row["SurgeryParesthesia"] = TotalSurgeryParesthesia;
            
			// X-Ray
			row["XrayLostRadiograph"] = TotalXrayLostRadiograph;
			row["XrayIo"] = TotalXrayIo;
			row["XrayOpg"] = TotalXrayOpg;
			row["XrayCbct"] = TotalXrayCbct;

			// Orthodontics
			row["OrthodonticsCaries"] = TotalOrthodonticsCaries;
			row["OrthodonticsPulpaNecrosis"] = TotalOrthodonticsPulpaNecrosis;
			row["OrthodonticsRootResorption"] = TotalOrthodonticsRootResorption;

			// Pedodontics
			row["Pedodontics"] = TotalPedodontics;

			// IT
			row["ItBackUp"] = TotalItBackUp;
			row["ItInfringementPrivacy"] = TotalItInfringementPrivacy;
			row["ItSystemOutOfOrder"] = TotalItSystemOutOfOrder;

			// Customercare
			row["CustomercareNew"] = TotalCustomercareNew;
			row["CustomercareAudit"] = TotalCustomercareAudit;
			row["CustomercareCalculations"] = TotalCustomercareCalculations;
			row["CustomercareDissatisfaction"] = TotalCustomercareDissatisfaction;

			// Övrigt
			row["Other"] = DBNull.Value;
		}

		/// <summary>
		/// Find-or-create by actor ID: the first matching entry wins, and a new DeviationPatient is
		/// appended when none matches. Entries stay unique per actor as long as only this method
		/// adds them. The search is linear, so loading n records over m patients costs about n
		/// times m comparisons.
		/// </summary>
		private DeviationPatient GetDeviationPatient(int actorID)
		{
			if (DeviationPatients == null)
				DeviationPatients = new ObservableCollection<DeviationPatient>();

			DeviationPatient dev = (from patients in DeviationPatients where patients.PatientActorID == actorID select patients).FirstOrDefault();

			if (dev != null) return dev;

			dev = new DeviationPatient(actorID);

			// Appending raises CollectionChanged on the ObservableCollection, so a bound view sees
			// each new patient as it is added.
			DeviationPatients.Add(dev); 
			
			return dev;
		}

        /// <summary>
        /// Pushes the export to the service in three passes over newly fetched statistics, without
        /// using DeviationPatients. Each row runs in its own try block, so an exception on one row
        /// is dropped and the next row goes on.
        /// </summary>
        public void ExportToWebService(int deviationExportId, DeviationService.DeviationClient serviceClient)
        {
            // A second call to GetStatistics, separate from any data loaded by the constructor.
            DataSet ds = Controller.GetStatistics(deviationExportId);

            // Add the deviations.
            foreach (DataRow row in ds.Tables["Deviations"].Rows)
            {
                try
                {
                    // The casts need ID and PID to be Int32 and DeviationGUID a Guid; any other
                    // value throws, and the catch skips the row.
                    var deviation = new Deviation((int)row["ID"], (Guid)row["DeviationGUID"]);
                    var patientId = (int)row["PID"];

                    // Patient details are fetched once per deviation row, even when rows share a
                    // patient. Rows[0] needs the fetch to return at least one row, or this row is
                    // skipped.
                    var fetch = new PatientFetcher().GetPatientDynamicByID(PatientDataSelection.None, patientId);
                    var patient = new Patient(fetch.Tables[0].Rows[0]);

                    var wsDeviation = CreateNewDeviation(deviation, patientId, patient);

                    // A create happens only when the lookup returns null, so a rerun does not send
                    // the same GUID twice. A deviation already on the service is left as it is,
                    // even if the local data differ.
                    if (serviceClient.GetDeviation(deviation.DeviationGUID) == null)
                        serviceClient.CreateDeviation(wsDeviation);

                }
                catch (Exception)
                {
                    // Ignore any exceptions in the running loop... we do not want to breka the full run because of a single error.
                }
            }
            // läs in de låsta avvikelser som är ORIGINAL till en låst avvikelse
            foreach (DataRow row in ds.Tables["OriginalRestoredDeviations"].Rows)
            {
                try
                {
                    // Same handling as the first pass, for the original records that restored
                    // deviations refer to.
                    var deviation = new Deviation((int)row["ID"], (Guid)row["DeviationGUID"]);
                    var patientId = (int)row["PID"];

                    var fetch = new PatientFetcher().GetPatientDynamicByID(PatientDataSelection.None, patientId);
                    var patient = new Patient(fetch.Tables[0].Rows[0]);

                    var wsDeviation = CreateNewDeviation(deviation, patientId, patient);
                    if (serviceClient.GetDeviation(deviation.DeviationGUID) == null)
                        serviceClient.CreateDeviation(wsDeviation);

                }
                catch (Exception)
                {
                    // Ignore any exceptions in the running loop... we do not want to breka the full run because of a single error.
                }
            }

            // läs in låsnings-loggarna där låsta avvikelser är med
            foreach (DataRow row in ds.Tables["RestoredDeviations"].Rows)
            {
                try
                {
                    // The original is read back from the service by the GUID text in
                    // OriginalDeviationId, so it must already exist there, possibly from the
                    // passes above. Text that is not a GUID throws FormatException. A null result
                    // makes the copy throw NullReferenceException. Either way the row is skipped.
                    var wsDeviation = CreateDeviationFromView(serviceClient.GetDeviation(new Guid(row["OriginalDeviationId"].ToString())));
                    // Only the status changes: the view's fields are copied as they are and the
                    // code becomes "D" before AlterDeviation, where new records get "N".
                    wsDeviation.StatusCode = "D";
                    serviceClient.AlterDeviation(wsDeviation);
                }
                catch (Exception)
                {
                    // Ignore any exceptions in the running loop... we do not want to breka the full run because of a single error.
                }
            }
        }

        /// <summary>
        /// Copies a service view field by field into the writable Deviation type that
        /// AlterDeviation takes. StatusCode is copied too, but the caller overwrites it. A service
        /// field not listed here is sent with its default value.
        /// </summary>
        private static DeviationService.Deviation CreateDeviationFromView(DeviationService.DeviationView deviation)
        {
            var originalDeviation = new DeviationService.Deviation
			{
				BusinessDisplayedName = deviation.BusinessDisplayedName,
				BusinessLicenseID = deviation.BusinessLicenseID,
				CustomercareAudit = deviation.CustomercareAudit,
				CustomercareCalculations = deviation.CustomercareCalculations,
				CustomercareDissatisfaction = deviation.CustomercareDissatisfaction,
				CustomercareNew = deviation.CustomercareNew,
				Date = deviation.Date,
				DeviationGUID = deviation.DeviationGUID,
				EmployeeDisplayedName = deviation.EmployeeDisplayedName,
				EmployeeLicenseID = deviation.EmployeeLicenseID,
				EndodonticsCrownRootFracture = deviation.EndodonticsCrownRootFracture,
				EndodonticsInstrumentFracture = deviation.EndodonticsInstrumentFracture,
				EndodonticsPerforation = deviation.EndodonticsPerforation,
				EndodonticsProvisoriumDislodged = deviation.EndodonticsProvisoriumDislodged,
				EndodonticsRootFillingExcess = deviation.EndodonticsRootFillingExcess,
				EndodonticsShortRootfilling = deviation.EndodonticsShortRootfilling,
				EndodonticsSymptomatic = deviation.EndodonticsSymptomatic,
				FillingDroppedFractured = deviation.FillingDroppedFractured,
				FillingGrinding = deviation.FillingGrinding,
				FillingHypersensibilityPercussion = deviation.FillingHypersensibilityPercussion,
				FillingRemake = deviation.FillingRemake,
				ItBackUp = deviation.ItBackUp,
				ItInfringementPrivacy = deviation.ItInfringementPrivacy,
				ItSystemOutOfOrder = deviation.ItSystemOutOfOrder,
				OrthodonticsCaries = deviation.OrthodonticsCaries,
				OrthodonticsPulpaNecrosis = deviation.OrthodonticsPulpaNecrosis,
				OrthodonticsRootResorption = deviation.OrthodonticsRootResorption,
				Other = deviation.Other,
				PatientCustomerNo = deviation.PatientCustomerNo,
				PatientName = deviation.PatientName,
				PatientPersonalNo = deviation.PatientPersonalNo,
				Pedodontics = deviation.Pedodontics,
				ProstheticsDeliveryDentalLab = deviation.ProstheticsDeliveryDentalLab,
				ProstheticsFitting = deviation.ProstheticsFitting,
				ProstheticsFracture = deviation.ProstheticsFracture,
				ProstheticsHypersensibilityPercussion = deviation.ProstheticsHypersensibilityPercussion,
				ProstheticsImpression = deviation.ProstheticsImpression,
				ProstheticsProvisorium = deviation.ProstheticsProvisorium,
				ProstheticsScan = deviation.ProstheticsScan,
                StatusCode = deviation.StatusCode,
                SurgeryParesthesia = deviation.SurgeryParesthesia,
				SurgeryPostOpSymptom = deviation.SurgeryPostOpSymptom,
				XrayCbct = deviation.XrayCbct,
				XrayIo = deviation.XrayIo,
				XrayLostRadiograph = deviation.XrayLostRadiograph,
				XrayOpg = deviation.XrayOpg
			};
            return originalDeviation;
        }

        /// <summary>
        /// Maps a local Deviation to the service type. Patient number, name and personal number
        /// come from the fetched Patient, not from the deviation. EmployeeLicenseID is turned into
        /// text. The free-text Other becomes a flag that is true only when the text has a
        /// non-whitespace character. Example: "  " gives false and "x" gives true.
        /// </summary>
        private static DeviationService.Deviation CreateNewDeviation(Deviation deviation, int deviationPatientId, Patient patient)
        {
            var originalDeviation = new DeviationService.Deviation
            {
                BusinessDisplayedName = deviation.BusinessDisplayedName,
                BusinessLicenseID = deviation.BusinessLicenseID,
                CustomercareAudit = deviation.CustomerCareAudit,
                CustomercareCalculations = deviation.CustomerCareCalculations,
                CustomercareDissatisfaction = deviation.CustomerCareDissatisfaction,
                CustomercareNew = deviation.CustomerCareNew,
                Date = deviation.Date,
                DeviationGUID = deviation.DeviationGUID,
                EmployeeDisplayedName = deviation.EmployeeDisplayedName,
                EmployeeLicenseID = deviation.EmployeeLicenseID.ToString(),
                EndodonticsCrownRootFracture = deviation.EndodonticsCrownRootFracture,
                EndodonticsInstrumentFracture = deviation.EndodonticsInstrumentFracture,
                EndodonticsPerforation = deviation.EndodonticsPerforation,
                EndodonticsProvisoriumDislodged = deviation.EndodonticsProvisoriumDislodged,
                EndodonticsRootFillingExcess = deviation.EndodonticsRootFillingExcess,
                EndodonticsShortRootfilling = deviation.EndodonticsShortRootfilling,
                EndodonticsSymptomatic = deviation.EndodonticsSymptomatic,
                FillingDroppedFractured = deviation.FillingDroppedFractured,
                FillingGrinding = deviation.FillingGrinding,
                FillingHypersensibilityPercussion = deviation.FillingHypersensibilityPercussion,
                FillingRemake = deviation.FillingRemake,
                ItBackUp = deviation.ITBackUp,
                ItInfringementPrivacy = deviation.ITInfringementPrivacy,
                ItSystemOutOfOrder = deviation.ITSystemOutOfOrder,
                OrthodonticsCaries = deviation.OrthodonticsCaries,
                OrthodonticsPulpaNecrosis = deviation.OrthodonticsPulpaNecrosis,
                OrthodonticsRootResorption = deviation.OrthodonticsRootResorption,
                Other = !string.IsNullOrWhiteSpace(deviation.Other),
                PatientCustomerNo = patient.CustomerNumber,
                PatientName = patient.DisplayedName,
                PatientPersonalNo = patient.DisplayedPersonalNo,
                Pedodontics = deviation.Pedodontics,
                ProstheticsDeliveryDentalLab = deviation.ProstheticsDeliveryDentalLab,
                ProstheticsFitting = deviation.ProstheticsFitting,
                ProstheticsFracture = deviation.ProstheticsFracture,
                ProstheticsHypersensibilityPercussion = deviation.ProstheticsHypersensibilityPercussion,
                ProstheticsImpression = deviation.ProstheticsImpression,
                ProstheticsProvisorium = deviation.ProstheticsProvisorium,
                ProstheticsScan = deviation.ProstheticsScan,
                StatusCode = "N", // New deviation
                SurgeryParesthesia = deviation.SurgeryParesthesia,
                SurgeryPostOpSymptom = deviation.SurgeryPostOpSymptom,
                XrayCbct = deviation.XRayCBCT,
                XrayIo = deviation.XRayIO,
                XrayLostRadiograph = deviation.XRayLostRadiograph,
                XrayOpg = deviation.XRayOPG
            };
            return originalDeviation;
        }
	}
}
