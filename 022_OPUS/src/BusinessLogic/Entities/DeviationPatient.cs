/*
 * Aggregates deviation records for one patient, identified by an actor ID, into per-category
 * counts and combined free-text notes that fill DataRows for reports and exports. Records enter
 * through AddDeviation into Deviations or through RestoreDeviation into RestoredDeviations. Each
 * count is the number of flagged entries in the first list minus the number in the second. Patient
 * name, personal number and customer number come from a data set that the controller loads on
 * first use and the instance keeps afterwards. FillDataRow writes one summary row for the patient,
 * while FillExportDataSet writes one row per added deviation and one GUID-only row per restored
 * one.
 */
using System;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Text;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Helpers;
using OPUS.General;

namespace OPUS.BusinessLogic.Entities
{
    /// <summary>
    /// Instances hold mutable lists that callers may replace through the public setters, so every
    /// derived value reflects the lists current at the moment it is read.
    /// </summary>
    public class DeviationPatient
    {
        /// <summary>
        /// Created per instance in the constructor and used here only to load the patient data set.
        /// </summary>
        private DeviationController controller;
        /// <summary>
        /// Cache behind PatientDataSet; it stays null until the first read. If the controller
        /// returns null, it stays null and the load is retried on the next read.
        /// </summary>
        private DataSet _patientDataSet;

        /// <summary>
        /// Does no database work; patient data is fetched lazily when a patient property or fill
        /// method first needs it.
        /// </summary>
        public DeviationPatient(int actorID)
        {
            PatientActorID = actorID;
            controller = new DeviationController();
            // Both lists start empty, so totals read as 0 and texts as an empty string before any
            // record is added.
            Deviations = new ObservableCollection<Deviation>();
            RestoredDeviations = new ObservableCollection<Deviation>();
        }

        /// <summary>
        /// Entries counted as additions; each one adds one to every total whose flag it has set.
        /// </summary>
        public ObservableCollection<Deviation> Deviations { get; set; }
        /// <summary>
        /// Entries counted as removals; each flagged one subtracts one from the matching total,
        /// while its free text is still appended to the text summaries.
        /// </summary>
        public ObservableCollection<Deviation> RestoredDeviations { get; set; }
        /// <summary>
        /// Settable after construction; changing it after PatientDataSet has been read does not
        /// reload the data, because the cache is never cleared.
        /// </summary>
        public int PatientActorID { get; set; }

        public DataSet PatientDataSet
        {
            // The ?? assignment loads once per non-null result; later reads return the same
            // DataSet instance, so changes to the stored data after the first read are not seen.
            get { return _patientDataSet ?? (_patientDataSet = controller.GetPatientDataSetByActorID(PatientActorID)); }
        }

        public string PatientName
        {
            // Reads the first row of the first table and throws IndexOutOfRangeException when the
            // set has no table or that table has no row. A DBNull in AddressProtection is turned
            // into a byte by OpusConvertDBNull before both values go to
            // AddressProtection.GetPatientName, whose result is returned as is.
            get { return AddressProtection.GetPatientName(PatientDataSet.Tables[0].Rows[0]["DisplayedName"].ToString(), OpusConvertDBNull.NullToByte(PatientDataSet.Tables[0].Rows[0]["AddressProtection"])); }
        }

        public string PatientPersonalNo
        {
            // Uses the same first-row rule as PatientName but is not passed through
            // AddressProtection; a DBNull value becomes an empty string through ToString.
            get { return PatientDataSet.Tables[0].Rows[0]["DisplayedPersonalNo"].ToString(); }
        }

        public string PatientCustomerNo
        {
            // Same source row; the value is returned as text whatever the column type.
            get { return PatientDataSet.Tables[0].Rows[0]["CustomerNo"].ToString(); }
        }

