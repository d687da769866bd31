/*
 * Edits up to ten predefined dental contracts for the active business, each shown as a numbered
 * group box with a name, a description and a list of codes. The constructor loads the business's
 * contracts and their code child rows from the dental web service into one DataSet, and group N is
 * tied by position to row N - 1 of the contract table. Filling both name and description of one
 * group enables the next group and appends a blank row for it, so rows and enabled groups grow
 * together. Adding and removing codes only edits child rows in memory. OK validates the groups in
 * order 1 to 10 and, only if every one passes, sends the changes to the service and closes.
 */
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Dental {
	public class frmSePreDefDentalContract : OPUS.UI.General.frmBase
	{
		/// <summary>
		/// Shared by every method: holds the contract table and its code child table, linked by a
		/// relation with the child table's name. Group N always reads and writes Rows[N - 1], so
		/// any code that adds contract rows has to append them in group order.
		/// </summary>
		private DataSet _dsContract=null;
		private System.ComponentModel.IContainer components = null;
		/// <summary>
		/// Ten identical control sets follow. The numeric suffix is the contract slot, and each
		/// handler passes the controls of one slot together with that number.
		/// </summary>
		private System.Windows.Forms.GroupBox grpContract1;
		private OPUS.UI.General.OpusButton cmdOK;
		private OPUS.UI.General.OpusButton cmdCancel;
		private OPUS.UI.General.OpusTextBox txtDescription1;
		private OPUS.UI.General.OpusLabel lblDescription1;
		private OPUS.UI.General.OpusLabel lblName1;
		private OPUS.UI.General.OpusTextBox txtName1;
		private OPUS.UI.General.OpusListBox lstDiagnosis1;
		private OPUS.UI.General.OpusLabel lblDiagnosis1;
		private OPUS.UI.General.OpusButton cmdAdd1;
		private OPUS.UI.General.OpusButton cmdDelete1;
		private System.Windows.Forms.GroupBox grpContract2;
		private OPUS.UI.General.OpusButton cmdAdd2;
		private OPUS.UI.General.OpusButton cmdDelete2;
		private OPUS.UI.General.OpusListBox lstDiagnosis2;
		private OPUS.UI.General.OpusLabel lblDiagnosis2;
		private OPUS.UI.General.OpusTextBox txtDescription2;
		private OPUS.UI.General.OpusLabel lblDescription2;
		private OPUS.UI.General.OpusLabel lblName2;
		private OPUS.UI.General.OpusTextBox txtName2;
		private System.Windows.Forms.GroupBox grpContract3;
		private OPUS.UI.General.OpusButton cmdAdd3;
		private OPUS.UI.General.OpusButton cmdDelete3;
		private OPUS.UI.General.OpusListBox lstDiagnosis3;
		private OPUS.UI.General.OpusLabel lblDiagnosis3;
		private OPUS.UI.General.OpusTextBox txtDescription3;
		private OPUS.UI.General.OpusLabel lblDescription3;
		private OPUS.UI.General.OpusLabel lblName3;
		private OPUS.UI.General.OpusTextBox txtName3;
		private System.Windows.Forms.GroupBox grpContract4;
		private OPUS.UI.General.OpusButton cmdAdd4;
		private OPUS.UI.General.OpusButton cmdDelete4;
		private OPUS.UI.General.OpusListBox lstDiagnosis4;
		private OPUS.UI.General.OpusLabel lblDiagnosis4;
		private OPUS.UI.General.OpusTextBox txtDescription4;
		private OPUS.UI.General.OpusLabel lblDescription4;
		private OPUS.UI.General.OpusLabel lblName4;
		private OPUS.UI.General.OpusTextBox txtName4;
		private System.Windows.Forms.GroupBox grpContract5;
		private OPUS.UI.General.OpusButton cmdAdd5;
		private OPUS.UI.General.OpusButton cmdDelete5;
		private OPUS.UI.General.OpusListBox lstDiagnosis5;
		private OPUS.UI.General.OpusLabel lblDiagnosis5;
		private OPUS.UI.General.OpusTextBox txtDescription5;
		private OPUS.UI.General.OpusLabel lblDescription5;
		private OPUS.UI.General.OpusLabel lblName5;
		private OPUS.UI.General.OpusTextBox txtName5;
		private System.Windows.Forms.GroupBox grpContract6;
		private OPUS.UI.General.OpusButton cmdAdd6;
		private OPUS.UI.General.OpusButton cmdDelete6;
		private OPUS.UI.General.OpusListBox lstDiagnosis6;
		private OPUS.UI.General.OpusLabel lblDiagnosis6;
		private OPUS.UI.General.OpusTextBox txtDescription6;
		private OPUS.UI.General.OpusLabel lblDescription6;
		private OPUS.UI.General.OpusLabel lblName6;
		private OPUS.UI.General.OpusTextBox txtName6;
		private System.Windows.Forms.GroupBox grpContract7;
		private OPUS.UI.General.OpusButton cmdAdd7;
		private OPUS.UI.General.OpusButton cmdDelete7;
		private OPUS.UI.General.OpusListBox lstDiagnosis7;
		private OPUS.UI.General.OpusLabel lblDiagnosis7;
		private OPUS.UI.General.OpusTextBox txtDescription7;
		private OPUS.UI.General.OpusLabel lblDescription7;
		private OPUS.UI.General.OpusLabel lblName7;
		private OPUS.UI.General.OpusTextBox txtName7;
		private System.Windows.Forms.GroupBox grpContract8;
		private OPUS.UI.General.OpusButton cmdAdd8;
		private OPUS.UI.General.OpusButton cmdDelete8;
		private OPUS.UI.General.OpusListBox lstDiagnosis8;
		private OPUS.UI.General.OpusLabel lblDiagnosis8;
		private OPUS.UI.General.OpusTextBox txtDescription8;
		private OPUS.UI.General.OpusLabel lblDescription8;
		private OPUS.UI.General.OpusLabel lblName8;
		private OPUS.UI.General.OpusTextBox txtName8;
		private System.Windows.Forms.GroupBox grpContract9;
		private OPUS.UI.General.OpusButton cmdAdd9;
		private OPUS.UI.General.OpusButton cmdDelete9;
		private OPUS.UI.General.OpusListBox lstDiagnosis9;
		private OPUS.UI.General.OpusLabel lblDiagnosis9;
		private OPUS.UI.General.OpusTextBox txtDescription9;
		private OPUS.UI.General.OpusLabel lblDescription9;
		private OPUS.UI.General.OpusLabel lblName9;
		private OPUS.UI.General.OpusTextBox txtName9;
		private System.Windows.Forms.GroupBox grpContract10;
		private OPUS.UI.General.OpusButton cmdAdd10;
		private OPUS.UI.General.OpusButton cmdDelete10;
		private OPUS.UI.General.OpusListBox lstDiagnosis10;
		private OPUS.UI.General.OpusLabel lblDiagnosis10;
		private OPUS.UI.General.OpusTextBox txtDescription10;
		private OPUS.UI.General.OpusLabel lblDescription10;
		private OPUS.UI.General.OpusLabel lblName10;
		private OPUS.UI.General.OpusTextBox txtName10;

		/// <summary>
		/// Singleton supplying the dental web service and the active business, whose ActorID scopes
		/// the load and stamps every new contract row.
		/// </summary>
		private OpusGlobal _opusGlobal=OpusGlobal.Instance();

		#region Constructor and Destructor

		public frmSePreDefDentalContract()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
            // Must run after InitializeComponent because it writes into the text boxes, list boxes
            // and group boxes created there.
            GetData();
		}

		#endregion

		#region Database

		/// <summary>
		/// Any exception from the service call or from table access goes to HandleError, leaving
		/// the groups in whatever state they had reached.
		/// </summary>
		private void GetData() {
			try {
				_dsContract = _opusGlobal.DentalWebService.GetSePreDefDentalContractByBusinessID(_opusGlobal.ActiveBusiness.ActorID);
				// Tables["SePreDefDentalContract"] returns null if the service's DataSet has no
				// table of that name, so the Rows access throws here and the error is routed to
				// HandleError.
				int rownr = _dsContract.Tables["SePreDefDentalContract"].Rows.Count;
				if (rownr > 0) {
					// Disables every group above the row count. With 3 rows, the checks for 10
					// down to 4 fire and groups 1 to 3 stay enabled. Group 1 is never disabled
					// here.
					if (rownr < 10)
						grpContract10.Enabled = false;
					if (rownr < 9)
						grpContract9.Enabled = false;
					if (rownr < 8)
						grpContract8.Enabled = false;
					if (rownr < 7)
						grpContract7.Enabled = false;
					if (rownr < 6)
						grpContract6.Enabled = false;
					if (rownr < 5)
						grpContract5.Enabled = false;
					if (rownr < 4)
						grpContract4.Enabled = false;
					if (rownr < 3)
						grpContract3.Enabled = false;
					if (rownr < 2)
						grpContract2.Enabled = false;
				}
				else {
					// With no stored contracts, a blank row for the business is appended so that
					// Rows[0] exists for the slot 1 handlers. Only group 1 stays enabled.
					DataRow drContract = _dsContract.Tables["SePreDefDentalContract"].NewRow();
					drContract["BusinessActor_ID"] = _opusGlobal.ActiveBusiness.ActorID;
					drContract["Name"] = "";
					drContract["Description"] = "";
					_dsContract.Tables["SePreDefDentalContract"].Rows.Add(drContract);
					grpContract2.Enabled = false;
					grpContract3.Enabled = false;
					grpContract4.Enabled = false;
					grpContract5.Enabled = false;
					grpContract6.Enabled = false;
					grpContract7.Enabled = false;
					grpContract8.Enabled = false;
					grpContract9.Enabled = false;
					grpContract10.Enabled = false;
				}
				// Setting Text here raises the TextChanged handlers, so loaded names are
				// character-checked and OpenCloseContract runs during load. With one stored
				// contract whose name and description are both filled, the description handler
				// finds 1 <= 1, appends a blank row and enables group 2. FillContract for slot 2
				// then reads that blank row.
				FillContract(lstDiagnosis1, txtName1, txtDescription1, 1);
				FillContract(lstDiagnosis2, txtName2, txtDescription2, 2);
				FillContract(lstDiagnosis3, txtName3, txtDescription3, 3);
				FillContract(lstDiagnosis4, txtName4, txtDescription4, 4);
				FillContract(lstDiagnosis5, txtName5, txtDescription5, 5);
				FillContract(lstDiagnosis6, txtName6, txtDescription6, 6);
				FillContract(lstDiagnosis7, txtName7, txtDescription7, 7);
				FillContract(lstDiagnosis8, txtName8, txtDescription8, 8);
				FillContract(lstDiagnosis9, txtName9, txtDescription9, 9);
				FillContract(lstDiagnosis10, txtName10, txtDescription10, 10);
			}
			catch (Exception exc) {
				this.HandleError(exc);
			}
		}

		/// <summary>
		/// Copies Name and Description from the slot's row when it exists, with DBNull turned into
		/// text by NotDBNullString. A slot without a row keeps its text, and FillDiagnosis only
		/// clears its list.
		/// </summary>
		private void FillContract(OpusListBox listbox, OpusTextBox name, OpusTextBox description, int index) {
			if (_dsContract.Tables["SePreDefDentalContract"].Rows.Count >= index) {
				DataRow dr = _dsContract.Tables["SePreDefDentalContract"].Rows[index - 1];
				name.Text = Functions.NotDBNullString(dr["Name"]);
                description.Text = Functions.NotDBNullString(dr["Description"]);
			}
			FillDiagnosis(listbox,index);
		}

        /// <summary>
        /// Validates one slot before saving and copies its text into the contract row. Returning
        /// false stops the OK chain and keeps the form open. A slot counts as new when the table
        /// has fewer rows than its number; for example, slot 4 is new against 3 rows.
        /// </summary>
        private bool CheckContract(OpusListBox listbox, OpusTextBox name, OpusTextBox description, int index) {
            bool blNewContract = (_dsContract.Tables["SePreDefDentalContract"].Rows.Count < index);
            // Both fields are filled. The text goes into the existing row or into a new row
            // stamped with the business ID. The new row is added only after its values are set and
            // goes to the end of the table, which is position index - 1 only when every lower slot
            // already has a row.
            if (name.TextLength != 0 && description.TextLength != 0) {
                DataRow dr;
                if (blNewContract) {
                    dr = _dsContract.Tables["SePreDefDentalContract"].NewRow();
                    dr["BusinessActor_ID"] = _opusGlobal.ActiveBusiness.ActorID;
                }
                else {
                    dr = _dsContract.Tables["SePreDefDentalContract"].Rows[index - 1];
                }
                dr["Name"] = name.Text;
                dr["Description"] = description.Text;
                if (blNewContract) {
                    _dsContract.Tables["SePreDefDentalContract"].Rows.Add(dr);
                }
            }
            else if ((name.TextLength != 0 && description.TextLength == 0) || (name.TextLength == 0 && description.TextLength != 0)) {
                // Exactly one field is filled. For a new slot, the question asks whether to create
                // contract N, noting that both fields are required. Yes returns false so the user
                // can complete it. No calls Close, and the method then falls through to return
                // true.
                if (blNewContract) {
                    if (UserMessage.ShowQuestion("För att skapa abonnemang " + index + " måste både namn och beskrivning vara ifyllda.\n\nVill du skapa abonnemang " + index + "?") == DialogResult.Yes)
                        return false;
                    else
                        this.Close();
                }
                else {
                    // An existing slot with one empty field shows a warning and stops OK.
                    UserMessage.ShowWarning("Både namn och beskrivning måste vara ifyllda för abonnemang " + index + "!");
                    return false;
                }
            }
            else {
                // Both fields are empty. A new slot calls Close and returns true. An existing slot
                // passes only when its code list is empty; otherwise the same warning stops OK.
                if (blNewContract) {
                    this.Close();
                }
                else {
                    if (listbox.Items.Count > 0) {
                        UserMessage.ShowWarning("Både namn och beskrivning måste vara ifyllda för abonnemang " + index + "!");
                        return false;
                    }
                }
            }
            return true;
        }

		#endregion

		#region Events

		/// <summary>
		/// Checks slots 1 to 10 in order and stops at the first false. Rows already updated by
		/// earlier checks keep their new text in memory, so a second OK rewrites them. Save and
		/// Close run only when all ten checks return true.
		/// </summary>
		private void cmdOK_Click(object sender, System.EventArgs e) {

            if (CheckContract(lstDiagnosis1, txtName1, txtDescription1, 1)) {
                if (CheckContract(lstDiagnosis2, txtName2, txtDescription2, 2)) {
                    if (CheckContract(lstDiagnosis3, txtName3, txtDescription3, 3)) {
                        if (CheckContract(lstDiagnosis4, txtName4, txtDescription4, 4)) {
                            if (CheckContract(lstDiagnosis5, txtName5, txtDescription5, 5)) {
                                if (CheckContract(lstDiagnosis6, txtName6, txtDescription6, 6)) {
                                    if (CheckContract(lstDiagnosis7, txtName7, txtDescription7, 7)) {
                                        if (CheckContract(lstDiagnosis8, txtName8, txtDescription8, 8)) {
                                            if (CheckContract(lstDiagnosis9, txtName9, txtDescription9, 9)) {
                                                if (CheckContract(lstDiagnosis10, txtName10, txtDescription10, 10)) {
                                                    Save();
                                                    this.Close();
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
		}

		/// <summary>
		/// Sends only the changed rows to the service, then replaces the local pending state with
		/// the copy the service returns.
		/// </summary>
		private void Save() {
			// GetChanges gathers the Added, Modified and Deleted rows of both tables.
			DataSet dsContract = _dsContract.GetChanges();
			dsContract = _opusGlobal.DentalWebService.UpdateSePreDefDentalContract(dsContract);
			// RejectChanges removes rows that were added locally and restores deleted ones. After
			// the merge, the table therefore holds the returned rows rather than both a local copy
			// and a returned copy.
			_dsContract.RejectChanges();
			// Passing false for preserveChanges lets the returned values overwrite the local ones
			// where Merge matches rows.
			_dsContract.Merge(dsContract, false);
			// Marks every row Unchanged, so a later GetChanges only sees edits made after this
			// save.
			_dsContract.AcceptChanges();
		}

		/// <summary>
		/// Closes without calling Save, so no edit made in the form is sent to the service.
		/// </summary>
		private void cmdCancel_Click(object sender, System.EventArgs e) {
			this.Close();
		}

		/// <summary>
		/// The index argument is the number of the next slot. The method only acts while that slot
		/// has no row (Rows.Count &lt;= index - 1). Example: with 1 row and slot 1 fully filled,
		/// index 2 gives 1 &lt;= 1, so group 2 is enabled and a blank row appended, making 2 rows.
		/// Later typing in slot 1 no longer passes the test, so clearing its text does not disable
		/// group 2 again.
		/// </summary>
		private void OpenCloseContract(OpusTextBox name, OpusTextBox description, GroupBox groupContract, int index) {
            if (_dsContract.Tables["SePreDefDentalContract"].Rows.Count <= (index - 1)) {
                if (name.TextLength != 0 && description.TextLength != 0) {
                    groupContract.Enabled = true;
                    DataRow dr = _dsContract.Tables["SePreDefDentalContract"].NewRow();
                    dr["BusinessActor_ID"] = _opusGlobal.ActiveBusiness.ActorID;
                    dr["Name"] = "";
                    dr["Description"] = "";
                    _dsContract.Tables["SePreDefDentalContract"].Rows.Add(dr);
                }
                else {
                    // Until both fields are filled, the next group stays disabled and no row is
                    // added for it.
                    groupContract.Enabled = false;
                }
            }
		}

		/// <summary>
		/// A description change in slot N runs the open check for slot N + 1. The designer wires no
		/// TextChanged handler to txtDescription10.
		/// </summary>
		private void txtDescription1_TextChanged(object sender, EventArgs e) {
            OpenCloseContract(txtName1, txtDescription1, grpContract2, 2);
		}
               
		private void txtDescription2_TextChanged(object sender, EventArgs e) {
            OpenCloseContract(txtName2, txtDescription2, grpContract3, 3);
		}
        
		private void txtDescription3_TextChanged(object sender, EventArgs e) {
            OpenCloseContract(txtName3, txtDescription3, grpContract4, 4);
		}
                
		private void txtDescription4_TextChanged(object sender, EventArgs e) {
            OpenCloseContract(txtName4, txtDescription4, grpContract5, 5);
		}
                
		private void txtDescription5_TextChanged(object sender, EventArgs e) {
            OpenCloseContract(txtName5, txtDescription5, grpContract6, 6);
		}
                
		private void txtDescription6_TextChanged(object sender, EventArgs e) {
            OpenCloseContract(txtName6, txtDescription6, grpContract7, 7);
		}
                
		private void txtDescription7_TextChanged(object sender, EventArgs e) {
            OpenCloseContract(txtName7, txtDescription7, grpContract8, 8);
		}
                
		private void txtDescription8_TextChanged(object sender, EventArgs e) {
            OpenCloseContract(txtName8, txtDescription8, grpContract9, 9);
		}
                
		private void txtDescription9_TextChanged(object sender, EventArgs e) {
            OpenCloseContract(txtName9, txtDescription9, grpContract10, 10);
		}

		/// <summary>
		/// Only names are character-checked, never descriptions. An invalid name loses its last
		/// character. Assigning Text raises TextChanged again, so the check repeats until the text
		/// passes. A pasted "ab#cd" is cut to "ab" with three messages, shown after the inner calls
		/// return.
		/// </summary>
		private void NameChanged(OpusTextBox name, OpusTextBox description, GroupBox grpbox, int index) {
			if (CheckCharacters(name.Text)) {
				// Slot 10 passes -1 and a null group, so its name is only validated.
				if (index == -1)
					return;
				OpenCloseContract(name, description, grpbox, index);
			}
			else {
				// Never reached with empty text, because the pattern's * accepts the empty string;
				// Length - 1 is therefore at least 0.
				name.Text = name.Text.Remove(name.Text.Length - 1);
				ShowWrongCharactersMessage();
			}
		}

		private void txtName1_TextChanged(object sender, EventArgs e) {
			NameChanged(txtName1, txtDescription1, grpContract2, 2);
		}
        
		private void txtName2_TextChanged(object sender, EventArgs e) {
			NameChanged(txtName2, txtDescription2, grpContract3, 3);
		}
        
		private void txtName3_TextChanged(object sender, EventArgs e) {
			NameChanged(txtName3, txtDescription3, grpContract4, 4);
		}

		private void txtName4_TextChanged(object sender, EventArgs e) {
			NameChanged(txtName4, txtDescription4, grpContract5, 5);
		}

		private void txtName5_TextChanged(object sender, EventArgs e) {
			NameChanged(txtName5, txtDescription5, grpContract6, 6);
		}

		private void txtName6_TextChanged(object sender, EventArgs e) {
			NameChanged(txtName6, txtDescription6, grpContract7, 7);
		}

		private void txtName7_TextChanged(object sender, EventArgs e) {
			NameChanged(txtName7, txtDescription7, grpContract8, 8);
		}

		private void txtName8_TextChanged(object sender, EventArgs e) {
			NameChanged(txtName8, txtDescription8, grpContract9, 9);
		}

		private void txtName9_TextChanged(object sender, EventArgs e) {
			NameChanged(txtName9, txtDescription9, grpContract10, 10);
		}

		private void txtName10_TextChanged(object sender, EventArgs e) {
			NameChanged(txtName10, txtDescription10, null, -1);
		}

		private void ShowWrongCharactersMessage() {
			MessageBox.Show("Inget godkänt tecken! Godkända tecken är bokstäver, siffror och specialtecknen %&");
		}

		/// <summary>
		/// Accepts only ASCII letters A to Z in either case, digits, space, % and &amp;. Letters
		/// such as å, ä and ö therefore fail.
		/// </summary>
		private bool CheckCharacters(string text) {
			if (System.Text.RegularExpressions.Regex.IsMatch(text, @"^[A-Za-z0-9%& ]*$"))
				return true;
			else
				return false;
		}

		/// <summary>
		/// Builds the fixed choice list for the code picker: one table in which each row's ID and
		/// display name carry the same number, with the name column holding it as text.
		/// </summary>
		private DataSet FillDataSourceWithDiagnosis() {
			DataSet dschecklistDiagnosis = new DataSet();
			dschecklistDiagnosis.Tables.Add(new DataTable("Diagnosis"));
			dschecklistDiagnosis.Tables["Diagnosis"].Columns.Add("DiagnosisID", typeof(int));
			dschecklistDiagnosis.Tables["Diagnosis"].Columns.Add("DiagnosisName", typeof(string));
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {1001, 1001});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {1301, 1301});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {1302, 1302});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {2021, 2021});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {2041, 2041});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {2061, 2061});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {2071, 2071});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3021, 3021});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3022, 3022});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3041, 3041});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3042, 3042});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3043, 3043});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3044, 3044});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3045, 3045});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3046, 3046});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3051, 3051});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3061, 3061});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3062, 3062});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3063, 3063});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3064, 3064});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3065, 3065});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3071, 3071});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3072, 3072});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3073, 3073});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3111, 3111});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3121, 3121});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3151, 3151});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {3161, 3161});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4001, 4001});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4002, 4002});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4011, 4011});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4012, 4012});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4071, 4071});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4072, 4072});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4073, 4073});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4074, 4074});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4075, 4075});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4076, 4076});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4077, 4077});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4078, 4078});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4079, 4079});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4080, 4080});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4081, 4081});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4471, 4471});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4771, 4771});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4772, 4772});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4881, 4881});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {4882, 4882});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5001, 5001});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5002, 5002});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5005, 5005});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5011, 5011});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5012, 5012});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5013, 5013});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5014, 5014});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5015, 5015});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5016, 5016});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5031, 5031});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5033, 5033});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5034, 5034});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5035, 5035});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5036, 5036});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5037, 5037});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5041, 5041});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5042, 5042});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5043, 5043});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5044, 5044});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5045, 5045});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5051, 5051});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5061, 5061});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5062, 5062});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5443, 5443});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5444, 5444});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5445, 5445});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5446, 5446});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5900, 5900});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5901, 5901});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5903, 5903});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5904, 5904});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5905, 5905});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5906, 5906});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5907, 5907});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5908, 5908});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5909, 5909});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5910, 5910});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5911, 5911});
			dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] {5912, 5912});
            dschecklistDiagnosis.Tables["Diagnosis"].Rows.Add(new object[] { 5913, 5913 });
            // Leaves every choice row Unchanged, so the list carries no pending changes into the
            // dialog.
            dschecklistDiagnosis.AcceptChanges();
			return dschecklistDiagnosis;
		}

		/// <summary>
		/// Each Add button opens the picker for its slot, then rebuilds that slot's list from the
		/// child rows whether or not the dialog was confirmed.
		/// </summary>
		private void cmdAdd1_Click(object sender, EventArgs e) {
			AddToListbox(1);
			FillDiagnosis(lstDiagnosis1, 1);
		}

		private void cmdAdd2_Click(object sender, EventArgs e) {
			AddToListbox(2);
			FillDiagnosis(lstDiagnosis2, 2);
		}

		private void cmdAdd3_Click(object sender, EventArgs e) {
			AddToListbox(3);
			FillDiagnosis(lstDiagnosis3, 3);
		}

		private void cmdAdd4_Click(object sender, EventArgs e) {
			AddToListbox(4);
			FillDiagnosis(lstDiagnosis4, 4);
		}
		
		private void cmdAdd5_Click(object sender, EventArgs e) {
			AddToListbox(5);
			FillDiagnosis(lstDiagnosis5, 5);
		}

		private void cmdAdd6_Click(object sender, EventArgs e) {
			AddToListbox(6);
			FillDiagnosis(lstDiagnosis6, 6);
		}

		private void cmdAdd7_Click(object sender, EventArgs e) {
			AddToListbox(7);
			FillDiagnosis(lstDiagnosis7, 7);
		}

		private void cmdAdd8_Click(object sender, EventArgs e) {
			AddToListbox(8);
			FillDiagnosis(lstDiagnosis8, 8);
		}

		private void cmdAdd9_Click(object sender, EventArgs e) {
			AddToListbox(9);
			FillDiagnosis(lstDiagnosis9, 9);
		}

		private void cmdAdd10_Click(object sender, EventArgs e) {
			AddToListbox(10);
			FillDiagnosis(lstDiagnosis10, 10);
		}

		/// <summary>
		/// Reads Rows[index - 1] directly, so the slot must already have a contract row; enabled
		/// groups do. The slot's current child rows are copied with ImportRow into a separate
		/// DataSet built on the child table's schema, so the dialog works on copies.
		/// </summary>
		private void AddToListbox(int index) {
			DataSet dschecklistDiagnosis = FillDataSourceWithDiagnosis();
			DataSet _dslstDianosis = new DataSet();
			_dslstDianosis.Tables.Add(_dsContract.Tables["SePreDefDentalContractDiagnosis"].Clone());
			DataRow[] drRows = _dsContract.Tables["SePreDefDentalContract"].Rows[index - 1].GetChildRows("SePreDefDentalContractDiagnosis");
            foreach (DataRow dr in drRows)
		    {
				_dslstDianosis.Tables["SePreDefDentalContractDiagnosis"].ImportRow(dr);
			}
			// The contract's SePreDefDentalContractID is cast to int, so the row must hold an
			// integer key when the button is pressed.
			frmSelectFromCheckedListBox frm = new frmSelectFromCheckedListBox(
                "Välj Tillståndskod",
				dschecklistDiagnosis,
				"Diagnosis",
				"DiagnosisID",
				"DiagnosisName",
                _dslstDianosis,
				"SePreDefDentalContractDiagnosis",
				(int)_dsContract.Tables["SePreDefDentalContract"].Rows[index - 1]["SePreDefDentalContractID"],
                "SePreDefDentalContract_ID",
				"diagnosisCode"
			);
            // On OK, the original child rows are rolled back with RejectChanges before the
            // returned rows are merged in, so earlier Delete-button removals in this slot are
            // undone first. Cancel changes nothing.
            if (System.Windows.Forms.DialogResult.OK == frm.ShowDialog()) {
				_dslstDianosis = frm.ReturnSelected();
				foreach (DataRow dr in drRows) {
					dr.RejectChanges();
				}
				_dsContract.Merge(_dslstDianosis);
			}
		}

		/// <summary>
		/// Clears first so that a slot without a row ends up empty. Each item carries its child
		/// row's SePreDefDentalContractDiagnosisID, which DeleteFromListBox uses to find the row
		/// again.
		/// </summary>
		private void FillDiagnosis(OpusListBox listbox, int index) {
			listbox.Items.Clear();
			if (_dsContract.Tables["SePreDefDentalContract"].Rows.Count >= index) {
			DataRow[] drRows = _dsContract.Tables["SePreDefDentalContract"].Rows[index - 1].GetChildRows("SePreDefDentalContractDiagnosis");
				foreach (DataRow dr in drRows)
				{
                    listbox.Items.Add(new CboItemOpus((int)dr["SePreDefDentalContractDiagnosisID"], dr["DiagnosisCode"].ToString()));
				}
			}
		}

		/// <summary>
		/// Each Delete button passes its own list and slot number to the shared removal routine.
		/// </summary>
		private void cmdDelete1_Click(object sender, EventArgs e) {
			DeleteFromListBox(lstDiagnosis1, 1);
		}

		private void cmdDelete2_Click(object sender, EventArgs e) {
			DeleteFromListBox(lstDiagnosis2, 2);
		}

		private void cmdDelete3_Click(object sender, EventArgs e) {
			DeleteFromListBox(lstDiagnosis3, 3);
		}

		private void cmdDelete4_Click(object sender, EventArgs e) {
			DeleteFromListBox(lstDiagnosis4, 4);
		}

		private void cmdDelete5_Click(object sender, EventArgs e) {
			DeleteFromListBox(lstDiagnosis5, 5);
		}

		private void cmdDelete6_Click(object sender, EventArgs e) {
			DeleteFromListBox(lstDiagnosis6, 6);
		}

		private void cmdDelete7_Click(object sender, EventArgs e) {
			DeleteFromListBox(lstDiagnosis7, 7);
		}

		private void cmdDelete8_Click(object sender, EventArgs e) {
			DeleteFromListBox(lstDiagnosis8, 8);
		}

		private void cmdDelete9_Click(object sender, EventArgs e) {
			DeleteFromListBox(lstDiagnosis9, 9);
		}

		private void cmdDelete10_Click(object sender, EventArgs e)
		{
			DeleteFromListBox(lstDiagnosis10, 10);
		}

		/// <summary>
		/// Acts only on the selected item and needs a contract row for the slot. The matching child
		/// row is marked Deleted, so the server sees the removal only when Save sends it. A child
		/// row that was added and never saved is dropped outright by Delete.
		/// </summary>
		private void DeleteFromListBox(OpusListBox listbox, int index) {
			if (listbox.SelectedItems.Count > 0) {
				CboItemOpus item = (CboItemOpus)listbox.SelectedItem;
				DataRow[] drRows = _dsContract.Tables["SePreDefDentalContract"].Rows[index - 1].GetChildRows("SePreDefDentalContractDiagnosis");
				foreach (DataRow dr in drRows) {
					if ((int)dr["SePreDefDentalContractDiagnosisID"] == item.ID) {
						dr.Delete();
						listbox.Items.Remove(listbox.SelectedItem);
					}
				}
			}
		}
        
		#endregion

		#region Windows Form Designer generated code

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			// Components are released only on explicit disposal, not when called from a finalizer.
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			// The base form is disposed in both cases so that it releases its own resources.
			base.Dispose( disposing );
		}

		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent() {
			this.grpContract1 = new System.Windows.Forms.GroupBox();
			this.cmdAdd1 = new OPUS.UI.General.OpusButton();
			this.cmdDelete1 = new OPUS.UI.General.OpusButton();
			this.lstDiagnosis1 = new OPUS.UI.General.OpusListBox();
			this.lblDiagnosis1 = new OPUS.UI.General.OpusLabel();
			this.txtDescription1 = new OPUS.UI.General.OpusTextBox();
			this.lblDescription1 = new OPUS.UI.General.OpusLabel();
			this.lblName1 = new OPUS.UI.General.OpusLabel();
			this.txtName1 = new OPUS.UI.General.OpusTextBox();
			this.cmdOK = new OPUS.UI.General.OpusButton();
			this.cmdCancel = new OPUS.UI.General.OpusButton();
			this.grpContract2 = new System.Windows.Forms.GroupBox();
			this.cmdAdd2 = new OPUS.UI.General.OpusButton();
			this.cmdDelete2 = new OPUS.UI.General.OpusButton();
			this.lstDiagnosis2 = new OPUS.UI.General.OpusListBox();
			this.lblDiagnosis2 = new OPUS.UI.General.OpusLabel();
			this.txtDescription2 = new OPUS.UI.General.OpusTextBox();
			this.lblDescription2 = new OPUS.UI.General.OpusLabel();
			this.lblName2 = new OPUS.UI.General.OpusLabel();
			this.txtName2 = new OPUS.UI.General.OpusTextBox();
			this.grpContract3 = new System.Windows.Forms.GroupBox();
			this.cmdAdd3 = new OPUS.UI.General.OpusButton();
			this.cmdDelete3 = new OPUS.UI.General.OpusButton();
			this.lstDiagnosis3 = new OPUS.UI.General.OpusListBox();
			this.lblDiagnosis3 = new OPUS.UI.General.OpusLabel();
			this.txtDescription3 = new OPUS.UI.General.OpusTextBox();
			this.lblDescription3 = new OPUS.UI.General.OpusLabel();
			this.lblName3 = new OPUS.UI.General.OpusLabel();
			this.txtName3 = new OPUS.UI.General.OpusTextBox();
			this.grpContract4 = new System.Windows.Forms.GroupBox();
			this.cmdAdd4 = new OPUS.UI.General.OpusButton();
			this.cmdDelete4 = new OPUS.UI.General.OpusButton();
			this.lstDiagnosis4 = new OPUS.UI.General.OpusListBox();
			this.lblDiagnosis4 = new OPUS.UI.General.OpusLabel();
			this.txtDescription4 = new OPUS.UI.General.OpusTextBox();
			this.lblDescription4 = new OPUS.UI.General.OpusLabel();
			this.lblName4 = new OPUS.UI.General.OpusLabel();
			this.txtName4 = new OPUS.UI.General.OpusTextBox();
			this.grpContract5 = new System.Windows.Forms.GroupBox();
			this.cmdAdd5 = new OPUS.UI.General.OpusButton();
			this.cmdDelete5 = new OPUS.UI.General.OpusButton();
			this.lstDiagnosis5 = new OPUS.UI.General.OpusListBox();
			this.lblDiagnosis5 = new OPUS.UI.General.OpusLabel();
			this.txtDescription5 = new OPUS.UI.General.OpusTextBox();
			this.lblDescription5 = new OPUS.UI.General.OpusLabel();
			this.lblName5 = new OPUS.UI.General.OpusLabel();
			this.txtName5 = new OPUS.UI.General.OpusTextBox();
			this.grpContract6 = new System.Windows.Forms.GroupBox();
			this.cmdAdd6 = new OPUS.UI.General.OpusButton();
			this.cmdDelete6 = new OPUS.UI.General.OpusButton();
			this.lstDiagnosis6 = new OPUS.UI.General.OpusListBox();
			this.lblDiagnosis6 = new OPUS.UI.General.OpusLabel();
			this.txtDescription6 = new OPUS.UI.General.OpusTextBox();
			this.lblDescription6 = new OPUS.UI.General.OpusLabel();
			this.lblName6 = new OPUS.UI.General.OpusLabel();
			this.txtName6 = new OPUS.UI.General.OpusTextBox();
			this.grpContract7 = new System.Windows.Forms.GroupBox();
			this.cmdAdd7 = new OPUS.UI.General.OpusButton();
			this.cmdDelete7 = new OPUS.UI.General.OpusButton();
			this.lstDiagnosis7 = new OPUS.UI.General.OpusListBox();
			this.lblDiagnosis7 = new OPUS.UI.General.OpusLabel();
			this.txtDescription7 = new OPUS.UI.General.OpusTextBox();
			this.lblDescription7 = new OPUS.UI.General.OpusLabel();
			this.lblName7 = new OPUS.UI.General.OpusLabel();
			this.txtName7 = new OPUS.UI.General.OpusTextBox();
			this.grpContract8 = new System.Windows.Forms.GroupBox();
			this.cmdAdd8 = new OPUS.UI.General.OpusButton();
			this.cmdDelete8 = new OPUS.UI.General.OpusButton();
			this.lstDiagnosis8 = new OPUS.UI.General.OpusListBox();
			this.lblDiagnosis8 = new OPUS.UI.General.OpusLabel();
			this.txtDescription8 = new OPUS.UI.General.OpusTextBox();
			this.lblDescription8 = new OPUS.UI.General.OpusLabel();
			this.lblName8 = new OPUS.UI.General.OpusLabel();
			this.txtName8 = new OPUS.UI.General.OpusTextBox();
			this.grpContract9 = new System.Windows.Forms.GroupBox();
			this.cmdAdd9 = new OPUS.UI.General.OpusButton();
			this.cmdDelete9 = new OPUS.UI.General.OpusButton();
			this.lstDiagnosis9 = new OPUS.UI.General.OpusListBox();
			this.lblDiagnosis9 = new OPUS.UI.General.OpusLabel();
			this.txtDescription9 = new OPUS.UI.General.OpusTextBox();
			this.lblDescription9 = new OPUS.UI.General.OpusLabel();
			this.lblName9 = new OPUS.UI.General.OpusLabel();
			this.txtName9 = new OPUS.UI.General.OpusTextBox();
			this.grpContract10 = new System.Windows.Forms.GroupBox();
			this.cmdAdd10 = new OPUS.UI.General.OpusButton();
			this.cmdDelete10 = new OPUS.UI.General.OpusButton();
			this.lstDiagnosis10 = new OPUS.UI.General.OpusListBox();
			this.lblDiagnosis10 = new OPUS.UI.General.OpusLabel();
			this.txtDescription10 = new OPUS.UI.General.OpusTextBox();
			this.lblDescription10 = new OPUS.UI.General.OpusLabel();
			this.lblName10 = new OPUS.UI.General.OpusLabel();
			this.txtName10 = new OPUS.UI.General.OpusTextBox();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            
			this.grpContract1.SuspendLayout();
			this.grpContract2.SuspendLayout();
			this.grpContract3.SuspendLayout();
			this.grpContract4.SuspendLayout();
			this.grpContract5.SuspendLayout();
			this.grpContract6.SuspendLayout();
			this.grpContract7.SuspendLayout();
			this.grpContract8.SuspendLayout();
			this.grpContract9.SuspendLayout();
			this.grpContract10.SuspendLayout();
			this.SuspendLayout();
			// 
			// grpContract1
			// 
			this.grpContract1.BackColor = System.Drawing.Color.Transparent;
			this.grpContract1.Controls.AddRange(new System.Windows.Forms.Control[] {
            this.cmdAdd1,
            this.cmdDelete1,
            this.lstDiagnosis1,
            this.lblDiagnosis1,
            this.txtDescription1,
            this.lblDescription1,
            this.lblName1,
            this.txtName1});
			this.grpContract1.Location = new System.Drawing.Point(12, 12);
			this.grpContract1.Name = "grpContract1";
			this.grpContract1.Size = new System.Drawing.Size(236, 248);
			this.grpContract1.TabIndex = 7;
			this.grpContract1.TabStop = false;
			this.grpContract1.Text = "Abonnemang 1";
			// 
			// cmdAdd1
			// 
			this.cmdAdd1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdAdd1.BackColor = System.Drawing.Color.Transparent;
			this.cmdAdd1.DockingControl = null;
			this.cmdAdd1.Location = new System.Drawing.Point(70, 213);
			this.cmdAdd1.Name = "cmdAdd1";
			this.cmdAdd1.Size = new System.Drawing.Size(75, 23);
			this.cmdAdd1.TabIndex = 10;
			this.cmdAdd1.Text = "Lägg till";
			this.cmdAdd1.UseVisualStyleBackColor = false;
			this.cmdAdd1.Click += new System.EventHandler(this.cmdAdd1_Click);
			// 
			// cmdDelete1
			// 
			this.cmdDelete1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdDelete1.BackColor = System.Drawing.Color.Transparent;
			this.cmdDelete1.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cmdDelete1.DockingControl = null;
			this.cmdDelete1.Location = new System.Drawing.Point(150, 213);
			this.cmdDelete1.Name = "cmdDelete1";
			this.cmdDelete1.Size = new System.Drawing.Size(75, 23);
			this.cmdDelete1.TabIndex = 11;
			this.cmdDelete1.Text = "Ta bort";
			this.cmdDelete1.UseVisualStyleBackColor = false;
			this.cmdDelete1.Click += new System.EventHandler(this.cmdDelete1_Click);
			// 
			// lstDiagnosis1
			// 
			this.lstDiagnosis1.FormattingEnabled = true;
			this.lstDiagnosis1.Location = new System.Drawing.Point(86, 99);
			this.lstDiagnosis1.Name = "lstDiagnosis1";
			this.lstDiagnosis1.Size = new System.Drawing.Size(133, 108);
			this.lstDiagnosis1.TabIndex = 7;
			// 
			// lblDiagnosis1
			// 
			this.lblDiagnosis1.BorderColor = System.Drawing.Color.Black;
			this.lblDiagnosis1.BorderWidth = 1;
			this.lblDiagnosis1.Location = new System.Drawing.Point(6, 99);
			this.lblDiagnosis1.Name = "lblDiagnosis1";
			this.lblDiagnosis1.Size = new System.Drawing.Size(85, 19);
			this.lblDiagnosis1.TabIndex = 8;
			this.lblDiagnosis1.Text = "Tillståndskoder";
			// 
			// txtDescription1
			// 
			this.errorProvider.SetAllowEmpty(this.txtDescription1, true);
			this.txtDescription1.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtDescription1, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtDescription1.Location = new System.Drawing.Point(86, 44);
			this.errorProvider.SetMaxSize(this.txtDescription1, 0);
			this.errorProvider.SetMinSize(this.txtDescription1, 0);
			this.txtDescription1.Multiline = true;
			this.txtDescription1.Name = "txtDescription1";
			this.txtDescription1.Size = new System.Drawing.Size(133, 46);
			this.txtDescription1.TabIndex = 6;
			this.txtDescription1.TextChanged += new System.EventHandler(this.txtDescription1_TextChanged);
			// 
			// lblDescription1
			// 
			this.lblDescription1.BorderColor = System.Drawing.Color.Black;
			this.lblDescription1.BorderWidth = 1;
			this.lblDescription1.Location = new System.Drawing.Point(6, 47);
			this.lblDescription1.Name = "lblDescription1";
			this.lblDescription1.Size = new System.Drawing.Size(74, 17);
			this.lblDescription1.TabIndex = 5;
			this.lblDescription1.Text = "Beskrivning";
			// 
			// lblName1
			// 
			this.lblName1.BorderColor = System.Drawing.Color.Black;
			this.lblName1.BorderWidth = 1;
			this.lblName1.Location = new System.Drawing.Point(6, 25);
			this.lblName1.Name = "lblName1";
			this.lblName1.Size = new System.Drawing.Size(74, 17);
			this.lblName1.TabIndex = 4;
			this.lblName1.Text = "Namn";
			// 
			// txtName1
			// 
			this.errorProvider.SetAllowEmpty(this.txtName1, true);
			this.txtName1.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtName1, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtName1.Location = new System.Drawing.Point(86, 22);
			this.errorProvider.SetMaxSize(this.txtName1, 0);
			this.errorProvider.SetMinSize(this.txtName1, 0);
			this.txtName1.Name = "txtName1";
			this.txtName1.Size = new System.Drawing.Size(133, 20);
			this.txtName1.TabIndex = 3;
			this.txtName1.TextChanged += new System.EventHandler(this.txtName1_TextChanged);
			// 
			// cmdOK
			// 
			this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdOK.BackColor = System.Drawing.Color.Transparent;
			this.cmdOK.DockingControl = null;
			this.cmdOK.Location = new System.Drawing.Point(1120, 522);
			this.cmdOK.Name = "cmdOK";
			this.cmdOK.Size = new System.Drawing.Size(75, 23);
			this.cmdOK.TabIndex = 20;
			this.cmdOK.Text = "OK";
			this.cmdOK.UseVisualStyleBackColor = false;
			this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
			// 
			// cmdCancel
			// 
			this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
			this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cmdCancel.DockingControl = null;
			this.cmdCancel.Location = new System.Drawing.Point(1200, 522);
			this.cmdCancel.Name = "cmdCancel";
			this.cmdCancel.Size = new System.Drawing.Size(75, 23);
			this.cmdCancel.TabIndex = 21;
			this.cmdCancel.Text = "Cancel";
			this.cmdCancel.UseVisualStyleBackColor = false;
			this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
			// 
			// grpContract2
			// 
			this.grpContract2.BackColor = System.Drawing.Color.Transparent;
			this.grpContract2.Controls.AddRange(new System.Windows.Forms.Control[] {
            this.cmdAdd2,
            this.cmdDelete2,
            this.lstDiagnosis2,
            this.lblDiagnosis2,
            this.txtDescription2,
            this.lblDescription2,
            this.lblName2,
            this.txtName2});
			this.grpContract2.Location = new System.Drawing.Point(269, 12);
			this.grpContract2.Name = "grpContract2";
			this.grpContract2.Size = new System.Drawing.Size(236, 248);
			this.grpContract2.TabIndex = 10;
			this.grpContract2.TabStop = false;
			this.grpContract2.Text = "Abonnemang 2";
			// 
			// cmdAdd2
			// 
			this.cmdAdd2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdAdd2.BackColor = System.Drawing.Color.Transparent;
			this.cmdAdd2.DockingControl = null;
			this.cmdAdd2.Location = new System.Drawing.Point(70, 213);
			this.cmdAdd2.Name = "cmdAdd2";
			this.cmdAdd2.Size = new System.Drawing.Size(75, 23);
			this.cmdAdd2.TabIndex = 10;
			this.cmdAdd2.Text = "Lägg till";
			this.cmdAdd2.UseVisualStyleBackColor = false;
			this.cmdAdd2.Click += new System.EventHandler(this.cmdAdd2_Click);
			// 
			// cmdDelete2
			// 
			this.cmdDelete2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdDelete2.BackColor = System.Drawing.Color.Transparent;
			this.cmdDelete2.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cmdDelete2.DockingControl = null;
			this.cmdDelete2.Location = new System.Drawing.Point(150, 213);
			this.cmdDelete2.Name = "cmdDelete2";
			this.cmdDelete2.Size = new System.Drawing.Size(75, 23);
			this.cmdDelete2.TabIndex = 11;
			this.cmdDelete2.Text = "Ta bort";
			this.cmdDelete2.UseVisualStyleBackColor = false;
			this.cmdDelete2.Click += new System.EventHandler(this.cmdDelete2_Click);
			// 
			// lstDiagnosis2
			// 
			this.lstDiagnosis2.FormattingEnabled = true;
			this.lstDiagnosis2.Location = new System.Drawing.Point(86, 99);
			this.lstDiagnosis2.Name = "lstDiagnosis2";
			this.lstDiagnosis2.Size = new System.Drawing.Size(133, 108);
			this.lstDiagnosis2.TabIndex = 7;
			// 
			// lblDiagnosis2
			// 
			this.lblDiagnosis2.BorderColor = System.Drawing.Color.Black;
			this.lblDiagnosis2.BorderWidth = 1;
			this.lblDiagnosis2.Location = new System.Drawing.Point(6, 99);
			this.lblDiagnosis2.Name = "lblDiagnosis2";
			this.lblDiagnosis2.Size = new System.Drawing.Size(86, 19);
			this.lblDiagnosis2.TabIndex = 8;
			this.lblDiagnosis2.Text = "Tillståndskoder";
			// 
			// txtDescription2
			// 
			this.errorProvider.SetAllowEmpty(this.txtDescription2, true);
			this.txtDescription2.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtDescription2, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtDescription2.Location = new System.Drawing.Point(86, 44);
			this.errorProvider.SetMaxSize(this.txtDescription2, 0);
			this.errorProvider.SetMinSize(this.txtDescription2, 0);
			this.txtDescription2.Multiline = true;
			this.txtDescription2.Name = "txtDescription2";
			this.txtDescription2.Size = new System.Drawing.Size(133, 46);
			this.txtDescription2.TabIndex = 6;
			this.txtDescription2.TextChanged += new System.EventHandler(this.txtDescription2_TextChanged);
			// 
			// lblDescription2
			// 
			this.lblDescription2.BorderColor = System.Drawing.Color.Black;
			this.lblDescription2.BorderWidth = 1;
			this.lblDescription2.Location = new System.Drawing.Point(6, 47);
			this.lblDescription2.Name = "lblDescription2";
			this.lblDescription2.Size = new System.Drawing.Size(74, 17);
			this.lblDescription2.TabIndex = 5;
			this.lblDescription2.Text = "Beskrivning";
			// 
			// lblName2
			// 
			this.lblName2.BorderColor = System.Drawing.Color.Black;
			this.lblName2.BorderWidth = 1;
			this.lblName2.Location = new System.Drawing.Point(6, 25);
			this.lblName2.Name = "lblName2";
			this.lblName2.Size = new System.Drawing.Size(74, 17);
			this.lblName2.TabIndex = 4;
			this.lblName2.Text = "Namn";
			// 
			// txtName2
			// 
			this.errorProvider.SetAllowEmpty(this.txtName2, true);
			this.txtName2.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtName2, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtName2.Location = new System.Drawing.Point(86, 22);
			this.errorProvider.SetMaxSize(this.txtName2, 0);
			this.errorProvider.SetMinSize(this.txtName2, 0);
			this.txtName2.Name = "txtName2";
			this.txtName2.Size = new System.Drawing.Size(133, 20);
			this.txtName2.TabIndex = 3;
			this.txtName2.TextChanged += new System.EventHandler(this.txtName2_TextChanged);
			// 
			// grpContract3
			// 
			this.grpContract3.BackColor = System.Drawing.Color.Transparent;
			this.grpContract3.Controls.AddRange(new System.Windows.Forms.Control[] {
            this.cmdAdd3,
            this.cmdDelete3,
            this.lstDiagnosis3,
            this.lblDiagnosis3,
            this.txtDescription3,
            this.lblDescription3,
            this.lblName3,
            this.txtName3});
			this.grpContract3.Location = new System.Drawing.Point(526, 12);
			this.grpContract3.Name = "grpContract3";
			this.grpContract3.Size = new System.Drawing.Size(236, 248);
			this.grpContract3.TabIndex = 11;
			this.grpContract3.TabStop = false;
			this.grpContract3.Text = "Abonnemang 3";
			// 
			// cmdAdd3
			// 
			this.cmdAdd3.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdAdd3.BackColor = System.Drawing.Color.Transparent;
			this.cmdAdd3.DockingControl = null;
			this.cmdAdd3.Location = new System.Drawing.Point(70, 213);
			this.cmdAdd3.Name = "cmdAdd3";
			this.cmdAdd3.Size = new System.Drawing.Size(75, 23);
			this.cmdAdd3.TabIndex = 10;
			this.cmdAdd3.Text = "Lägg till";
			this.cmdAdd3.UseVisualStyleBackColor = false;
			this.cmdAdd3.Click += new System.EventHandler(this.cmdAdd3_Click);
			// 
			// cmdDelete3
			// 
			this.cmdDelete3.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdDelete3.BackColor = System.Drawing.Color.Transparent;
			this.cmdDelete3.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cmdDelete3.DockingControl = null;
			this.cmdDelete3.Location = new System.Drawing.Point(150, 213);
			this.cmdDelete3.Name = "cmdDelete3";
			this.cmdDelete3.Size = new System.Drawing.Size(75, 23);
			this.cmdDelete3.TabIndex = 11;
			this.cmdDelete3.Text = "Ta bort";
			this.cmdDelete3.UseVisualStyleBackColor = false;
			this.cmdDelete3.Click += new System.EventHandler(this.cmdDelete3_Click);
			// 
			// lstDiagnosis3
			// 
			this.lstDiagnosis3.FormattingEnabled = true;
			this.lstDiagnosis3.Location = new System.Drawing.Point(86, 99);
			this.lstDiagnosis3.Name = "lstDiagnosis3";
			this.lstDiagnosis3.Size = new System.Drawing.Size(133, 108);
			this.lstDiagnosis3.TabIndex = 7;
			// 
			// lblDiagnosis3
			// 
			this.lblDiagnosis3.BorderColor = System.Drawing.Color.Black;
			this.lblDiagnosis3.BorderWidth = 1;
			this.lblDiagnosis3.Location = new System.Drawing.Point(6, 99);
			this.lblDiagnosis3.Name = "lblDiagnosis3";
			this.lblDiagnosis3.Size = new System.Drawing.Size(85, 19);
			this.lblDiagnosis3.TabIndex = 8;
			this.lblDiagnosis3.Text = "Tillståndskoder";
			// 
			// txtDescription3
			// 
			this.errorProvider.SetAllowEmpty(this.txtDescription3, true);
			this.txtDescription3.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtDescription3, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtDescription3.Location = new System.Drawing.Point(86, 44);
			this.errorProvider.SetMaxSize(this.txtDescription3, 0);
			this.errorProvider.SetMinSize(this.txtDescription3, 0);
			this.txtDescription3.Multiline = true;
			this.txtDescription3.Name = "txtDescription3";
			this.txtDescription3.Size = new System.Drawing.Size(133, 46);
			this.txtDescription3.TabIndex = 6;
			this.txtDescription3.TextChanged += new System.EventHandler(this.txtDescription3_TextChanged);
			// 
			// lblDescription3
			// 
			this.lblDescription3.BorderColor = System.Drawing.Color.Black;
			this.lblDescription3.BorderWidth = 1;
			this.lblDescription3.Location = new System.Drawing.Point(6, 47);
			this.lblDescription3.Name = "lblDescription3";
			this.lblDescription3.Size = new System.Drawing.Size(74, 17);
			this.lblDescription3.TabIndex = 5;
			this.lblDescription3.Text = "Beskrivning";
			// 
			// lblName3
			// 
			this.lblName3.BorderColor = System.Drawing.Color.Black;
			this.lblName3.BorderWidth = 1;
			this.lblName3.Location = new System.Drawing.Point(6, 25);
			this.lblName3.Name = "lblName3";
			this.lblName3.Size = new System.Drawing.Size(74, 17);
			this.lblName3.TabIndex = 4;
			this.lblName3.Text = "Namn";
			// 
			// txtName3
			// 
			this.errorProvider.SetAllowEmpty(this.txtName3, true);
			this.txtName3.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtName3, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtName3.Location = new System.Drawing.Point(86, 22);
			this.errorProvider.SetMaxSize(this.txtName3, 0);
			this.errorProvider.SetMinSize(this.txtName3, 0);
			this.txtName3.Name = "txtName3";
			this.txtName3.Size = new System.Drawing.Size(133, 20);
			this.txtName3.TabIndex = 3;
			this.txtName3.TextChanged += new System.EventHandler(this.txtName3_TextChanged);
			// 
			// grpContract4
			// 
			this.grpContract4.BackColor = System.Drawing.Color.Transparent;
			this.grpContract4.Controls.AddRange(new System.Windows.Forms.Control[] {
            this.cmdAdd4,
            this.cmdDelete4,
            this.lstDiagnosis4,
            this.lblDiagnosis4,
            this.txtDescription4,
            this.lblDescription4,
            this.lblName4,
            this.txtName4});
			this.grpContract4.Location = new System.Drawing.Point(783, 12);
			this.grpContract4.Name = "grpContract4";
			this.grpContract4.Size = new System.Drawing.Size(236, 248);
			this.grpContract4.TabIndex = 12;
			this.grpContract4.TabStop = false;
			this.grpContract4.Text = "Abonnemang 4";
			// 
			// cmdAdd4
			// 
			this.cmdAdd4.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdAdd4.BackColor = System.Drawing.Color.Transparent;
			this.cmdAdd4.DockingControl = null;
			this.cmdAdd4.Location = new System.Drawing.Point(70, 213);
			this.cmdAdd4.Name = "cmdAdd4";
			this.cmdAdd4.Size = new System.Drawing.Size(75, 23);
			this.cmdAdd4.TabIndex = 10;
			this.cmdAdd4.Text = "Lägg till";
			this.cmdAdd4.UseVisualStyleBackColor = false;
			this.cmdAdd4.Click += new System.EventHandler(this.cmdAdd4_Click);
			// 
			// cmdDelete4
			// 
			this.cmdDelete4.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdDelete4.BackColor = System.Drawing.Color.Transparent;
			this.cmdDelete4.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cmdDelete4.DockingControl = null;
			this.cmdDelete4.Location = new System.Drawing.Point(150, 213);
			this.cmdDelete4.Name = "cmdDelete4";
			this.cmdDelete4.Size = new System.Drawing.Size(75, 23);
			this.cmdDelete4.TabIndex = 11;
			this.cmdDelete4.Text = "Ta bort";
			this.cmdDelete4.UseVisualStyleBackColor = false;
			this.cmdDelete4.Click += new System.EventHandler(this.cmdDelete4_Click);
			// 
			// lstDiagnosis4
			// 
			this.lstDiagnosis4.FormattingEnabled = true;
			this.lstDiagnosis4.Location = new System.Drawing.Point(86, 99);
			this.lstDiagnosis4.Name = "lstDiagnosis4";
			this.lstDiagnosis4.Size = new System.Drawing.Size(133, 108);
			this.lstDiagnosis4.TabIndex = 7;
			// 
			// lblDiagnosis4
			// 
			this.lblDiagnosis4.BorderColor = System.Drawing.Color.Black;
			this.lblDiagnosis4.BorderWidth = 1;
			this.lblDiagnosis4.Location = new System.Drawing.Point(6, 99);
			this.lblDiagnosis4.Name = "lblDiagnosis4";
			this.lblDiagnosis4.Size = new System.Drawing.Size(86, 19);
			this.lblDiagnosis4.TabIndex = 8;
			this.lblDiagnosis4.Text = "Tillståndskoder";
			// 
			// txtDescription4
			// 
			this.errorProvider.SetAllowEmpty(this.txtDescription4, true);
			this.txtDescription4.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtDescription4, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtDescription4.Location = new System.Drawing.Point(86, 44);
			this.errorProvider.SetMaxSize(this.txtDescription4, 0);
			this.errorProvider.SetMinSize(this.txtDescription4, 0);
			this.txtDescription4.Multiline = true;
			this.txtDescription4.Name = "txtDescription4";
			this.txtDescription4.Size = new System.Drawing.Size(133, 46);
			this.txtDescription4.TabIndex = 6;
			this.txtDescription4.TextChanged += new System.EventHandler(this.txtDescription4_TextChanged);
			// 
			// lblDescription4
			// 
			this.lblDescription4.BorderColor = System.Drawing.Color.Black;
			this.lblDescription4.BorderWidth = 1;
			this.lblDescription4.Location = new System.Drawing.Point(6, 47);
			this.lblDescription4.Name = "lblDescription4";
			this.lblDescription4.Size = new System.Drawing.Size(74, 17);
			this.lblDescription4.TabIndex = 5;
			this.lblDescription4.Text = "Beskrivning";
			// 
			// lblName4
			// 
			this.lblName4.BorderColor = System.Drawing.Color.Black;
			this.lblName4.BorderWidth = 1;
			this.lblName4.Location = new System.Drawing.Point(6, 25);
			this.lblName4.Name = "lblName4";
			this.lblName4.Size = new System.Drawing.Size(74, 17);
			this.lblName4.TabIndex = 4;
			this.lblName4.Text = "Namn";
			// 
			// txtName4
			// 
			this.errorProvider.SetAllowEmpty(this.txtName4, true);
			this.txtName4.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtName4, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtName4.Location = new System.Drawing.Point(86, 22);
			this.errorProvider.SetMaxSize(this.txtName4, 0);
			this.errorProvider.SetMinSize(this.txtName4, 0);
			this.txtName4.Name = "txtName4";
			this.txtName4.Size = new System.Drawing.Size(133, 20);
			this.txtName4.TabIndex = 3;
			this.txtName4.TextChanged += new System.EventHandler(this.txtName4_TextChanged);
			// 
			// grpContract5
			// 
			this.grpContract5.BackColor = System.Drawing.Color.Transparent;
			this.grpContract5.Controls.AddRange(new System.Windows.Forms.Control[] {
            this.cmdAdd5,
            this.cmdDelete5,
            this.lstDiagnosis5,
            this.lblDiagnosis5,
            this.txtDescription5,
            this.lblDescription5,
            this.lblName5,
            this.txtName5});
			this.grpContract5.Location = new System.Drawing.Point(1040, 12);
			this.grpContract5.Name = "grpContract5";
			this.grpContract5.Size = new System.Drawing.Size(236, 248);
			this.grpContract5.TabIndex = 13;
			this.grpContract5.TabStop = false;
			this.grpContract5.Text = "Abonnemang 5";
			// 
			// cmdAdd5
			// 
			this.cmdAdd5.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdAdd5.BackColor = System.Drawing.Color.Transparent;
			this.cmdAdd5.DockingControl = null;
			this.cmdAdd5.Location = new System.Drawing.Point(70, 213);
			this.cmdAdd5.Name = "cmdAdd5";
			this.cmdAdd5.Size = new System.Drawing.Size(75, 23);
			this.cmdAdd5.TabIndex = 10;
			this.cmdAdd5.Text = "Lägg till";
			this.cmdAdd5.UseVisualStyleBackColor = false;
			this.cmdAdd5.Click += new System.EventHandler(this.cmdAdd5_Click);
			// 
			// cmdDelete5
			// 
			this.cmdDelete5.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdDelete5.BackColor = System.Drawing.Color.Transparent;
			this.cmdDelete5.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cmdDelete5.DockingControl = null;
			this.cmdDelete5.Location = new System.Drawing.Point(150, 213);
			this.cmdDelete5.Name = "cmdDelete5";
			this.cmdDelete5.Size = new System.Drawing.Size(75, 23);
			this.cmdDelete5.TabIndex = 11;
			this.cmdDelete5.Text = "Ta bort";
			this.cmdDelete5.UseVisualStyleBackColor = false;
			this.cmdDelete5.Click += new System.EventHandler(this.cmdDelete5_Click);
			// 
			// lstDiagnosis5
			// 
			this.lstDiagnosis5.FormattingEnabled = true;
			this.lstDiagnosis5.Location = new System.Drawing.Point(86, 99);
			this.lstDiagnosis5.Name = "lstDiagnosis5";
			this.lstDiagnosis5.Size = new System.Drawing.Size(133, 108);
			this.lstDiagnosis5.TabIndex = 7;
			// 
			// lblDiagnosis5
			// 
			this.lblDiagnosis5.BorderColor = System.Drawing.Color.Black;
			this.lblDiagnosis5.BorderWidth = 1;
			this.lblDiagnosis5.Location = new System.Drawing.Point(6, 99);
			this.lblDiagnosis5.Name = "lblDiagnosis5";
			this.lblDiagnosis5.Size = new System.Drawing.Size(86, 19);
			this.lblDiagnosis5.TabIndex = 8;
			this.lblDiagnosis5.Text = "Tillståndskoder";
			// 
			// txtDescription5
			// 
			this.errorProvider.SetAllowEmpty(this.txtDescription5, true);
			this.txtDescription5.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtDescription5, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtDescription5.Location = new System.Drawing.Point(86, 44);
			this.errorProvider.SetMaxSize(this.txtDescription5, 0);
			this.errorProvider.SetMinSize(this.txtDescription5, 0);
			this.txtDescription5.Multiline = true;
			this.txtDescription5.Name = "txtDescription5";
			this.txtDescription5.Size = new System.Drawing.Size(133, 46);
			this.txtDescription5.TabIndex = 6;
			this.txtDescription5.TextChanged += new System.EventHandler(this.txtDescription5_TextChanged);
			// 
			// lblDescription5
			// 
			this.lblDescription5.BorderColor = System.Drawing.Color.Black;
			this.lblDescription5.BorderWidth = 1;
			this.lblDescription5.Location = new System.Drawing.Point(6, 47);
			this.lblDescription5.Name = "lblDescription5";
			this.lblDescription5.Size = new System.Drawing.Size(74, 17);
			this.lblDescription5.TabIndex = 5;
			this.lblDescription5.Text = "Beskrivning";
			// 
			// lblName5
			// 
			this.lblName5.BorderColor = System.Drawing.Color.Black;
			this.lblName5.BorderWidth = 1;
			this.lblName5.Location = new System.Drawing.Point(6, 25);
			this.lblName5.Name = "lblName5";
			this.lblName5.Size = new System.Drawing.Size(74, 17);
			this.lblName5.TabIndex = 4;
			this.lblName5.Text = "Namn";
			// 
			// txtName5
			// 
			this.errorProvider.SetAllowEmpty(this.txtName5, true);
			this.txtName5.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtName5, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtName5.Location = new System.Drawing.Point(86, 22);
			this.errorProvider.SetMaxSize(this.txtName5, 0);
			this.errorProvider.SetMinSize(this.txtName5, 0);
			this.txtName5.Name = "txtName5";
			this.txtName5.Size = new System.Drawing.Size(133, 20);
			this.txtName5.TabIndex = 3;
			this.txtName5.TextChanged += new System.EventHandler(this.txtName5_TextChanged);
			// 
			// grpContract6
			// 
			this.grpContract6.BackColor = System.Drawing.Color.Transparent;
			this.grpContract6.Controls.AddRange(new System.Windows.Forms.Control[] {
            this.cmdAdd6,
            this.cmdDelete6,
            this.lstDiagnosis6,
            this.lblDiagnosis6,
            this.txtDescription6,
            this.lblDescription6,
            this.lblName6,
            this.txtName6});
			this.grpContract6.Location = new System.Drawing.Point(12, 266);
			this.grpContract6.Name = "grpContract6";
			this.grpContract6.Size = new System.Drawing.Size(236, 248);
			this.grpContract6.TabIndex = 14;
			this.grpContract6.TabStop = false;
			this.grpContract6.Text = "Abonnemang 6";
			// 
			// cmdAdd6
			// 
			this.cmdAdd6.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdAdd6.BackColor = System.Drawing.Color.Transparent;
			this.cmdAdd6.DockingControl = null;
			this.cmdAdd6.Location = new System.Drawing.Point(70, 213);
			this.cmdAdd6.Name = "cmdAdd6";
			this.cmdAdd6.Size = new System.Drawing.Size(75, 23);
			this.cmdAdd6.TabIndex = 10;
			this.cmdAdd6.Text = "Lägg till";
			this.cmdAdd6.UseVisualStyleBackColor = false;
			this.cmdAdd6.Click += new System.EventHandler(this.cmdAdd6_Click);
			// 
			// cmdDelete6
			// 
			this.cmdDelete6.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdDelete6.BackColor = System.Drawing.Color.Transparent;
			this.cmdDelete6.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cmdDelete6.DockingControl = null;
			this.cmdDelete6.Location = new System.Drawing.Point(150, 213);
			this.cmdDelete6.Name = "cmdDelete6";
			this.cmdDelete6.Size = new System.Drawing.Size(75, 23);
			this.cmdDelete6.TabIndex = 11;
			this.cmdDelete6.Text = "Ta bort";
			this.cmdDelete6.UseVisualStyleBackColor = false;
			this.cmdDelete6.Click += new System.EventHandler(this.cmdDelete6_Click);
			// 
			// lstDiagnosis6
			// 
			this.lstDiagnosis6.FormattingEnabled = true;
			this.lstDiagnosis6.Location = new System.Drawing.Point(86, 99);
			this.lstDiagnosis6.Name = "lstDiagnosis6";
			this.lstDiagnosis6.Size = new System.Drawing.Size(133, 108);
			this.lstDiagnosis6.TabIndex = 7;
			// 
			// lblDiagnosis6
			// 
			this.lblDiagnosis6.BorderColor = System.Drawing.Color.Black;
			this.lblDiagnosis6.BorderWidth = 1;
			this.lblDiagnosis6.Location = new System.Drawing.Point(6, 99);
			this.lblDiagnosis6.Name = "lblDiagnosis6";
			this.lblDiagnosis6.Size = new System.Drawing.Size(85, 19);
			this.lblDiagnosis6.TabIndex = 8;
			this.lblDiagnosis6.Text = "Tillståndskoder";
			// 
			// txtDescription6
			// 
			this.errorProvider.SetAllowEmpty(this.txtDescription6, true);
			this.txtDescription6.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtDescription6, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtDescription6.Location = new System.Drawing.Point(86, 44);
			this.errorProvider.SetMaxSize(this.txtDescription6, 0);
			this.errorProvider.SetMinSize(this.txtDescription6, 0);
			this.txtDescription6.Multiline = true;
			this.txtDescription6.Name = "txtDescription6";
			this.txtDescription6.Size = new System.Drawing.Size(133, 46);
			this.txtDescription6.TabIndex = 6;
			this.txtDescription6.TextChanged += new System.EventHandler(this.txtDescription6_TextChanged);
			// 
			// lblDescription6
			// 
			this.lblDescription6.BorderColor = System.Drawing.Color.Black;
			this.lblDescription6.BorderWidth = 1;
			this.lblDescription6.Location = new System.Drawing.Point(6, 47);
			this.lblDescription6.Name = "lblDescription6";
			this.lblDescription6.Size = new System.Drawing.Size(74, 17);
			this.lblDescription6.TabIndex = 5;
			this.lblDescription6.Text = "Beskrivning";
			// 
			// lblName6
			// 
			this.lblName6.BorderColor = System.Drawing.Color.Black;
			this.lblName6.BorderWidth = 1;
			this.lblName6.Location = new System.Drawing.Point(6, 25);
			this.lblName6.Name = "lblName6";
			this.lblName6.Size = new System.Drawing.Size(74, 17);
			this.lblName6.TabIndex = 4;
			this.lblName6.Text = "Namn";
			// 
			// txtName6
			// 
			this.errorProvider.SetAllowEmpty(this.txtName6, true);
			this.txtName6.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtName6, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtName6.Location = new System.Drawing.Point(86, 22);
			this.errorProvider.SetMaxSize(this.txtName6, 0);
			this.errorProvider.SetMinSize(this.txtName6, 0);
			this.txtName6.Name = "txtName6";
			this.txtName6.Size = new System.Drawing.Size(133, 20);
			this.txtName6.TabIndex = 3;
			this.txtName6.TextChanged += new System.EventHandler(this.txtName6_TextChanged);
			// 
			// grpContract7
			// 
			this.grpContract7.BackColor = System.Drawing.Color.Transparent;
			this.grpContract7.Controls.AddRange(new System.Windows.Forms.Control[] {
            this.cmdAdd7,
            this.cmdDelete7,
            this.lstDiagnosis7,
            this.lblDiagnosis7,
            this.txtDescription7,
            this.lblDescription7,
            this.lblName7,
            this.txtName7});
			this.grpContract7.Location = new System.Drawing.Point(269, 266);
			this.grpContract7.Name = "grpContract7";
			this.grpContract7.Size = new System.Drawing.Size(236, 248);
			this.grpContract7.TabIndex = 15;
			this.grpContract7.TabStop = false;
			this.grpContract7.Text = "Abonnemang 7";
			// 
			// cmdAdd7
			// 
			this.cmdAdd7.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdAdd7.BackColor = System.Drawing.Color.Transparent;
			this.cmdAdd7.DockingControl = null;
			this.cmdAdd7.Location = new System.Drawing.Point(70, 213);
			this.cmdAdd7.Name = "cmdAdd7";
			this.cmdAdd7.Size = new System.Drawing.Size(75, 23);
			this.cmdAdd7.TabIndex = 10;
			this.cmdAdd7.Text = "Lägg till";
			this.cmdAdd7.UseVisualStyleBackColor = false;
			this.cmdAdd7.Click += new System.EventHandler(this.cmdAdd7_Click);
			// 
			// cmdDelete7
			// 
			this.cmdDelete7.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdDelete7.BackColor = System.Drawing.Color.Transparent;
			this.cmdDelete7.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cmdDelete7.DockingControl = null;
			this.cmdDelete7.Location = new System.Drawing.Point(150, 213);
			this.cmdDelete7.Name = "cmdDelete7";
			this.cmdDelete7.Size = new System.Drawing.Size(75, 23);
			this.cmdDelete7.TabIndex = 11;
			this.cmdDelete7.Text = "Ta bort";
			this.cmdDelete7.UseVisualStyleBackColor = false;
			this.cmdDelete7.Click += new System.EventHandler(this.cmdDelete7_Click);
			// 
			// lstDiagnosis7
			// 
			this.lstDiagnosis7.FormattingEnabled = true;
			this.lstDiagnosis7.Location = new System.Drawing.Point(86, 99);
			this.lstDiagnosis7.Name = "lstDiagnosis7";
			this.lstDiagnosis7.Size = new System.Drawing.Size(133, 108);
			this.lstDiagnosis7.TabIndex = 7;
			// 
			// lblDiagnosis7
			// 
			this.lblDiagnosis7.BorderColor = System.Drawing.Color.Black;
			this.lblDiagnosis7.BorderWidth = 1;
			this.lblDiagnosis7.Location = new System.Drawing.Point(6, 99);
			this.lblDiagnosis7.Name = "lblDiagnosis7";
			this.lblDiagnosis7.Size = new System.Drawing.Size(85, 19);
			this.lblDiagnosis7.TabIndex = 8;
			this.lblDiagnosis7.Text = "Tillståndskoder";
			// 
			// txtDescription7
			// 
			this.errorProvider.SetAllowEmpty(this.txtDescription7, true);
			this.txtDescription7.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtDescription7, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtDescription7.Location = new System.Drawing.Point(86, 44);
			this.errorProvider.SetMaxSize(this.txtDescription7, 0);
			this.errorProvider.SetMinSize(this.txtDescription7, 0);
			this.txtDescription7.Multiline = true;
			this.txtDescription7.Name = "txtDescription7";
			this.txtDescription7.Size = new System.Drawing.Size(133, 46);
			this.txtDescription7.TabIndex = 6;
			this.txtDescription7.TextChanged += new System.EventHandler(this.txtDescription7_TextChanged);
			// 
			// lblDescription7
			// 
			this.lblDescription7.BorderColor = System.Drawing.Color.Black;
			this.lblDescription7.BorderWidth = 1;
			this.lblDescription7.Location = new System.Drawing.Point(6, 47);
			this.lblDescription7.Name = "lblDescription7";
			this.lblDescription7.Size = new System.Drawing.Size(74, 17);
			this.lblDescription7.TabIndex = 5;
			this.lblDescription7.Text = "Beskrivning";
			// 
			// lblName7
			// 
			this.lblName7.BorderColor = System.Drawing.Color.Black;
			this.lblName7.BorderWidth = 1;
			this.lblName7.Location = new System.Drawing.Point(6, 25);
			this.lblName7.Name = "lblName7";
			this.lblName7.Size = new System.Drawing.Size(74, 17);
			this.lblName7.TabIndex = 4;
			this.lblName7.Text = "Namn";
			// 
			// txtName7
			// 
			this.errorProvider.SetAllowEmpty(this.txtName7, true);
			this.txtName7.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtName7, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtName7.Location = new System.Drawing.Point(86, 22);
			this.errorProvider.SetMaxSize(this.txtName7, 0);
			this.errorProvider.SetMinSize(this.txtName7, 0);
			this.txtName7.Name = "txtName7";
			this.txtName7.Size = new System.Drawing.Size(133, 20);
			this.txtName7.TabIndex = 3;
			this.txtName7.TextChanged += new System.EventHandler(this.txtName7_TextChanged);
			// 
			// grpContract8
			// 
			this.grpContract8.BackColor = System.Drawing.Color.Transparent;
			this.grpContract8.Controls.AddRange(new System.Windows.Forms.Control[] {
            this.cmdAdd8,
            this.cmdDelete8,
            this.lstDiagnosis8,
            this.lblDiagnosis8,
            this.txtDescription8,
            this.lblDescription8,
            this.lblName8,
            this.txtName8});
			this.grpContract8.Location = new System.Drawing.Point(526, 266);
			this.grpContract8.Name = "grpContract8";
			this.grpContract8.Size = new System.Drawing.Size(236, 248);
			this.grpContract8.TabIndex = 16;
			this.grpContract8.TabStop = false;
			this.grpContract8.Text = "Abonnemang 8";
			// 
			// cmdAdd8
			// 
			this.cmdAdd8.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdAdd8.BackColor = System.Drawing.Color.Transparent;
			this.cmdAdd8.DockingControl = null;
			this.cmdAdd8.Location = new System.Drawing.Point(70, 213);
			this.cmdAdd8.Name = "cmdAdd8";
			this.cmdAdd8.Size = new System.Drawing.Size(75, 23);
			this.cmdAdd8.TabIndex = 10;
			this.cmdAdd8.Text = "Lägg till";
			this.cmdAdd8.UseVisualStyleBackColor = false;
			this.cmdAdd8.Click += new System.EventHandler(this.cmdAdd8_Click);
			// 
			// cmdDelete8
			// 
			this.cmdDelete8.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdDelete8.BackColor = System.Drawing.Color.Transparent;
			this.cmdDelete8.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cmdDelete8.DockingControl = null;
			this.cmdDelete8.Location = new System.Drawing.Point(150, 213);
			this.cmdDelete8.Name = "cmdDelete8";
			this.cmdDelete8.Size = new System.Drawing.Size(75, 23);
			this.cmdDelete8.TabIndex = 11;
			this.cmdDelete8.Text = "Ta bort";
			this.cmdDelete8.UseVisualStyleBackColor = false;
			this.cmdDelete8.Click += new System.EventHandler(this.cmdDelete8_Click);
			// 
			// lstDiagnosis8
			// 
			this.lstDiagnosis8.FormattingEnabled = true;
			this.lstDiagnosis8.Location = new System.Drawing.Point(86, 99);
			this.lstDiagnosis8.Name = "lstDiagnosis8";
			this.lstDiagnosis8.Size = new System.Drawing.Size(133, 108);
			this.lstDiagnosis8.TabIndex = 7;
			// 
			// lblDiagnosis8
			// 
			this.lblDiagnosis8.BorderColor = System.Drawing.Color.Black;
			this.lblDiagnosis8.BorderWidth = 1;
			this.lblDiagnosis8.Location = new System.Drawing.Point(6, 99);
			this.lblDiagnosis8.Name = "lblDiagnosis8";
			this.lblDiagnosis8.Size = new System.Drawing.Size(85, 19);
			this.lblDiagnosis8.TabIndex = 8;
			this.lblDiagnosis8.Text = "Tillståndskoder";
			// 
			// txtDescription8
			// 
			this.errorProvider.SetAllowEmpty(this.txtDescription8, true);
			this.txtDescription8.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtDescription8, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtDescription8.Location = new System.Drawing.Point(86, 44);
			this.errorProvider.SetMaxSize(this.txtDescription8, 0);
			this.errorProvider.SetMinSize(this.txtDescription8, 0);
			this.txtDescription8.Multiline = true;
			this.txtDescription8.Name = "txtDescription8";
			this.txtDescription8.Size = new System.Drawing.Size(133, 46);
			this.txtDescription8.TabIndex = 6;
			this.txtDescription8.TextChanged += new System.EventHandler(this.txtDescription8_TextChanged);
			// 
			// lblDescription8
			// 
			this.lblDescription8.BorderColor = System.Drawing.Color.Black;
			this.lblDescription8.BorderWidth = 1;
			this.lblDescription8.Location = new System.Drawing.Point(6, 47);
			this.lblDescription8.Name = "lblDescription8";
			this.lblDescription8.Size = new System.Drawing.Size(74, 17);
			this.lblDescription8.TabIndex = 5;
			this.lblDescription8.Text = "Beskrivning";
			// 
			// lblName8
			// 
			this.lblName8.BorderColor = System.Drawing.Color.Black;
			this.lblName8.BorderWidth = 1;
			this.lblName8.Location = new System.Drawing.Point(6, 25);
			this.lblName8.Name = "lblName8";
			this.lblName8.Size = new System.Drawing.Size(74, 17);
			this.lblName8.TabIndex = 4;
			this.lblName8.Text = "Namn";
			// 
			// txtName8
			// 
			this.errorProvider.SetAllowEmpty(this.txtName8, true);
			this.txtName8.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtName8, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtName8.Location = new System.Drawing.Point(86, 22);
			this.errorProvider.SetMaxSize(this.txtName8, 0);
			this.errorProvider.SetMinSize(this.txtName8, 0);
			this.txtName8.Name = "txtName8";
			this.txtName8.Size = new System.Drawing.Size(133, 20);
			this.txtName8.TabIndex = 3;
			this.txtName8.TextChanged += new System.EventHandler(this.txtName8_TextChanged);
			// 
			// grpContract9
			// 
			this.grpContract9.BackColor = System.Drawing.Color.Transparent;
			this.grpContract9.Controls.AddRange(new System.Windows.Forms.Control[] {
            this.cmdAdd9,
            this.cmdDelete9,
            this.lstDiagnosis9,
            this.lblDiagnosis9,
            this.txtDescription9,
            this.lblDescription9,
            this.lblName9,
            this.txtName9});
			this.grpContract9.Location = new System.Drawing.Point(792, 266);
			this.grpContract9.Name = "grpContract9";
			this.grpContract9.Size = new System.Drawing.Size(236, 248);
			this.grpContract9.TabIndex = 17;
			this.grpContract9.TabStop = false;
			this.grpContract9.Text = "Abonnemang 9";
			// 
			// cmdAdd9
			// 
			this.cmdAdd9.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdAdd9.BackColor = System.Drawing.Color.Transparent;
			this.cmdAdd9.DockingControl = null;
			this.cmdAdd9.Location = new System.Drawing.Point(70, 213);
			this.cmdAdd9.Name = "cmdAdd9";
			this.cmdAdd9.Size = new System.Drawing.Size(75, 23);
			this.cmdAdd9.TabIndex = 10;
			this.cmdAdd9.Text = "Lägg till";
			this.cmdAdd9.UseVisualStyleBackColor = false;
			this.cmdAdd9.Click += new System.EventHandler(this.cmdAdd9_Click);
			// 
			// cmdDelete9
			// 
			this.cmdDelete9.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdDelete9.BackColor = System.Drawing.Color.Transparent;
			this.cmdDelete9.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cmdDelete9.DockingControl = null;
			this.cmdDelete9.Location = new System.Drawing.Point(150, 213);
			this.cmdDelete9.Name = "cmdDelete9";
			this.cmdDelete9.Size = new System.Drawing.Size(75, 23);
			this.cmdDelete9.TabIndex = 11;
			this.cmdDelete9.Text = "Ta bort";
			this.cmdDelete9.UseVisualStyleBackColor = false;
			this.cmdDelete9.Click += new System.EventHandler(this.cmdDelete9_Click);
			// 
			// lstDiagnosis9
			// 
			this.lstDiagnosis9.FormattingEnabled = true;
			this.lstDiagnosis9.Location = new System.Drawing.Point(86, 99);
			this.lstDiagnosis9.Name = "lstDiagnosis9";
			this.lstDiagnosis9.Size = new System.Drawing.Size(133, 108);
			this.lstDiagnosis9.TabIndex = 7;
			// 
			// lblDiagnosis9
			// 
			this.lblDiagnosis9.BorderColor = System.Drawing.Color.Black;
			this.lblDiagnosis9.BorderWidth = 1;
			this.lblDiagnosis9.Location = new System.Drawing.Point(6, 99);
			this.lblDiagnosis9.Name = "lblDiagnosis9";
			this.lblDiagnosis9.Size = new System.Drawing.Size(85, 19);
			this.lblDiagnosis9.TabIndex = 8;
			this.lblDiagnosis9.Text = "Tillståndskoder";
			// 
			// txtDescription9
			// 
			this.errorProvider.SetAllowEmpty(this.txtDescription9, true);
			this.txtDescription9.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtDescription9, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtDescription9.Location = new System.Drawing.Point(86, 44);
			this.errorProvider.SetMaxSize(this.txtDescription9, 0);
			this.errorProvider.SetMinSize(this.txtDescription9, 0);
			this.txtDescription9.Multiline = true;
			this.txtDescription9.Name = "txtDescription9";
			this.txtDescription9.Size = new System.Drawing.Size(133, 46);
			this.txtDescription9.TabIndex = 6;
			this.txtDescription9.TextChanged += new System.EventHandler(this.txtDescription9_TextChanged);
			// 
			// lblDescription9
			// 
			this.lblDescription9.BorderColor = System.Drawing.Color.Black;
			this.lblDescription9.BorderWidth = 1;
			this.lblDescription9.Location = new System.Drawing.Point(6, 47);
			this.lblDescription9.Name = "lblDescription9";
			this.lblDescription9.Size = new System.Drawing.Size(74, 17);
			this.lblDescription9.TabIndex = 5;
			this.lblDescription9.Text = "Beskrivning";
			// 
			// lblName9
			// 
			this.lblName9.BorderColor = System.Drawing.Color.Black;
			this.lblName9.BorderWidth = 1;
			this.lblName9.Location = new System.Drawing.Point(6, 25);
			this.lblName9.Name = "lblName9";
			this.lblName9.Size = new System.Drawing.Size(74, 17);
			this.lblName9.TabIndex = 4;
			this.lblName9.Text = "Namn";
			// 
			// txtName9
			// 
			this.errorProvider.SetAllowEmpty(this.txtName9, true);
			this.txtName9.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtName9, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtName9.Location = new System.Drawing.Point(86, 22);
			this.errorProvider.SetMaxSize(this.txtName9, 0);
			this.errorProvider.SetMinSize(this.txtName9, 0);
			this.txtName9.Name = "txtName9";
			this.txtName9.Size = new System.Drawing.Size(133, 20);
			this.txtName9.TabIndex = 3;
			this.txtName9.TextChanged += new System.EventHandler(this.txtName9_TextChanged);
			// 
			// grpContract10
			// 
			this.grpContract10.BackColor = System.Drawing.Color.Transparent;
			this.grpContract10.Controls.AddRange(new System.Windows.Forms.Control[] {
            this.cmdAdd10,
            this.cmdDelete10,
            this.lstDiagnosis10,
            this.lblDiagnosis10,
            this.txtDescription10,
            this.lblDescription10,
            this.lblName10,
            this.txtName10});
			this.grpContract10.Location = new System.Drawing.Point(1040, 266);
			this.grpContract10.Name = "grpContract10";
			this.grpContract10.Size = new System.Drawing.Size(236, 248);
			this.grpContract10.TabIndex = 18;
			this.grpContract10.TabStop = false;
			this.grpContract10.Text = "Abonnemang 10";
			// 
			// cmdAdd10
			// 
			this.cmdAdd10.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdAdd10.BackColor = System.Drawing.Color.Transparent;
			this.cmdAdd10.DockingControl = null;
			this.cmdAdd10.Location = new System.Drawing.Point(70, 213);
			this.cmdAdd10.Name = "cmdAdd10";
			this.cmdAdd10.Size = new System.Drawing.Size(75, 23);
			this.cmdAdd10.TabIndex = 10;
			this.cmdAdd10.Text = "Lägg till";
			this.cmdAdd10.UseVisualStyleBackColor = false;
			this.cmdAdd10.Click += new System.EventHandler(this.cmdAdd10_Click);
			// 
			// cmdDelete10
			// 
			this.cmdDelete10.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.cmdDelete10.BackColor = System.Drawing.Color.Transparent;
			this.cmdDelete10.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cmdDelete10.DockingControl = null;
			this.cmdDelete10.Location = new System.Drawing.Point(150, 213);
			this.cmdDelete10.Name = "cmdDelete10";
			this.cmdDelete10.Size = new System.Drawing.Size(75, 23);
			this.cmdDelete10.TabIndex = 11;
			this.cmdDelete10.Text = "Ta bort";
			this.cmdDelete10.UseVisualStyleBackColor = false;
			this.cmdDelete10.Click += new System.EventHandler(this.cmdDelete10_Click);
			// 
			// lstDiagnosis10
			// 
			this.lstDiagnosis10.FormattingEnabled = true;
			this.lstDiagnosis10.Location = new System.Drawing.Point(86, 99);
			this.lstDiagnosis10.Name = "lstDiagnosis10";
			this.lstDiagnosis10.Size = new System.Drawing.Size(133, 108);
			this.lstDiagnosis10.TabIndex = 7;
			// 
			// lblDiagnosis10
			// 
			this.lblDiagnosis10.BorderColor = System.Drawing.Color.Black;
			this.lblDiagnosis10.BorderWidth = 1;
			this.lblDiagnosis10.Location = new System.Drawing.Point(6, 99);
			this.lblDiagnosis10.Name = "lblDiagnosis10";
			this.lblDiagnosis10.Size = new System.Drawing.Size(85, 19);
			this.lblDiagnosis10.TabIndex = 8;
			this.lblDiagnosis10.Text = "Tillståndskoder";
			// 
			// txtDescription10
			// 
			this.errorProvider.SetAllowEmpty(this.txtDescription10, true);
			this.txtDescription10.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtDescription10, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtDescription10.Location = new System.Drawing.Point(86, 44);
			this.errorProvider.SetMaxSize(this.txtDescription10, 0);
			this.errorProvider.SetMinSize(this.txtDescription10, 0);
			this.txtDescription10.Multiline = true;
			this.txtDescription10.Name = "txtDescription10";
			this.txtDescription10.Size = new System.Drawing.Size(133, 46);
			this.txtDescription10.TabIndex = 6;
			// 
			// lblDescription10
			// 
			this.lblDescription10.BorderColor = System.Drawing.Color.Black;
			this.lblDescription10.BorderWidth = 1;
			this.lblDescription10.Location = new System.Drawing.Point(6, 47);
			this.lblDescription10.Name = "lblDescription10";
			this.lblDescription10.Size = new System.Drawing.Size(74, 17);
			this.lblDescription10.TabIndex = 5;
			this.lblDescription10.Text = "Beskrivning";
			// 
			// lblName10
			// 
			this.lblName10.BorderColor = System.Drawing.Color.Black;
			this.lblName10.BorderWidth = 1;
			this.lblName10.Location = new System.Drawing.Point(6, 25);
			this.lblName10.Name = "lblName10";
			this.lblName10.Size = new System.Drawing.Size(74, 17);
			this.lblName10.TabIndex = 4;
			this.lblName10.Text = "Namn";
			// 
			// txtName10
			// 
			this.errorProvider.SetAllowEmpty(this.txtName10, true);
			this.txtName10.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtName10, OPUS.UI.General.FieldType.TextOrNumericFieldName);
			this.txtName10.Location = new System.Drawing.Point(86, 22);
			this.errorProvider.SetMaxSize(this.txtName10, 0);
			this.errorProvider.SetMinSize(this.txtName10, 0);
			this.txtName10.Name = "txtName10";
			this.txtName10.Size = new System.Drawing.Size(133, 20);
			this.txtName10.TabIndex = 3;
			this.txtName10.TextChanged += new System.EventHandler(this.txtName10_TextChanged);
			// 
			// frmSePreDefDentalContract
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(1285, 557);
			this.Controls.Add(this.grpContract10);
			this.Controls.Add(this.grpContract9);
			this.Controls.Add(this.grpContract8);
			this.Controls.Add(this.grpContract7);
			this.Controls.Add(this.grpContract6);
			this.Controls.Add(this.grpContract5);
			this.Controls.Add(this.grpContract4);
			this.Controls.Add(this.grpContract3);
			this.Controls.Add(this.grpContract2);
			this.Controls.Add(this.cmdOK);
			this.Controls.Add(this.cmdCancel);
			this.Controls.Add(this.grpContract1);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
			this.Name = "frmSePreDefDentalContract";
			this.Text = "Förhandsdefinierade abonnemang";
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            
			this.grpContract1.ResumeLayout(false);
			this.grpContract1.PerformLayout();
			this.grpContract2.ResumeLayout(false);
			this.grpContract2.PerformLayout();
			this.grpContract3.ResumeLayout(false);
			this.grpContract3.PerformLayout();
			this.grpContract4.ResumeLayout(false);
			this.grpContract4.PerformLayout();
			this.grpContract5.ResumeLayout(false);
			this.grpContract5.PerformLayout();
			this.grpContract6.ResumeLayout(false);
			this.grpContract6.PerformLayout();
			this.grpContract7.ResumeLayout(false);
			this.grpContract7.PerformLayout();
			this.grpContract8.ResumeLayout(false);
			this.grpContract8.PerformLayout();
			this.grpContract9.ResumeLayout(false);
			this.grpContract9.PerformLayout();
			this.grpContract10.ResumeLayout(false);
			this.grpContract10.PerformLayout();
			this.ResumeLayout(false);

		}
		#endregion
	}
}
