/*
 * Builds the view model behind a deviation registration window. It creates a Deviation for the
 * given record, the active business and the active employee, and exposes close, print and cancel
 * commands to the view. The close and print commands save through Save, and cancel saves only when
 * the user answers Yes to its prompt. Save stores the entity and then writes the outcome (saved
 * flag, GUID and a generated summary text) back onto the event args passed in at construction. The
 * summary is built category by category into one string of "heading: item, item; " segments.
 */
using System;
using System.Text;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.Global;
using OPUS.UI.General;
using Rallavik.UI.Wpf.MVVM;
using Rallavik.UI.Wpf.Properties;
using Rallavik.UI.Wpf.Reports;
using Rallavik.UI.Wpf.View;

namespace Rallavik.UI.Wpf.ViewModel
{
	/// <summary>
	/// Both View and the constructor's args are shared state, and the commands expect View to be
	/// assigned before they close the window.
	/// </summary>
	public class DeviationViewModel : ObservableObject
	{
		/// <summary>
		/// Kept so that Save can record its result on the same args object that opened the view,
		/// rather than returning anything.
		/// </summary>
		private readonly OpenDeviationEventArgs Args; 

		/// <summary>
		/// Requires OpusGlobal to already hold an active business and employee, because their BLID
		/// and ELID are read here to build the entity.
		/// </summary>
		public DeviationViewModel(OpenDeviationEventArgs args)
		{
            this.MyDeviation = new Deviation(args.RecordID, OpusGlobal.Instance().ActiveBusiness.BLID, OpusGlobal.Instance().ActiveEmployee.ELID);
            this.Args = args;
		}

		public Deviation MyDeviation { get; set; }

		/// <summary>
		/// Must be set by whoever creates the window before CloseTask or CancelTask runs, since
		/// both call View.Close without a null check.
		/// </summary>
		public DeviationView View { get; set; }

		/// <summary>
		/// Each read of this property builds a new RelayCommand that wraps ExecuteCloseTask; no
		/// command instance is cached.
		/// </summary>
		public System.Windows.Input.ICommand CloseTask
		{
			get
			{
				return new RelayCommand(this.ExecuteCloseTask);
			}
		}

		public System.Windows.Input.ICommand PrintTask
		{
			get
			{
				return new RelayCommand(this.ExecutePrintTask);
			}
		}

		public System.Windows.Input.ICommand CancelTask
		{
			get
			{
				return new RelayCommand(this.ExecuteCancelTask);
			}
		}

        /// <summary>
        /// Saves unconditionally, even when nothing changed, so closing this way always marks Args
        /// as saved and refreshes its text.
        /// </summary>
        private void ExecuteCloseTask()
        {
            Save();
            this.View.Close();
        }

        /// <summary>
        /// The report receives only the GUID and not the entity, so pending edits are saved first;
        /// an unchanged deviation is printed without another save.
        /// </summary>
        private void ExecutePrintTask()
        {
            if (this.MyDeviation.Changed)
            {
                Save();
            }
            Print();
        }

        /// <summary>
        /// Asks only when MyDeviation.Changed is set: Yes saves and closes, No closes without
        /// saving, and Cancel returns and leaves the window open. With no changes it closes
        /// directly and leaves Args untouched.
        /// </summary>
        private void ExecuteCancelTask()
        {
            if (this.MyDeviation.Changed)
            {
                System.Windows.MessageBoxResult save = System.Windows.MessageBox.Show("Vill du spara dina ändringar?", "Registrera avvikelse", System.Windows.MessageBoxButton.YesNoCancel);
                if (save == System.Windows.MessageBoxResult.Yes)
                {
                    Save();
                }
                else if (save == System.Windows.MessageBoxResult.Cancel)
                {
                    return;
                }
            }
            this.View.Close();
        }

        /// <summary>
        /// The order matters: the entity is saved first, and only then are its GUID and the
        /// generated text copied onto Args, so they reflect the state that was just saved.
        /// </summary>
        private void Save()
        {
            MyDeviation.Save();
            this.Args.Saved = true;
            this.Args.DeviationGUID = this.MyDeviation.DeviationGUID;
            this.Args.DeviationText = GetDeviationText();
        }

        private void Print()
        {
            PrintUI.PrintReport(new rptDeviationReport(this.MyDeviation.DeviationGUID), OPUS.UI.General.PrintType.AReport, false);
        }