        /// <summary>
        /// Net count: flagged entries in Deviations minus flagged entries in RestoredDeviations,
        /// recomputed by walking both lists on every read.
        /// </summary>
        public int TotalPatientFillingDroppedFractured
        {
            get
            {
                var added = Deviations.Where(dev => dev.FillingDroppedFractured).Count();
                var deleted = RestoredDeviations.Where(dev => dev.FillingDroppedFractured).Count();

                // Nothing clamps the difference. Three added deviations flagged and one restored
                // flagged give 2; none added and one restored give -1; two empty lists give 0.
                return added - deleted;
            }
        }

        /// <summary>
        /// Follows the same added-minus-restored rule as every TotalPatient property; nothing is
        /// cached between reads.
        /// </summary>
        public int TotalPatientFillingHypersensibilityPercussion
        {
            get
            {
                var added = Deviations.Where(dev => dev.FillingHypersensibilityPercussion).Count();
                var deleted = RestoredDeviations.Where(dev => dev.FillingHypersensibilityPercussion).Count();

                return added - deleted;
            }
        }

        public int TotalPatientFillingGrinding
        {
            get
            {
                var added = Deviations.Where(dev => dev.FillingGrinding).Count();
                var deleted = RestoredDeviations.Where(dev => dev.FillingGrinding).Count();

                return added - deleted;
            }
        }

        public int TotalPatientFillingRemake
        {
            get
            {
                var added = Deviations.Where(dev => dev.FillingRemake).Count();
                var deleted = RestoredDeviations.Where(dev => dev.FillingRemake).Count();

                return added - deleted;
            }
        }

        /// <summary>
        /// The seven prosthetics counts start here; FillDataRow writes them in this order, followed
        /// by the ProstheticsOther text.
        /// </summary>
        public int TotalPatientProstheticsImpression
        {
            get
            {
                var added = Deviations.Where(dev => dev.ProstheticsImpression).Count();
                var deleted = RestoredDeviations.Where(dev => dev.ProstheticsImpression).Count();

                return added - deleted;
            }
        }

        public int TotalPatientProstheticsScan
        {
            get
            {
                var added = Deviations.Where(dev => dev.ProstheticsScan).Count();
                var deleted = RestoredDeviations.Where(dev => dev.ProstheticsScan).Count();

                return added - deleted;
            }
        }

        public int TotalPatientProstheticsFracture
        {
            get
            {
                var added = Deviations.Where(dev => dev.ProstheticsFracture).Count();
                var deleted = RestoredDeviations.Where(dev => dev.ProstheticsFracture).Count();

                return added - deleted;
            }
        }

        public int TotalPatientProstheticsHypersensibilityPercussion
        {
            get
            {
                var added = Deviations.Where(dev => dev.ProstheticsHypersensibilityPercussion).Count();
                var deleted = RestoredDeviations.Where(dev => dev.ProstheticsHypersensibilityPercussion).Count();

                return added - deleted;
            }
        }

        public int TotalPatientProstheticsDeliveryDentalLab
        {
            get
            {
                var added = Deviations.Where(dev => dev.ProstheticsDeliveryDentalLab).Count();
                var deleted = RestoredDeviations.Where(dev => dev.ProstheticsDeliveryDentalLab).Count();

                return added - deleted;
            }
        }

        public int TotalPatientProstheticsFitting
        {
            get
            {
                var added = Deviations.Where(dev => dev.ProstheticsFitting).Count();
                var deleted = RestoredDeviations.Where(dev => dev.ProstheticsFitting).Count();

                return added - deleted;
            }
        }

        public int TotalPatientProstheticsProvisorium
        {
            get
            {
                var added = Deviations.Where(dev => dev.ProstheticsProvisorium).Count();
                var deleted = RestoredDeviations.Where(dev => dev.ProstheticsProvisorium).Count();

                return added - deleted;
            }
        }

        /// <summary>
        /// Endodontics has seven counts, as many as prosthetics; each is read on its own, so
        /// FillDataRow walks both lists seven times for this category alone.
        /// </summary>
        public int TotalPatientEndodonticsInstrumentFracture
        {
            get
            {
                var added = Deviations.Where(dev => dev.EndodonticsInstrumentFracture).Count();
                var deleted = RestoredDeviations.Where(dev => dev.EndodonticsInstrumentFracture).Count();

                return added - deleted;
            }
        }

