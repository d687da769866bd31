/*
 * Validates and saves the actor edit form around its birth number field, using
 * Functions.ValidateNorwegianSSN. OKToSave briefly rewrites SSN parts of D-number, H-number and
 * test-number rows into plain date form, runs a duplicate search through SearchUI, checks the
 * four-digit postal code and CheckSSN(true), then restores the fields and reattaches the Leave
 * handler. SSN_Leave calls CheckSSN(false) when focus leaves the SSN control, then sets sex and
 * age and replays a pending Save click. CheckSSN resets the Has* flag columns of the current
 * bmActor row on each leave check and sets one from the user's answer, committing with EndEdit.
 * OKToSave reads those flags later, so the leave check has to run before the save check.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Data;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.Data.Main;
using System.Text.RegularExpressions;
using OPUS.Data;
using System.ServiceModel;

namespace OPUS.UI.Main
{
	/// <summary>
	/// Works on the form held in the base field frm, seen here through the frmMainActor property.
	/// </summary>
	public class MainActorUI : MainActorBaseUI
	{
		/// <summary>
		/// Set while SSN_Leave applies sex and age, so a Leave raised by the focus moves inside
		/// SetSex skips validation instead of nesting.
		/// </summary>
		private bool _loadingSSN = false;

		#region Constructors
		protected MainActorUI() { }
		/// <summary>
		/// The form must exist before InitActor runs, because the base wires itself to frm.
		/// </summary>
		public MainActorUI(string tableName)
		{
			frmMainActor = new frmMainActor();
			InitActor();
		}
		#endregion Constructors

		#region Properties
		/// <summary>
		/// frmActor
		/// </summary>
		public frmMainActor frmMainActor
		{
			// The getter casts frm, so it throws InvalidCastException if frm holds a form of
			// another type.
			get { return (frmMainActor)frm; }
			set { frm = value; }
		}
		#endregion Properties

		#region Methods
		/// <summary>
		/// Check if SSN and businessName and companyName is OK or if the user selected to use a verified duplicate.
		/// </summary>
		public override DialogResult OKToSave()
		{
			// The result starts as OK; when no duplicate search runs, OK is returned without the
			// postal code or SSN checks.
			CustomerSearchResult _searchResult = new CustomerSearchResult();
			_searchResult.DialogResult = DialogResult.OK;
			bool checkDuplicates = false;

			DataRowView currentActor = (DataRowView)bmActor.Current;
			bool HasDNumber = false;
			bool HasHNumber = false;
			bool HasFHNumber = false;
			bool HasTestNumber = false;
			bool HasTestNumber65 = false;

			// Each DBNull flag counts as false; the flags come from earlier leave checks.
			if (currentActor["HasDNumber"] != DBNull.Value)
			{
				HasDNumber = bool.Parse(currentActor["HasDNumber"].ToString());
			}
			if (currentActor["HasHNumber"] != DBNull.Value)
			{
				HasHNumber = bool.Parse(currentActor["HasHNumber"].ToString());
			}
			if (currentActor["HasFHNumber"] != DBNull.Value)
			{
				HasFHNumber = bool.Parse(currentActor["HasFHNumber"].ToString());
			}
			if (currentActor["HasTestNumber"] != DBNull.Value)
			{
				HasTestNumber = bool.Parse(currentActor["HasTestNumber"].ToString());
			}
			if (currentActor["HasTestNumber65"] != DBNull.Value)
			{
				HasTestNumber65 = bool.Parse(currentActor["HasTestNumber65"].ToString());
			}

			// Snapshot of all five SSN parts taken before any rewrite, used to restore the fields
			// below.
			string tmpDay = frmMainActorBase.opusSSN.txtSSNDay.Text;
			string tmpMonth = frmMainActorBase.opusSSN.txtSSNMonth.Text;
			string tmpCentury = frmMainActorBase.opusSSN.txtSSNCentury.Text;
			string tmpYear = frmMainActorBase.opusSSN.txtSSNYear.Text;
			string tmpNo = frmMainActorBase.opusSSN.txtSSNNo.Text;


			// Every rewrite detaches the Leave handler first, so changing the field text runs no
			// leave check.
			if (HasDNumber == true)
			{
				frmMainActorBase.opusSSN.Leave -= frmMainActorBase.opusSSN_Leave;
				int number = 0;
				if (int.TryParse(frmMainActorBase.opusSSN.txtSSNDay.Text.Substring(0, 1), out number))
				{
					// A D-number day's first digit of 4 to 7 drops by 4, e.g. "45" becomes "05"
					// and "71" becomes "31".
					if (number >= 4 && number <= 7)
					{
						number = number - 4;
						frmMainActorBase.opusSSN.txtSSNDay.Text = frmMainActorBase.opusSSN.txtSSNDay.Text.Remove(0, 1);
						frmMainActorBase.opusSSN.txtSSNDay.Text = frmMainActorBase.opusSSN.txtSSNDay.Text.Insert(0, number.ToString());
					}
				}
			}
			else if (HasHNumber == true)
			{
				frmMainActorBase.opusSSN.Leave -= frmMainActorBase.opusSSN_Leave;
				int number = 0;
				if (int.TryParse(frmMainActorBase.opusSSN.txtSSNMonth.Text.Substring(0, 1), out number))
				{
					// An H-number month's first digit of 4 or 5 drops by 4, e.g. "45" becomes "05"
					// and "52" becomes "12".
					if (number == 4 || number == 5)
					{
						number = number - 4;
						frmMainActorBase.opusSSN.txtSSNMonth.Text = frmMainActorBase.opusSSN.txtSSNMonth.Text.Remove(0, 1);
						frmMainActorBase.opusSSN.txtSSNMonth.Text = frmMainActorBase.opusSSN.txtSSNMonth.Text.Insert(0, number.ToString());
					}
				}
			}

			if (HasTestNumber == true)
			{
				frmMainActorBase.opusSSN.Leave -= frmMainActorBase.opusSSN_Leave;
				int month = 0;
				// Test-number months above 80 lose 80 and are written with two digits, e.g. "85"
				// becomes "05".
				if (int.TryParse(frmMainActorBase.opusSSN.txtSSNMonth.Text, out month) && month > 80)
				{
					month = month - 80;
					frmMainActorBase.opusSSN.txtSSNMonth.Text = month.ToString("D2");
				}
			}

			if (HasTestNumber65 == true)
			{
				frmMainActorBase.opusSSN.Leave -= frmMainActorBase.opusSSN_Leave;
				int month = 0;
				// Months above 65 lose 65, e.g. "72" becomes "07".
				if (int.TryParse(frmMainActorBase.opusSSN.txtSSNMonth.Text, out month) && month > 65)
				{
					month = month - 65;
					frmMainActorBase.opusSSN.txtSSNMonth.Text = month.ToString("D2");
				}
			}

			//Start Search dialog if an SSN is entered and/or is a new actor
			if (((int)((DataRowView)bmActor.Current)["ActorID"]) > 0)
			{
				//Start search if edit and an SSN is entered
				if (CleanSSN(frmMainActorBase.opusSSN.getText()).Length > 0) checkDuplicates = true;
			}
			else
			{
				//Start search if new actor
				checkDuplicates = true;
			}


			// The search runs for every new actor (ActorID 0 or less), and for an existing actor
			// only when the cleaned SSN is non-empty.
			if (checkDuplicates == true)
			{
				// The search dialog is built for the current row's actor type.
				SearchUI srU = new SearchUI(((ActorType)((DataRowView)bmActor.Current)["ActorType"]), true, activateMode);
				if (((int)((DataRowView)bmActor.Current)["ActorID"]) > 0)
				{
					// An existing actor is matched on SSN alone and passes its own ID with empty
					// name fields.
					_searchResult = srU.SearchDuplicates(((int)((DataRowView)bmActor.Current)["ActorID"]), "", "", "", frmMainActorBase.opusSSN.getDisplayedSSN());
				}
				else
				{
					// A new actor is matched on company name, first name, last name and SSN.
					_searchResult = srU.SearchDuplicates((int)((DataRowView)bmActor.Current)["ActorID"], frmMainActorBase.txtCompanyName.Text, frmMainActorBase.txtFirstName.Text, frmMainActorBase.txtLastName.Text, frmMainActorBase.opusSSN.getDisplayedSSN());
				}

				// Cancel stays Cancel; any other result continues to the checks below.
				if (_searchResult.DialogResult == DialogResult.Cancel)
				{
					//Do not save and close frmActor
					_searchResult.DialogResult = DialogResult.Cancel;
				}
				else if (_searchResult.CustomerID != 0)
				{
					//User has clicked on a customer (and that customer is selected)
					//Show that customer
					GetActor(_searchResult.CustomerID);
				}

				// The pattern has no anchors, so any four consecutive digits pass; the mask set in
				// InitializeComponent already limits the field to four positions.
				if (frmMainActor.txtPostalCode.ValidateText() != null && !Regex.IsMatch(frmMainActor.txtPostalCode.Text, "[0-9][0-9][0-9][0-9]"))
				{
					UserMessage.ShowWarning("Du kan bare angi tall i feltet Postnr.");
					_searchResult.DialogResult = DialogResult.Cancel;
				}
				else if (!CheckSSN(true)) _searchResult.DialogResult = DialogResult.Cancel;
			}

			// The restores form an else-if chain, so a D-number row restores only the day even if
			// other flags are set.
			if (HasDNumber == true)
			{
				frmMainActorBase.opusSSN.txtSSNDay.Text = tmpDay;
			}
			else if (HasHNumber == true)
			{
				frmMainActorBase.opusSSN.txtSSNMonth.Text = tmpMonth;
			}
			else if (HasFHNumber == true)
			{
				// FH rows get all five parts back, undoing any rewrite CheckSSN(true) made to the
				// field.
				frmMainActorBase.opusSSN.txtSSNDay.Text = tmpDay;
				frmMainActorBase.opusSSN.txtSSNMonth.Text = tmpMonth;
				frmMainActorBase.opusSSN.txtSSNNo.Text = tmpNo;
				frmMainActorBase.opusSSN.txtSSNCentury.Text = tmpCentury;
				frmMainActorBase.opusSSN.txtSSNYear.Text = tmpYear;
			}

			if (HasTestNumber == true || HasTestNumber65 == true)
			{
				frmMainActorBase.opusSSN.txtSSNDay.Text = tmpDay;
				frmMainActorBase.opusSSN.txtSSNMonth.Text = tmpMonth;
			}

			// The handler is removed before being added so exactly one subscription remains,
			// whether or not an earlier step left it attached.
			if (HasDNumber == true || HasHNumber == true || HasFHNumber == true || HasTestNumber == true || HasTestNumber65 == true)
			{
				// Focus moves before the handler is reattached, so leaving the SSN control here
				// runs no check.
				frmMainActorBase.txtCompanyName.Focus();
				frmMainActorBase.opusSSN.Leave -= frmMainActorBase.opusSSN_Leave;
				frmMainActorBase.opusSSN.Leave += frmMainActorBase.opusSSN_Leave;
			}

			// Cancel if the user cancelled the search or a postal or SSN check failed, otherwise
			// OK.
			return _searchResult.DialogResult;
		}
		#endregion Methods

		protected override void InitializeComponent()
		{
			base.InitializeComponent();
			loadingData = true;

			frmMainActor.txtPostalCode.Mask = "####";

			loadingData = false;
		}

		/// <summary>
		/// Records whether Save had focus when the SSN control lost it, so a Save click that caused
		/// the leave is replayed after the checks.
		/// </summary>
		protected override void SSN_Leave(object sender, EventArgs e)
		{
            bool _buttonIsPressed = frmMainActor.buttonPanel1.Save_Button.Focused;

            // A nested leave during sex and age updates skips validation but still replays the
            // click below.
            if (!_loadingSSN) 
			{
                if (CheckSSN(false))
                {
                    _loadingSSN = true;
                    //Set sex defined by birthday
                    SetSex();
                    // Age is computed only after the number passes the leave check.
                    CalculateAge(frmMainActor.opusSSN.GetBirthDate());

                    // Each flag set during CheckSSN clears the matching checkbox on the SSN
                    // control.
                    if (((DataRowView)bmActor.Current)["HasDNumber"] != DBNull.Value &&
                        bool.Parse(((DataRowView)bmActor.Current)["HasDNumber"].ToString()))
                    {
                        frmMainActor.opusSSN.DNumberChecked = false;
                    }
                    if (((DataRowView)bmActor.Current)["HasHNumber"] != DBNull.Value &&
                        bool.Parse(((DataRowView)bmActor.Current)["HasHNumber"].ToString()))
                    {
                        frmMainActor.opusSSN.HNumberChecked = false;
                    }
                    if (((DataRowView)bmActor.Current)["HasFHNumber"] != DBNull.Value &&
                        bool.Parse(((DataRowView)bmActor.Current)["HasFHNumber"].ToString()))
                    {
                        frmMainActor.opusSSN.FHNumberChecked = false;
                    }

                    _loadingSSN = false;
                }
                else
                {
                    // On failure focus goes back to the serial field and the method returns before
                    // the replay, so the save does not go ahead.
                    frmMainActor.opusSSN.txtSSNNo.Focus();
                    return;
                }
            }

            if (_buttonIsPressed)
            {
                frmMainActor.buttonPanel1.Save_Button.PerformClick();
            }
		}

		/// <summary>
		/// Set sex defined by social security number
		/// </summary>
		private void SetSex()
		{
			// Determine man or woman, by last digit is even or odd
			string ssn = frmMainActor.opusSSN.GetText();

			// Needs at least 14 characters; the digit at index 13 decides: odd gives index 1, even
			// gives index 2. Example: '4' at index 13 selects index 2. Shorter text leaves the
			// selection unchanged.
			if (ssn.Length >= 14)
			{
				switch (Convert.ToInt32(ssn.Substring(13, 1)))
				{
					case 1:
					case 3:
					case 5:
					case 7:
					case 9:
						frmMainActor.cboSex.SelectedIndex = 1;
						// Moving focus here is what can raise a nested Leave on the SSN control,
						// which _loadingSSN suppresses.
						frmMainActor.txtCompanyName.Focus();
						break;
					default:
						frmMainActor.cboSex.SelectedIndex = 2;
						frmMainActor.txtCompanyName.Focus();
						break;
				}
				// Pushes the selection into the bound row at once, so the row holds it before
				// saving.
				if (frmMainActor.cboSex.DataBindings != null && frmMainActor.cboSex.DataBindings.Count > 0)
					frmMainActor.cboSex.DataBindings[0].WriteValue();
			}
		}

        public virtual bool CheckSSN(bool save)
        {

            // Starts false, so a result code with no matching case-specific assignment rejects.
            bool valid = false;

            // Validates the control's Text; CleanSSN is applied only where a value is stored.
            string ssn = frmMainActor.opusSSN.Text;

            OpusGlobal globals = OpusGlobal.Instance();

            // An invalid birth date rejects on both leave and save, before any other rule,
            // including for the internal application.
            if (!frmMainActor.opusSSN.IsDateValid())
            {
                UserMessage.ShowWarning("Ugyldig fødselsdato!");
                valid = false;
            }
            else if (globals.App.Internal)
            {
                // The internal application accepts without checking the number or touching the
                // flags.
                valid = true;
            }
            else
            {
                // Every leave check clears all five flags and commits, so only the case chosen
                // below can set a flag.
                if (save == false)
                {
                    ((DataRowView)bmActor.Current)["HasDNumber"] = false;
                    ((DataRowView)bmActor.Current)["HasHNumber"] = false;
                    ((DataRowView)bmActor.Current)["HasFHNumber"] = false;
                    ((DataRowView)bmActor.Current)["HasTestNumber"] = false;
                    ((DataRowView)bmActor.Current)["HasTestNumber65"] = false;

                    //Commit changes to underlying dataset
                    ((DataRowView)bmActor.Current).EndEdit();

                    switch (SSNValidate(ssn))
                    {
                        // Code 1 rejects with no message.
                        case 1: break;
                        case 0:
                            valid = true;
                            break;
                        case 2:
                            valid = true;
                            break;
                        case 3:
                            valid = false;
                            UserMessage.ShowWarning("Ugyldig dato i fødselsnummer.");
                            break;
                        case 4:
                            valid = false;
                            UserMessage.ShowWarning("Ugyldig fødselsnummer. Sjekksum stemmer ikke."); ;
                            break;
                        case 5:
                            valid = false;
                            UserMessage.ShowWarning("Fødselsnummer er ikke korrekt.");
                            break;
                        case 7:
                            valid = false;
                            UserMessage.ShowWarning("Feilaktigt reservenr.");
                            break;
                        case 8:
                            valid = false;
                            UserMessage.ShowWarning("Ugyldig fødselsnummer.");
                            break;
                        case 9:
                            // Yes flags a D-number, which makes OKToSave lower the day's first
                            // digit during the save checks.
                            if (UserMessage.ShowWarningQuestion("Ugyldig dato i fødselsnummer. Er dette et D-nummer?") == DialogResult.Yes)
                            {
                                ((DataRowView)bmActor.Current)["HasDNumber"] = true;

                                //Commit changes to underlying dataset
                                ((DataRowView)bmActor.Current).EndEdit();

                                valid = true;
                            }
                            else
                            {
                                ((DataRowView)bmActor.Current)["HasDNumber"] = false;

                                //Commit changes to underlying dataset
                                ((DataRowView)bmActor.Current).EndEdit();

                                valid = false;
                            }
                            break;
                        case 10:
                            if (UserMessage.ShowWarningQuestion("Ugyldig dato i fødselsnummer. Er dette et H-nummer?") == DialogResult.Yes)
                            {
                                ((DataRowView)bmActor.Current)["HasHNumber"] = true;

                                //Commit changes to underlying dataset
                                ((DataRowView)bmActor.Current).EndEdit();

                                valid = true;
                            }
                            else
                            {
                                ((DataRowView)bmActor.Current)["HasHNumber"] = false;

                                //Commit changes to underlying dataset
                                ((DataRowView)bmActor.Current).EndEdit();

                                valid = false;
                            }
                            break;
                        case 11:
                            if (UserMessage.ShowWarningQuestion("Ugyldig dato i fødselsnummer. Er dette et FH-nummer?") == DialogResult.Yes)
                            {
                                //Only store the FH number, not the whole social security number (personal number)
                                ((DataRowView)bmActor.Current)["FHNumber"] = CleanSSN(ssn);
                                ((DataRowView)bmActor.Current)["PersonalNo"] = DBNull.Value;

                                ((DataRowView)bmActor.Current)["HasFHNumber"] = true;

                                //Commit changes to underlying dataset
                                ((DataRowView)bmActor.Current).EndEdit();

                                valid = true;
                            }
                            else
                            {
                                ((DataRowView)bmActor.Current)["FHNumber"] = DBNull.Value;
                                ((DataRowView)bmActor.Current)["HasFHNumber"] = false;

                                //Commit changes to underlying dataset
                                ((DataRowView)bmActor.Current).EndEdit();

                                valid = false;
                            }
                            break;
                        case 12:
                            valid = false;
                            UserMessage.ShowWarning("Ugyldig fødselsnummer. Århundre stemmer ikke.");
                            break;
                        case 13:
                            // Answering No leaves valid false, so the number is rejected.
                            if (UserMessage.ShowWarningQuestion("Du har registrert et fødselsnummer som tilhører en testperson (måned +80). Vil du lagre personen som testpasient?") == DialogResult.Yes)
                            {
                                ((DataRowView)bmActor.Current)["HasTestNumber"] = true;
                                //Commit changes to underlying dataset
                                ((DataRowView)bmActor.Current).EndEdit();

                                valid = true;
                            }
                            break;

                        case 14:
                            if (UserMessage.ShowWarningQuestion("Du har registrert et fødselsnummer med D-nummer som tilhører en testperson (måned +80). Vil du lagre personen som testpasient?") == DialogResult.Yes)
                            {
                                ((DataRowView)bmActor.Current)["HasTestNumber"] = true;
                                ((DataRowView)bmActor.Current)["HasDNumber"] = true;

                                //Commit changes to underlying dataset
                                ((DataRowView)bmActor.Current).EndEdit();
                            }
                            // Accepted whatever the answer; the test and D-number flags are set
                            // only on Yes.
                            valid = true;
                            break;

                        case 15:
                            valid = false;
                            UserMessage.ShowWarning("Fødselsnummer for testperson er ikke korrekt.");
                            break;

                        case 16:
                            if (UserMessage.ShowWarningQuestion("Du har registrert et fødselsnummer som tilhører en testperson (måned +65). Vil du lagre personen som testpasient?") == DialogResult.Yes)
                            {
                                ((DataRowView)bmActor.Current)["HasTestNumber65"] = true;
                                //Commit changes to underlying dataset
                                ((DataRowView)bmActor.Current).EndEdit();

                                valid = true;
                            }
                            break;

                        case 17:
                            if (UserMessage.ShowWarningQuestion("Du har registrert et fødselsnummer med D-nummer som tilhører en testperson (måned +65). Vil du lagre personen som testpasient?") == DialogResult.Yes)
                            {
                                ((DataRowView)bmActor.Current)["HasTestNumber65"] = true;
                                ((DataRowView)bmActor.Current)["HasDNumber"] = true;

                                //Commit changes to underlying dataset
                                ((DataRowView)bmActor.Current).EndEdit();
                            }
                            // Accepted whatever the answer; the +65 and D-number flags are set
                            // only on Yes.
                            valid = true;
                            break;

                        // Any code not listed, such as 6, is accepted.
                        default:
                            valid = true;
                            break;
                    }
                }
                else
                {
                    // save
                    if ((bool)(OpusGlobal.Instance()).Setting.GetSetting(9000, 15))
                    {
                        //Check for social security number usage
                        if( frmMainActor.opusSSN.txtSSNYear.TextLength == 2 && frmMainActor.opusSSN.txtSSNMonth.TextLength == 2 &&
                            frmMainActor.opusSSN.txtSSNDay.TextLength == 2 && frmMainActor.opusSSN.txtSSNNo.TextLength != 0)
                        {
                            // On save the number is not validated again; only completeness is
                            // checked: two-digit year, month and day and a non-empty serial.
                            valid = true;
                        }
                        else
                        {
                            // An incomplete number can still be saved if the user confirms.
                            DialogResult result = UserMessage.ShowWarningQuestion("Hele personnummeret er ikke lagt inn. Vil du lagre uten komplett personnummer?");
                            if(DialogResult.Yes == result)
                                valid = true;
                            else
                                valid = false;
                        }
                    }
                    else
                    {
                        // With the setting off, a save passes this check with no condition.
                        valid = true;
                    }
                }
            }

            // Runs after every branch, even a rejection: a save with an empty serial stores DBNull
            // in PersonalNo.
            if (save && ((DataRowView)bmActor.Current)["PersonalNo"] != DBNull.Value && frmMainActor.opusSSN.txtSSNNo.TextLength == 0)
            {
                //Set PersonalNo to NULL when no personal number is entered
                ((DataRowView)bmActor.Current)["PersonalNo"] = DBNull.Value;
            }
            return valid;
        }

		public override void CalculateAge(DateTime birthDate)
		{
			base.CalculateAge(birthDate);
		}

		private short SSNValidate(string ssn)
		{
			// Returns the numeric result code that the switch in CheckSSN acts on.
			return OPUS.General.Functions.ValidateNorwegianSSN(ssn);
		}

		public override string CleanSSN(string ssn)
		{
			// Removes spaces, dots and hyphens, e.g. "01.01.01 123-45" becomes "01010112345".
			return ssn.Replace(" ", "").Replace(".", "").Replace("-", "");
		}

	}
}