        /// <summary>
        /// Sections are appended in a fixed order, and categories with nothing selected add
        /// nothing. Each non-empty category ends in "; ", and the final Trim removes the trailing
        /// space, so the text ends with ";". With nothing selected the result is an empty string.
        /// </summary>
        private string GetDeviationText()
        {
            StringBuilder res = new StringBuilder();
            AppendFilling(res);
            AppendProsthetics(res);
            AppendEndodontics(res);
            AppendSurgery(res);
            AppendXRay(res);
            AppendOrthodontics(res);
            AppendPedodontics(res);
            AppendIT(res);
            AppendCustomerCare(res);
            AppendOther(res);
            return res.ToString().Trim();
        }

        /// <summary>
        /// Each category method follows the same pattern: checked flags add their resource text,
        /// and the free-text "Other" entry, when non-blank after trimming, comes last as "label:
        /// text". The per-category buffer is passed to AppendSubHeading only if it is non-empty.
        /// </summary>
        private void AppendFilling(StringBuilder res)
        {
            // Set after the first appended item so that each later item is preceded by ", ". The
            // Other entry is always last, so it never needs to set the flag.
            bool comma = false;
            StringBuilder s = new StringBuilder();
            if (this.MyDeviation.FillingDroppedFractured) { AppendDeviationText(Resources.Deviation_FillingDroppedFractured, s, comma); comma = true; }
            if (this.MyDeviation.FillingHypersensibilityPercussion) { AppendDeviationText(Resources.Deviation_FillingHypersensibilityPercussion, s, comma); comma = true; }
            if (this.MyDeviation.FillingGrinding) { AppendDeviationText(Resources.Deviation_FillingGrinding, s, comma); comma = true; }
            if (this.MyDeviation.FillingRemake) { AppendDeviationText(Resources.Deviation_FillingRemake, s, comma); comma = true; }
            // Calls Trim on FillingOtherText without a null check, so the entity must supply a
            // non-null string. The same holds for every *OtherText property and for Other below.
            if (this.MyDeviation.FillingOtherText.Trim() != "") { AppendDeviationText(Resources.Deviation_FillingOther + ": " + this.MyDeviation.FillingOtherText.Trim(), s, comma); }
            // Example: with Grinding and Remake checked and other text " x ", s becomes
            // "<Grinding>, <Remake>, <Other>: x", and res gets "<Filling heading>: " followed by
            // that and "; ".
            if (s.ToString().Length > 0) { 
                AppendSubHeading(s.ToString(), Resources.Deviation_lblFilling, res);
            }
        }

        /// <summary>
        /// Same pattern as AppendFilling, with seven flags; the DeliveryDentalLab flag maps to the
        /// Deviation_ProstheticsDentalLab resource.
        /// </summary>
        private void AppendProsthetics(StringBuilder res)
        {
            bool comma = false;
            StringBuilder s = new StringBuilder();
            if (this.MyDeviation.ProstheticsImpression) { AppendDeviationText(Resources.Deviation_ProstheticsImpression, s, comma); comma = true; }
            if (this.MyDeviation.ProstheticsScan) { AppendDeviationText(Resources.Deviation_ProstheticsScan, s, comma); comma = true; }
            if (this.MyDeviation.ProstheticsFracture) { AppendDeviationText(Resources.Deviation_ProstheticsFracture, s, comma); comma = true; }
            if (this.MyDeviation.ProstheticsHypersensibilityPercussion) { AppendDeviationText(Resources.Deviation_ProstheticsHypersensibilityPercussion, s, comma); comma = true; }
            if (this.MyDeviation.ProstheticsDeliveryDentalLab) { AppendDeviationText(Resources.Deviation_ProstheticsDentalLab, s, comma); comma = true; }
            if (this.MyDeviation.ProstheticsFitting) { AppendDeviationText(Resources.Deviation_ProstheticsFitting, s, comma); comma = true; }
            if (this.MyDeviation.ProstheticsProvisorium) { AppendDeviationText(Resources.Deviation_ProstheticsProvisorium, s, comma); comma = true; }
            if (this.MyDeviation.ProstheticsOtherText.Trim() != "") { AppendDeviationText(Resources.Deviation_ProstheticsOther + ": " + this.MyDeviation.ProstheticsOtherText.Trim(), s, comma); }
            if (s.ToString().Length > 0) { 
                AppendSubHeading(s.ToString(), Resources.Deviation_lblProsthetics, res);
            }
        }