        public int TotalPatientEndodonticsPerforation
        {
            get
            {
                var added = Deviations.Where(dev => dev.EndodonticsPerforation).Count();
                var deleted = RestoredDeviations.Where(dev => dev.EndodonticsPerforation).Count();

                return added - deleted;
            }
        }

        public int TotalPatientEndodonticsCrownRootFracture
        {
            get
            {
                var added = Deviations.Where(dev => dev.EndodonticsCrownRootFracture).Count();
                var deleted = RestoredDeviations.Where(dev => dev.EndodonticsCrownRootFracture).Count();

                return added - deleted;
            }
        }

        public int TotalPatientEndodonticsProvisoriumDislodged
        {
            get
            {
                var added = Deviations.Where(dev => dev.EndodonticsProvisoriumDislodged).Count();
                var deleted = RestoredDeviations.Where(dev => dev.EndodonticsProvisoriumDislodged).Count();

                return added - deleted;
            }
        }

        public int TotalPatientEndodonticsShortRootfilling
        {
            get
            {
                var added = Deviations.Where(dev => dev.EndodonticsShortRootfilling).Count();
                var deleted = RestoredDeviations.Where(dev => dev.EndodonticsShortRootfilling).Count();

                return added - deleted;
            }
        }

        public int TotalPatientEndodonticsRootFillingExcess
        {
            get
            {
                var added = Deviations.Where(dev => dev.EndodonticsRootFillingExcess).Count();
                var deleted = RestoredDeviations.Where(dev => dev.EndodonticsRootFillingExcess).Count();

                return added - deleted;
            }
        }

        public int TotalPatientEndodonticsSymptomatic
        {
            get
            {
                var added = Deviations.Where(dev => dev.EndodonticsSymptomatic).Count();
                var deleted = RestoredDeviations.Where(dev => dev.EndodonticsSymptomatic).Count();

                return added - deleted;
            }
        }

        public int TotalPatientSurgeryPostOpSymptom
        {
            get
            {
                var added = Deviations.Where(dev => dev.SurgeryPostOpSymptom).Count();
                var deleted = RestoredDeviations.Where(dev => dev.SurgeryPostOpSymptom).Count();

                return added - deleted;
            }
        }

        public int TotalPatientSurgeryParesthesia
        {
            get
            {
                var added = Deviations.Where(dev => dev.SurgeryParesthesia).Count();
                var deleted = RestoredDeviations.Where(dev => dev.SurgeryParesthesia).Count();

                return added - deleted;
            }
        }

        /// <summary>
        /// The Deviation flags are spelled XRay…, while the matching row columns written by
        /// FillDataRow are spelled Xray….
        /// </summary>
        public int TotalPatientXrayLostRadiograph
        {
            get
            {
                var added = Deviations.Where(dev => dev.XRayLostRadiograph).Count();
                var deleted = RestoredDeviations.Where(dev => dev.XRayLostRadiograph).Count();

                return added - deleted;
            }
        }

        public int TotalPatientXrayIo
        {
            get
            {
                var added = Deviations.Where(dev => dev.XRayIO).Count();
                var deleted = RestoredDeviations.Where(dev => dev.XRayIO).Count();

                return added - deleted;
            }
        }

        public int TotalPatientXrayOpg
        {
            get
            {
                var added = Deviations.Where(dev => dev.XRayOPG).Count();
                var deleted = RestoredDeviations.Where(dev => dev.XRayOPG).Count();

                return added - deleted;
            }
        }

        public int TotalPatientXrayCbct
        {
            get
            {
                var added = Deviations.Where(dev => dev.XRayCBCT).Count();
                var deleted = RestoredDeviations.Where(dev => dev.XRayCBCT).Count();

                return added - deleted;
            }
        }

        public int TotalPatientOrthodonticsCaries
        {
            get
            {
                var added = Deviations.Where(dev => dev.OrthodonticsCaries).Count();
                var deleted = RestoredDeviations.Where(dev => dev.OrthodonticsCaries).Count();

                return added - deleted;
            }
        }

        public int TotalPatientOrthodonticsPulpaNecrosis
        {
            get
            {
                var added = Deviations.Where(dev => dev.OrthodonticsPulpaNecrosis).Count();
                var deleted = RestoredDeviations.Where(dev => dev.OrthodonticsPulpaNecrosis).Count();

                return added - deleted;
            }
        }

        public int TotalPatientOrthodonticsRootResorption
        {
            get
            {
                var added = Deviations.Where(dev => dev.OrthodonticsRootResorption).Count();
                var deleted = RestoredDeviations.Where(dev => dev.OrthodonticsRootResorption).Count();

                return added - deleted;
            }
        }

        /// <summary>
        /// Pedodontics has a single flag, so this one count plus PedodonticsOther is the whole
        /// category.
        /// </summary>
        public int TotalPatientPedodontics
        {
            get
            {
                var added = Deviations.Where(dev => dev.Pedodontics).Count();
                var deleted = RestoredDeviations.Where(dev => dev.Pedodontics).Count();

                return added - deleted;
            }
        }

        public int TotalPatientItBackUp
        {
            get
            {
                var added = Deviations.Where(dev => dev.ITBackUp).Count();
                var deleted = RestoredDeviations.Where(dev => dev.ITBackUp).Count();

                return added - deleted;
            }
        }

        public int TotalPatientItInfringementPrivacy
        {
            get
            {
                var added = Deviations.Where(dev => dev.ITInfringementPrivacy).Count();
                var deleted = RestoredDeviations.Where(dev => dev.ITInfringementPrivacy).Count();

                return added - deleted;
            }
        }

        public int TotalPatientItSystemOutOfOrder
        {
            get
            {
                var added = Deviations.Where(dev => dev.ITSystemOutOfOrder).Count();
                var deleted = RestoredDeviations.Where(dev => dev.ITSystemOutOfOrder).Count();

                return added - deleted;
            }
        }

        /// <summary>
        /// The four customer-care counts end the flagged categories; FillDataRow writes them just
        /// before the CustomercareOther text.
        /// </summary>
        public int TotalPatientCustomercareNew
        {
            get
            {
                var added = Deviations.Where(dev => dev.CustomerCareNew).Count();
                var deleted = RestoredDeviations.Where(dev => dev.CustomerCareNew).Count();

                return added - deleted;
            }
        }

        public int TotalPatientCustomercareAudit
        {
            get
            {
                var added = Deviations.Where(dev => dev.CustomerCareAudit).Count();
                var deleted = RestoredDeviations.Where(dev => dev.CustomerCareAudit).Count();

                return added - deleted;
            }
        }

        public int TotalPatientCustomercareCalculations
        {
            get
            {
                var added = Deviations.Where(dev => dev.CustomerCareCalculations).Count();
                var deleted = RestoredDeviations.Where(dev => dev.CustomerCareCalculations).Count();

                return added - deleted;
            }
        }

        public int TotalPatientCustomercareDissatisfaction
        {
            get
            {
                var added = Deviations.Where(dev => dev.CustomerCareDissatisfaction).Count();
                var deleted = RestoredDeviations.Where(dev => dev.CustomerCareDissatisfaction).Count();

                return added - deleted;
            }
        }

        /// <summary>
        /// Joins the general note of every deviation, added ones first and then restored ones, one
        /// per line with the environment's line terminator. Unlike the counts, restored entries are
        /// appended rather than subtracted. Only the empty string is skipped; a null note passes
        /// the check and adds an empty line. Notes "a" and "b" give "a", newline, "b", newline; no
        /// notes give an empty string.
        /// </summary>
        public string Other
        {
            get
            {
                var builder = new StringBuilder();
                foreach (var dev in Deviations)
                {
                    if (dev.Other != "")
                    {
                        builder.AppendLine(dev.Other);
                    }
                }
                // Restored notes come after all added notes, even when both belong to the same
                // record.
                foreach (var dev in RestoredDeviations)
                {
                    if (dev.Other != "")
                    {
                        builder.AppendLine(dev.Other);
                    }
                }
                return builder.ToString();
            }
        }