        /// <summary>
        /// Same pattern with seven endodontic flags, listed in the order they are checked.
        /// </summary>
        private void AppendEndodontics(StringBuilder res)
        {
            bool comma = false;
            StringBuilder s = new StringBuilder();
            if (this.MyDeviation.EndodonticsInstrumentFracture) { AppendDeviationText(Resources.Deviation_EndodonticsInstrumentFracture, s, comma); comma = true; }
            if (this.MyDeviation.EndodonticsPerforation) { AppendDeviationText(Resources.Deviation_EndodonticsPerforation, s, comma); comma = true; }
            if (this.MyDeviation.EndodonticsCrownRootFracture) { AppendDeviationText(Resources.Deviation_EndodonticsCrownRootFracture, s, comma); comma = true; }
            if (this.MyDeviation.EndodonticsProvisoriumDislodged) { AppendDeviationText(Resources.Deviation_EndodonticsProvisoriumDislodged, s, comma); comma = true; }
            if (this.MyDeviation.EndodonticsShortRootfilling) { AppendDeviationText(Resources.Deviation_EndodonticsShortRootFilling, s, comma); comma = true; }
            if (this.MyDeviation.EndodonticsRootFillingExcess) { AppendDeviationText(Resources.Deviation_EndodonticsRootFillingExcess, s, comma); comma = true; }
            if (this.MyDeviation.EndodonticsSymptomatic) { AppendDeviationText(Resources.Deviation_EndodonticsSymptomatic, s, comma); comma = true; }
            if (this.MyDeviation.EndodonticsOtherText.Trim() != "") { AppendDeviationText(Resources.Deviation_EndodonticsOther + ": " + this.MyDeviation.EndodonticsOtherText.Trim(), s, comma); }
            if (s.ToString().Length > 0) { 
                AppendSubHeading(s.ToString(), Resources.Deviation_lblEndodontics, res);
            }
        }

        /// <summary>
        /// Same pattern with two surgery flags plus the optional other text.
        /// </summary>
        private void AppendSurgery(StringBuilder res)
        {
            bool comma = false;
            StringBuilder s = new StringBuilder();
            if (this.MyDeviation.SurgeryPostOpSymptom) { AppendDeviationText(Resources.Deviation_SurgeryPostOpSymptom, s, comma); comma = true; }
            if (this.MyDeviation.SurgeryParesthesia) { AppendDeviationText(Resources.Deviation_SurgeryParesthesia, s, comma); comma = true; }
            if (this.MyDeviation.SurgeryOtherText.Trim() != "") { AppendDeviationText(Resources.Deviation_SurgeryOther + ": " + this.MyDeviation.SurgeryOtherText.Trim(), s, comma); }
            if (s.ToString().Length > 0) { 
                AppendSubHeading(s.ToString(), Resources.Deviation_lblSurgery, res);
            }
        }

        /// <summary>
        /// Same pattern with four X-ray flags; note that the other-text label uses the resource
        /// named Deviation_XrayOther.
        /// </summary>
        private void AppendXRay(StringBuilder res)
        {
            bool comma = false;
            StringBuilder s = new StringBuilder();
            if (this.MyDeviation.XRayLostRadiograph) { AppendDeviationText(Resources.Deviation_XRayLostRadiograph, s, comma); comma = true; }
            if (this.MyDeviation.XRayIO) { AppendDeviationText(Resources.Deviation_XRayIO, s, comma); comma = true; }
            if (this.MyDeviation.XRayOPG) { AppendDeviationText(Resources.Deviation_XRayOPG, s, comma); comma = true; }
            if (this.MyDeviation.XRayCBCT) { AppendDeviationText(Resources.Deviation_XRayCBCT, s, comma); comma = true; }
            if (this.MyDeviation.XRayOtherText.Trim() != "") { AppendDeviationText(Resources.Deviation_XrayOther + ": " + this.MyDeviation.XRayOtherText.Trim(), s, comma); }
            if (s.ToString().Length > 0) { 
                AppendSubHeading(s.ToString(), Resources.Deviation_lblXRay, res);
            }
        }

        /// <summary>
        /// Same pattern with three orthodontic flags plus the optional other text.
        /// </summary>
        private void AppendOrthodontics(StringBuilder res)
        {
            bool comma = false;
            StringBuilder s = new StringBuilder();
            if (this.MyDeviation.OrthodonticsCaries) { AppendDeviationText(Resources.Deviation_OrthodonticsCaries, s, comma); comma = true; }
            if (this.MyDeviation.OrthodonticsPulpaNecrosis) { AppendDeviationText(Resources.Deviation_OrthodonticsPulpaNecrosis, s, comma); comma = true; }
            if (this.MyDeviation.OrthodonticsRootResorption) { AppendDeviationText(Resources.Deviation_OrthodonticsRootResorption, s, comma); comma = true; }
            if (this.MyDeviation.OrthodonticsOtherText.Trim() != "") { AppendDeviationText(Resources.Deviation_OrthodonticsOther + ": " + this.MyDeviation.OrthodonticsOtherText.Trim(), s, comma); }
            if (s.ToString().Length > 0) { 
                AppendSubHeading(s.ToString(), Resources.Deviation_lblOrthodontics, res);
            }
        }