        /// <summary>
        /// Same joining rule as Other but over FillingOtherText; the result is a string typed as
        /// object and is stored unchanged in the FillingOther column.
        /// </summary>
        public object FillingOther
        {
            get
            {
                var builder = new StringBuilder();
                foreach (var dev in Deviations)
                {
                    if (dev.FillingOtherText != "")
                    {
                        builder.AppendLine(dev.FillingOtherText);
                    }
                }
                foreach (var dev in RestoredDeviations)
                {
                    if (dev.FillingOtherText != "")
                    {
                        builder.AppendLine(dev.FillingOtherText);
                    }
                }
                return builder.ToString();
            }
        }

        /// <summary>
        /// Each category's …Other property repeats this pattern over its own text field, so line
        /// order always follows the order of the two lists.
        /// </summary>
        public object ProstheticsOther
        {
            get
            {
                var builder = new StringBuilder();
                foreach (var dev in Deviations)
                {
                    if (dev.ProstheticsOtherText != "")
                    {
                        builder.AppendLine(dev.ProstheticsOtherText);
                    }
                }
                foreach (var dev in RestoredDeviations)
                {
                    if (dev.ProstheticsOtherText != "")
                    {
                        builder.AppendLine(dev.ProstheticsOtherText);
                    }
                }
                return builder.ToString();
            }
        }

        public object EndodonticsOther
        {
            get
            {
                var builder = new StringBuilder();
                foreach (var dev in Deviations)
                {
                    if (dev.EndodonticsOtherText != "")
                    {
                        builder.AppendLine(dev.EndodonticsOtherText);
                    }
                }
                foreach (var dev in RestoredDeviations)
                {
                    if (dev.EndodonticsOtherText != "")
                    {
                        builder.AppendLine(dev.EndodonticsOtherText);
                    }
                }
                return builder.ToString();
            }
        }

        public object SurgeryOther
        {
            get
            {
                var builder = new StringBuilder();
                foreach (var dev in Deviations)
                {
                    if (dev.SurgeryOtherText != "")
                    {
                        builder.AppendLine(dev.SurgeryOtherText);
                    }
                }
                foreach (var dev in RestoredDeviations)
                {
                    if (dev.SurgeryOtherText != "")
                    {
                        builder.AppendLine(dev.SurgeryOtherText);
                    }
                }
                return builder.ToString();
            }
        }

        public object XrayOther
        {
            get
            {
                var builder = new StringBuilder();
                foreach (var dev in Deviations)
                {
                    if (dev.XRayOtherText != "")
                    {
                        builder.AppendLine(dev.XRayOtherText);
                    }
                }
                foreach (var dev in RestoredDeviations)
                {
                    if (dev.XRayOtherText != "")
                    {
                        builder.AppendLine(dev.XRayOtherText);
                    }
                }
                return builder.ToString();
            }
        }

        public object OrthodonticsOther
        {
            get
            {
                var builder = new StringBuilder();
                foreach (var dev in Deviations)
                {
                    if (dev.OrthodonticsOtherText != "")
                    {
                        builder.AppendLine(dev.OrthodonticsOtherText);
                    }
                }
                foreach (var dev in RestoredDeviations)
                {
                    if (dev.OrthodonticsOtherText != "")
                    {
                        builder.AppendLine(dev.OrthodonticsOtherText);
                    }
                }
                return builder.ToString();
            }
        }

        public object PedodonticsOther
        {
            get
            {
                var builder = new StringBuilder();
                foreach (var dev in Deviations)
                {
                    if (dev.PedodonticsOtherText != "")
                    {
                        builder.AppendLine(dev.PedodonticsOtherText);
                    }
                }
                foreach (var dev in RestoredDeviations)
                {
                    if (dev.PedodonticsOtherText != "")
                    {
                        builder.AppendLine(dev.PedodonticsOtherText);
                    }
                }
                return builder.ToString();
            }
        }

        public object ItOther
        {
            get
            {
                var builder = new StringBuilder();
                foreach (var dev in Deviations)
                {
                    if (dev.ITOtherText != "")
                    {
                        builder.AppendLine(dev.ITOtherText);
                    }
                }
                foreach (var dev in RestoredDeviations)
                {
                    if (dev.ITOtherText != "")
                    {
                        builder.AppendLine(dev.ITOtherText);
                    }
                }
                return builder.ToString();
            }
        }

        public object CustomercareOther
        {
            get
            {
                var builder = new StringBuilder();
                foreach (var dev in Deviations)
                {
                    if (dev.CustomerCareOtherText != "")
                    {
                        builder.AppendLine(dev.CustomerCareOtherText);
                    }
                }
                foreach (var dev in RestoredDeviations)
                {
                    if (dev.CustomerCareOtherText != "")
                    {
                        builder.AppendLine(dev.CustomerCareOtherText);
                    }
                }
                return builder.ToString();
            }
        }

        /// <summary>
        /// Builds a Deviation from the record ID with both other constructor arguments zero and
        /// appends it. There is no duplicate check, so adding the same record ID twice counts its
        /// flags twice.
        /// </summary>
        internal void AddDeviation(int recordID)
        {
            var dev = new Deviation(recordID, 0, 0);
            Deviations.Add(dev);
        }

        /// <summary>
        /// Writes patient details, every net count and every category text into one row, so the
        /// row's table must define all of these columns. An unknown column makes the DataRow
        /// indexer throw ArgumentException part-way, which leaves the columns written so far set.
        /// </summary>
        internal void FillDataRow(DataRow row)
        {
            // Reading these values triggers the lazy patient load, so a missing patient row
            // surfaces here as an exception before any count is written.
            FillPatientInformationDataRow(row);

            // Counts go into the columns unchanged, including negative values.
            row["FillingDroppedFractured"] = TotalPatientFillingDroppedFractured;
            row["FillingHypersensibilityPercussion"] = TotalPatientFillingHypersensibilityPercussion;
            row["FillingGrinding"] = TotalPatientFillingGrinding;
            row["FillingRemake"] = TotalPatientFillingRemake;
            row["FillingOther"] = FillingOther;

            row["ProstheticsImpression"] = TotalPatientProstheticsImpression;
            row["ProstheticsScan"] = TotalPatientProstheticsScan;
            row["ProstheticsFracture"] = TotalPatientProstheticsFracture;
            row["ProstheticsHypersensibilityPercussion"] = TotalPatientProstheticsHypersensibilityPercussion;
            row["ProstheticsDeliveryDentalLab"] = TotalPatientProstheticsDeliveryDentalLab;
            row["ProstheticsFitting"] = TotalPatientProstheticsFitting;
            row["ProstheticsProvisorium"] = TotalPatientProstheticsProvisorium;
            row["ProstheticsOther"] = ProstheticsOther;

            row["EndodonticsInstrumentFracture"] = TotalPatientEndodonticsInstrumentFracture;
            row["EndodonticsPerforation"] = TotalPatientEndodonticsPerforation;
            row["EndodonticsCrownRootFracture"] = TotalPatientEndodonticsCrownRootFracture;
            row["EndodonticsProvisoriumDislodged"] = TotalPatientEndodonticsProvisoriumDislodged;
            row["EndodonticsShortRootfilling"] = TotalPatientEndodonticsShortRootfilling;
            row["EndodonticsRootFillingExcess"] = TotalPatientEndodonticsRootFillingExcess;
            row["EndodonticsSymptomatic"] = TotalPatientEndodonticsSymptomatic;
            row["EndodonticsOther"] = EndodonticsOther;

            row["SurgeryPostOpSymptom"] = TotalPatientSurgeryPostOpSymptom;
            row["SurgeryParesthesia"] = TotalPatientSurgeryParesthesia;
            row["SurgeryOther"] = SurgeryOther;

            row["XrayLostRadiograph"] = TotalPatientXrayLostRadiograph;
            row["XrayIo"] = TotalPatientXrayIo;
            row["XrayOpg"] = TotalPatientXrayOpg;
            row["XrayCbct"] = TotalPatientXrayCbct;
            row["XrayOther"] = XrayOther;

            row["OrthodonticsCaries"] = TotalPatientOrthodonticsCaries;
            row["OrthodonticsPulpaNecrosis"] = TotalPatientOrthodonticsPulpaNecrosis;
            row["OrthodonticsRootResorption"] = TotalPatientOrthodonticsRootResorption;
            row["OrthodonticsOther"] = OrthodonticsOther;

            row["Pedodontics"] = TotalPatientPedodontics;
            row["PedodonticsOther"] = PedodonticsOther;

            row["ItBackUp"] = TotalPatientItBackUp;
            row["ItInfringementPrivacy"] = TotalPatientItInfringementPrivacy;
            row["ItSystemOutOfOrder"] = TotalPatientItSystemOutOfOrder;
            row["ItOther"] = ItOther;

            row["CustomercareNew"] = TotalPatientCustomercareNew;
            row["CustomercareAudit"] = TotalPatientCustomercareAudit;
            row["CustomercareCalculations"] = TotalPatientCustomercareCalculations;
            row["CustomercareDissatisfaction"] = TotalPatientCustomercareDissatisfaction;
            row["CustomercareOther"] = CustomercareOther;

            // The general notes come last; this is the only column not tied to one category.
            row["Other"] = Other;
        }