        /// <summary>
        /// Has a single Pedodontics flag, so the comma flag matters only when both that flag and
        /// the other text are present.
        /// </summary>
        private void AppendPedodontics(StringBuilder res)
        {
            bool comma = false;
            StringBuilder s = new StringBuilder();
            if (this.MyDeviation.Pedodontics) { AppendDeviationText(Resources.Deviation_Pedodontics, s, comma); comma = true; }
            if (this.MyDeviation.PedodonticsOtherText.Trim() != "") { AppendDeviationText(Resources.Deviation_PedodonticsOther + ": " + this.MyDeviation.PedodonticsOtherText.Trim(), s, comma); }
            if (s.ToString().Length > 0) { 
                AppendSubHeading(s.ToString(), Resources.Deviation_lblPedodontics, res);
            }
        }

        /// <summary>
        /// Same pattern with three IT flags; the other-text label comes from Deviation_ItOther.
        /// </summary>
        private void AppendIT(StringBuilder res)
        {
            bool comma = false;
            StringBuilder s = new StringBuilder();
            if (this.MyDeviation.ITBackUp) { AppendDeviationText(Resources.Deviation_ITBackUp, s, comma); comma = true; }
            if (this.MyDeviation.ITInfringementPrivacy) { AppendDeviationText(Resources.Deviation_ITInfringementPrivacy, s, comma); comma = true; }
            if (this.MyDeviation.ITSystemOutOfOrder) { AppendDeviationText(Resources.Deviation_ITSystemOutOfOrder, s, comma); comma = true; }
            if (this.MyDeviation.ITOtherText.Trim() != "") { AppendDeviationText(Resources.Deviation_ItOther + ": " + this.MyDeviation.ITOtherText.Trim(), s, comma); }
            if (s.ToString().Length > 0) { 
                AppendSubHeading(s.ToString(), Resources.Deviation_lblIT, res);
            }
        }

        /// <summary>
        /// Same pattern with four customer-care flags; the other-text label comes from
        /// Deviation_CustomercareOther.
        /// </summary>
        private void AppendCustomerCare(StringBuilder res)
        {
            bool comma = false;
            StringBuilder s = new StringBuilder();
            if (this.MyDeviation.CustomerCareNew) { AppendDeviationText(Resources.Deviation_CustomerCareNew, s, comma); comma = true; }
            if (this.MyDeviation.CustomerCareAudit) { AppendDeviationText(Resources.Deviation_CustomerCareAudit, s, comma); comma = true; }
            if (this.MyDeviation.CustomerCareCalculations) { AppendDeviationText(Resources.Deviation_CustomerCareCalculations, s, comma); comma = true; }
            if (this.MyDeviation.CustomerCareDissatisfaction) { AppendDeviationText(Resources.Deviation_CustomerCareDissatisfaction, s, comma); comma = true; }
            if (this.MyDeviation.CustomerCareOtherText.Trim() != "") { AppendDeviationText(Resources.Deviation_CustomercareOther + ": " + this.MyDeviation.CustomerCareOtherText.Trim(), s, comma); }
            if (s.ToString().Length > 0) { 
                AppendSubHeading(s.ToString(), Resources.Deviation_lblCustomerCare, res);
            }
        }

        /// <summary>
        /// Produces one "header: texts; " segment. The trailing "; " separates it from the next
        /// category and is partly trimmed by GetDeviationText when it is the last segment.
        /// </summary>
        private void AppendSubHeading(string deviationTexts, string deviationHeader, StringBuilder destinationBuffer)
        {
            destinationBuffer.Append(deviationHeader);
            destinationBuffer.Append(": ");
            destinationBuffer.Append(deviationTexts);
            destinationBuffer.Append("; ");
        }

        /// <summary>
        /// Unlike the other categories, this one skips AppendSubHeading and writes "label: text;"
        /// straight into res with its own ";" and no trailing space. Because it runs last, the
        /// final Trim leaves it ending in ";" either way.
        /// </summary>
        private void AppendOther(StringBuilder res)
        {
            if (this.MyDeviation.Other.Trim().Length > 0) { AppendDeviationText(Resources.Deviation_lblOther + ": " + this.MyDeviation.Other.Trim() + ";", res, false); }
        }

        /// <summary>
        /// The separator is written before the item rather than after it, so the list needs no
        /// trailing comma removed. The caller decides through appendComma whether this item is the
        /// first one.
        /// </summary>
        private static void AppendDeviationText(string textToAppend, StringBuilder builder, bool appendComma = false)
        {
            if (appendComma) builder.Append(", ");
            builder.Append(textToAppend);
        }

    }
}