        /// <summary>
        /// Mirror of AddDeviation for the removal list. Restoring never removes an entry from
        /// Deviations, so a record ID that is both added and restored appears in both lists and
        /// nets to zero in each count where the two objects carry the same flags.
        /// </summary>
        internal void RestoreDeviation(int recordID)
        {
            var dev = new Deviation(recordID, 0, 0);
            RestoredDeviations.Add(dev);
        }

        /// <summary>
        /// Exports individual records rather than totals: one Deviation row per added deviation and
        /// one RestoredDeviation row per restored one. Both tables must exist in res, because the
        /// string indexer returns null for an unknown name and the call to NewRow then fails.
        /// </summary>
        internal void FillExportDataSet(DataSet res)
        {
            foreach (var dev in Deviations)
            {
                // NewRow creates a row with the table's schema but does not attach it; the row
                // joins the table only at Rows.Add, after all its columns are filled.
                var row = res.Tables["Deviation"].NewRow();
                dev.FillDataRow(row);
                // Runs after the deviation's own fill, so the three patient columns end up holding
                // this patient's values whatever was written to them before.
                FillPatientInformationDataRow(row);
                res.Tables["Deviation"].Rows.Add(row);
            }

            foreach (var dev in RestoredDeviations)
            {
                var row = res.Tables["RestoredDeviation"].NewRow();
                // Restored rows carry only the deviation GUID; their other columns keep their
                // defaults, so the table must allow that.
                row["DeviationGUID"] = dev.DeviationGUID;
                res.Tables["RestoredDeviation"].Rows.Add(row);
            }
        }

        /// <summary>
        /// Shared by FillDataRow and FillExportDataSet. Each call reads the three patient
        /// properties again, which index the cached data set but do not reload it once a non-null
        /// set is held.
        /// </summary>
        private void FillPatientInformationDataRow(DataRow row)
        {
            row["PatientName"] = PatientName;
            row["PatientPersonalNo"] = PatientPersonalNo;
            row["PatientCustomerNo"] = PatientCustomerNo;
        }
    }
}
