/*
 * Drives the dental claim (TVR) form that validates, saves and submits treatment claims to FK.
 * Grid handlers highlight rows and turn stored result codes into Swedish status labels. Note and
 * late-reason text boxes write straight into the shared `_claim`. A one-time activation check can
 * offer to reset the reimbursement period. `SetButtonsAndText` picks a layout from `_claimMode`.
 * Helpers turn ATB/STB checkbox and text state from `_ph.FkPatientData` into amounts and usage
 * codes, and the save, preassessment and validate paths dispatch on the configured
 * `FKServiceVersion` to version-specific methods.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using OPUS.Main;
using OPUS.BusinessLogic.Enums;
using OPUS.UI.General;
using System.Drawing;
using OPUS.BusinessLogic.Controllers;
using System.Data;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.DA;
using System.Data.SqlClient;


namespace OPUS.UI.Dental
{
    public partial class frmTVR2008 : frmBase
    {
        #region GuiSaveRegion

        /// <summary>
        /// Toggles a data row between white and yellow on click, but only in SendAll mode while the
        /// submit button is disabled; `e.RowIndex &gt;= 0` keeps header clicks out.
        /// </summary>
        private void gridTVRRows_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            if (_claimMode == FKClaimMode.SendAll && !btnSubmitClaim.Enabled && e.RowIndex >= 0)
            {
            // Any colour other than white counts as highlighted and turns white, so an unstyled
            // row (whose `BackColor` is `Color.Empty` by default) becomes white on its first click
            // and yellow only on the second.
            if (this.gridTVRRows.Rows[e.RowIndex].DefaultCellStyle.BackColor == Color.White)
                {
                    this.gridTVRRows.Rows[e.RowIndex].DefaultCellStyle.BackColor = Color.Yellow;
                }
                else
                {
                    this.gridTVRRows.Rows[e.RowIndex].DefaultCellStyle.BackColor = Color.White;
                }
            }
        }

        /// <summary>
        /// Copies the trimmed notes into the claim only when a claim is loaded and the box is
        /// enabled, so text set while the box is disabled is not written back.
        /// </summary>
        private void txtNotes_TextChanged(object sender, EventArgs e)
        {
            if (_claim.HasClaim && txtNotes.Enabled)
            {
                _claim.Notes = txtNotes.Text.Trim();
            }
        }

        /// <summary>
        /// Keeps `_claim.LateReason` in step with the text box; `Check14DayRule` reads this value
        /// to decide whether a late claim may proceed.
        /// </summary>
        private void txtLateReason_TextChanged(object sender, EventArgs e)
        {
            if (_claim.HasClaim && txtLateSendingReason.Enabled)
            {
                _claim.LateReason = txtLateSendingReason.Text.Trim();
            }
        }

        /// <summary>
        /// Asks for confirmation when the box is ticked. Answering anything but Yes unticks it,
        /// which raises this handler again with `Checked` false; that nested call skips the
        /// question and colours the text black.
        /// </summary>
        private void chkHighcostResetflag_CheckedChanged(object sender, EventArgs e)
        {
            if (chkHighcostResetflag.Checked &&
                UserMessage.ShowWarningQuestion("Du har kryssat i rutan 'Ändra startdatum för ersättningsperioden'.\nDetta kommer att nollställa all upparbetad karens hos Försäkringskassan!\nVill du nollställa all upparbetad karens hos Försäkringskassan?") != DialogResult.Yes)
            {
                // Setting `Checked` here re-enters this handler before the colour code below runs,
                // so the colour is set twice, ending black.
                chkHighcostResetflag.Checked = false;
            }
            if (chkHighcostResetflag.Checked)
            {
                chkHighcostResetflag.ForeColor = Color.Red;
            }
            else
            {
                chkHighcostResetflag.ForeColor = Color.Black;
            }
        }

        /// <summary>
        /// Changes only what the cell shows, not the bound value: result codes become Swedish
        /// status text with a colour. Codes not listed, such as "x", are shown unchanged with the
        /// default colour.
        /// </summary>
        private void gridTVRRows_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            if (gridTVRRows.Columns[e.ColumnIndex].Name == "ValidationResult")
            {
                // `DBNull` cells are left untouched, so an empty result shows blank rather than a
                // status.
                if (e.Value != System.DBNull.Value) // Element 'finns' in XML Datafile                                                      
                {
                    e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
                    // For validation results, "1", "true", "n" and "a" (case-insensitive) all
                    // count as preliminarily approved.
                    if (e.Value.ToString() == "1" ||
                        e.Value.ToString().ToLower() == "true" ||
                        e.Value.ToString().ToLower() == "n" ||
                        e.Value.ToString().ToLower() == "a")
                    {
                        e.Value = "Prel. godkänd";
                        e.CellStyle.ForeColor = Color.Green;
                    }
                    else if (e.Value.ToString().ToLower() == "s")
                    {
                        e.Value = "Abonnemang";
                        e.CellStyle.ForeColor = Color.Green;
                    }
                    else if (e.Value.ToString().ToLower() == "d")
                    {
                        e.Value = "Avslag";
                        e.CellStyle.ForeColor = Color.Red;
                    }
                }
            }

            // Submit results map differently from validation results: "n" means manual handling
            // instead of approval, and "d" depends on the claim's overall response type.
            if (gridTVRRows.Columns[e.ColumnIndex].Name == "SubmitResult")
            {
                if (e.Value != System.DBNull.Value) // Element 'finns' in XML Datafile                                                      
                {
                    e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
                    if (e.Value.ToString() == "1" ||
                        e.Value.ToString().ToLower() == "true" ||
                        e.Value.ToString().ToLower() == "a")
                    {
                        e.Value = "Prel. godkänd";
                        e.CellStyle.ForeColor = Color.Green;
                    }
                    else if (e.Value.ToString().ToLower() == "n")
                    {
                        e.Value = "Handläggs";
                        e.CellStyle.ForeColor = Color.Green;
                    }
                    else if (e.Value.ToString().ToLower() == "s")
                    {
                        e.Value = "Abonnemang";
                        e.CellStyle.ForeColor = Color.Green;
                    }
                    else if (e.Value.ToString().ToLower() == "d")
                    {
                        // The response type belongs to the whole claim, so every "d" row shows the
                        // same text: "sent" when the claim response is `Sent`, otherwise "denied".
                        if (_claim.FKResponseResultType == FKResponseResultType.Sent)
                        {
                            e.Value = "Skickad";
                            e.CellStyle.ForeColor = Color.Green;
                        }
                        else
                        {
                            e.Value = "Avslag";
                            e.CellStyle.ForeColor = Color.Red;
                        }
                    }                                
                }
            }
        }

        /// <summary>
        /// Runs the treatment-period check at most once, and only while `_treatmentPeriodChecked`
        /// is false.
        /// </summary>
        private void frmTVR2008_Activated(object sender, EventArgs e)
        {
            if (!_treatmentPeriodChecked)
            {

                // Detaches itself first so later activations of the form do not repeat the check.
                this.Activated -= new EventHandler(this.frmTVR2008_Activated);
                // The checkbox handler is detached while the check runs so that ticking the box in
                // code does not raise the reset warning; it is re-attached right after.
                this.chkHighcostResetflag.CheckedChanged -= new EventHandler(this.chkHighcostResetflag_CheckedChanged);
                CheckTreatmentPeriodStart();
                this.chkHighcostResetflag.CheckedChanged += new EventHandler(this.chkHighcostResetflag_CheckedChanged);

                // Brings the form back to the front after the question dialog that the check may
                // have shown.
                BringToFront();
            }
        }

        /// <summary>
        /// Applies only in SendAll mode. When `NewTreatmentPeriodExists` reports a new period for
        /// the active customer, it shows that period's creation date and offers to tick the reset
        /// box.
        /// </summary>
        private void CheckTreatmentPeriodStart()
        {
            if (_claimMode != FKClaimMode.SendAll)
            {
                return;
            }

            DateTime createdDate;
            if (NewTreatmentPeriodExists(_opusGlb.ActiveCustomer.ActorID, out createdDate))
            {
                if (UserMessage.ShowQuestion(this, "Ny behandlingsperiod är skapad " + createdDate.ToShortDateString() + " i Opus. Vill du välja att kryssa i rutan 'Ändra startdatum för ersättningsperioden'?") == DialogResult.Yes)
                {
                    // The CheckedChanged handler is detached by the caller, so the red colour has
                    // to be set here by hand.
                    chkHighcostResetflag.Checked = true;
                    chkHighcostResetflag.ForeColor = Color.Red;
                }
            }
        }

        #endregion

        #region base methods

        /// <summary>
        /// Hides the reference-price and FK response groups, then, only when a claim exists, shows
        /// the notes and one pair of result columns: validation columns while `SubmittedDate` is
        /// still `DateTime.MinValue`, otherwise submit columns.
        /// </summary>
        private void SetButtonsAndText()
        {
            txtRefPriceInClaim.Visible = false;
            lblRefPriceAmount.Visible = false;
            grpFKResponse.Visible = false;
            grpFKFileStatus.Visible = false;

            if (_claim.HasClaim)
            {
                grbNotes.Visible = true;
                if (_claim.SubmittedDate == DateTime.MinValue)
                {
                    gridTVRRows.Columns["ValidationResult"].Visible = true;
                    gridTVRRows.Columns["ValidationResultComment"].Visible = true;
                }
                else
                {
                    gridTVRRows.Columns["SubmitResult"].Visible = true;
                    gridTVRRows.Columns["SubmitResultComment"].Visible = true;
                }

                // Each claim mode gets its own layout; modes not listed keep only the common
                // settings above.
                switch (_claimMode)
                {
                    case FKClaimMode.SendAll:
                        SetRegularValidateSubmitGUI();
                        break;
                    case FKClaimMode.ValidatePreAssessment:
                        SetValidatePreAssessmentGUI();
                        break;
                    case FKClaimMode.PreAssessmentSendAll:
                        SetPreAssessmentValidateSubmitGUI();
                        break;
                    case FKClaimMode.ValidateCostEstimate:
                        SetValidateCostEstimateGUI();
                        break;
                    case FKClaimMode.ValidateOnly:
                        SetValidateOnlyGUI();
                        break;
                    case FKClaimMode.ViewForgetout:
                        SetAfterCheckGUI();
                        break;
                    default:
                        break;
                }
                // Permissions are applied after the mode layout so that they act on the final
                // control state.
                permissionProvider.ApplyPermissions();
            }
        }

        /// <summary>
        /// Read-only layout for ViewForgetout mode: every validate, save and submit button and the
        /// preassessment controls are hidden, along with the high-cost amount group.
        /// </summary>
        private void SetAfterCheckGUI()
        {
            this.Text = "Efterhandskontroll";
            btnValidateRequest.Visible = false;
            cmdSuperValidateTVR.Visible = false;
            cmdSave.Visible = false;
            btnSubmitClaim.Visible = false;

            txtPreassessmentResponse.Visible = false;
            cmdSubmitPreassessment.Visible = false;
            cmdSavePreassessment.Visible = false;
            cmdSavePreassessment.Enabled = false;
            cmdSubmitPreassessment.Enabled = false;

            grpHighCostAmount.Visible = false;
            groupBox3.Visible = false;
        }

        /// <summary>
        /// Locks the editable inputs. The two save buttons are switched through
        /// `permissionProvider.SetState` rather than by setting `Enabled` directly.
        /// </summary>
        private void DisableEditing()
        {
            cboTreatmentLocation.Enabled = false;
            cboProviderRole.Enabled = false;
            grpFKStatus.Enabled = false;
            txtNotes.Enabled = false;
            groupBox3.Enabled = false;
            dtpPlannedTreatmentDate.Enabled = false;
            permissionProvider.SetState(cmdSave, false);
            permissionProvider.SetState(cmdSavePreassessment, false);
        }

        #endregion

        #region helpers for gui
        /// <summary>
        /// Kollar om det är innan 14dagar eller rseende är ifylld
        /// </summary>
        /// <returns></returns>
        private bool Check14DayRule()
        {
            // Returns true when the claim is on time for the current mode, or when it is late and
            // a late reason has been entered; a late claim without a reason shows an error and
            // returns false.
            bool onTime = _claim.IsOnTime(_claimMode);

            if (!onTime)
            {
                if (string.IsNullOrEmpty(_claim.LateReason))
                {
                    UserMessage.ShowError("Behandlingarna är utförda för mer än 14 dagar sedan!\nFK kräver att du anger ett skäl till att begäran är försenad.");
                }
                else
                {
                    return true;
                }
            }

            return onTime;
        }

        /// <summary>
        /// Adds up the ATB amounts whose boxes are ticked, then caps the total at the `claimamount`
        /// of each response object that is not null. For example, ticked amounts 300 + 200 = 500
        /// with a version-3 response amount of 400 return 400.
        /// </summary>
        private decimal GetATBAmount()
        {
            decimal amt = 0;
            if (chkATB1.Checked)
            {
                // Uses `=` rather than `+=`, but `amt` is still 0 at this point, so the result is
                // the same.
                amt = _ph.FkPatientData.Amount1;
            }
            if (chkATB2.Checked)
            {
                amt += _ph.FkPatientData.Amount2;
            }

            // Each non-null response can only lower the amount, so the result is the smallest of
            // the ticked total and all present response amounts.
            if (claimResponse2Type != null)
            {
                if (claimResponse2Type.claimamount < amt) amt = claimResponse2Type.claimamount;
            }

            if (claimResponse3Type != null)
            {
                if (claimResponse3Type.claimamount < amt) amt = claimResponse3Type.claimamount;
            }

            if (claimResponse4Type != null)
            {
                if (claimResponse4Type.claimamount < amt) amt = claimResponse4Type.claimamount;
            }

            if (claimResponse4Type_V5 != null)
            {
                if (claimResponse4Type_V5.claimamount < amt) amt = claimResponse4Type_V5.claimamount;
            }

            if (claimResponse4Type_V6 != null)
            {
                if (claimResponse4Type_V6.claimamount < amt) amt = claimResponse4Type_V6.claimamount;
            }

            return amt;
        }

        /// <summary>
        /// Same ticked-box sum as `GetATBAmount`, without capping at any FK response amount.
        /// </summary>
        private decimal GetATBAmountFromGUI()
        {
            decimal amt = 0;
            if (chkATB1.Checked)
            {
                amt = _ph.FkPatientData.Amount1;
            }
            if (chkATB2.Checked)
            {
                amt += _ph.FkPatientData.Amount2;
            }

            return amt;
        }

        /// <summary>
        /// Returns the typed STB amount only when STB is in use and the box is not empty. Text that
        /// `Convert.ToDecimal` cannot parse under the current culture throws a `FormatException`.
        /// </summary>
        private decimal GetSTBAmount()
        {
            decimal amt = 0;

            if (cbUseSTB.Checked && !string.IsNullOrEmpty(txtSTBAmount.Text))
            {
                amt = Convert.ToDecimal(txtSTBAmount.Text);
            }
            
            return amt;
        }

        /// <summary>
        /// Returns 90% of the summed reference price of treatments with `SubsidyType` 1, or 0 when
        /// that sum is zero or negative; for example, reference prices 600 + 400 give 900.
        /// </summary>
        private decimal GetSTEAmount()
        {
            var stCases = _claim.Treatments.Where(s => s.SubsidyType == 1);            
            var stCostTotalAmount = stCases.Sum(p => p.ReferencePrice);
            if (stCostTotalAmount <= 0)
            {
                return 0;
            }
            else
            {
                return stCostTotalAmount * 0.9M;
            }            
        }

        /// <summary>
        /// The patient-group combo item's text is the numeric cause code, so it is parsed as an
        /// int. Non-numeric text throws, and 0 means STB is unused or no group is selected.
        /// </summary>
        private int GetSTBCause()
        {
            int cause = 0;
            if (cbUseSTB.Checked && cboSTBPatientGroup.SelectedItem != null)
            {
                cause = int.Parse(((ComboBoxItem)cboSTBPatientGroup.SelectedItem).Text);
            }
            return cause;
        }

        /// <summary>
        /// Pre-ticks and reserves every ATB that is unused and has a positive amount.
        /// `_userPressed` is false while the boxes change in code and is set back to true at the
        /// end.
        /// </summary>
        private void SetATBCheckedOnAmount()
        {
            _userPressed = false;

            if (!_ph.FkPatientData.Used1 && _ph.FkPatientData.Amount1 > 0)
            {
                // This chained assignment sets the reserved flag and the checkbox to true in one
                // statement.
                chkATB1.Checked = _ph.FkPatientData.ATB1Reserved = true;
            }

            if (!_ph.FkPatientData.Used2 && _ph.FkPatientData.Amount2 > 0)
            {
                chkATB2.Checked = _ph.FkPatientData.ATB2Reserved = true;
            }

            _userPressed = true;
        }

        /// <summary>
        /// For a saved claim (`SeClaimMessageID` &gt; 0), replaces the ATB checkboxes with a label
        /// describing what was used. For a new claim, enables the boxes that may be chosen.
        /// </summary>
        private void SetUsedATB()
        {
            _userPressed = false;
            if (_claim.SeClaimMessageID > 0)
            {
                // Special handling where claim already exist
                chkATB1.Visible = false;
                chkATB2.Visible = false;
                lblATB.Visible = true;
                int cnt = _claim.ATBUsageCount;
                int version = _claim.ATBUsageCountVersion;
                // The label text is chosen in order: no usage; a stored positive amount; for
                // version below 2, the raw count; otherwise the version-2 coded count.
                if (cnt == 0)
                {
                    lblATB.Text = "Ingen ATB utnyttjad";
                }
                else
                {

                    decimal amt = _claim.ATBAmount;
                    if (amt > 0)
                    {
                        lblATB.Text = "ATB " + amt.ToString() + " kronor utnyttjad";
                    }
                    else if (version < 2)
                    {
                        lblATB.Text = cnt.ToString() + " ATB utnyttjad";
                    }
                    else
                    {
                        lblATB.Text = GetUsedAtbTextZeroAmountForVersion2(cnt);
                    }
                }
            }
            else// standard stuff
            {
                // Enabling only happens here; a box that fails these checks keeps whatever
                // `Enabled` state it already had.
                if (!_ph.FkPatientData.Used1 && _ph.FkPatientData.Amount1 > 0)
                {
                    chkATB1.Enabled = true;
                }

                // ATB2 becomes selectable only when ATB1 has no amount or is already used, so the
                // two are offered one at a time.
                if (!_ph.FkPatientData.Used2 && _ph.FkPatientData.Amount2 > 0)
                {
                    if (_ph.FkPatientData.Amount1 == 0 || _ph.FkPatientData.Used1) // only enable ATB2 if either ATB1 is not online or ATB1 is Used
                    {
                        chkATB2.Enabled = true;
                    }
                }
            }
            _userPressed = true;
        }

        /// <summary>
        /// Decodes the version-2 usage code written by `GetATBUsageCount`: 1 (ATB1) and 2 (ATB2)
        /// mean one ATB was used, and 3 (both) means two.
        /// </summary>
        private string GetUsedAtbTextZeroAmountForVersion2(int atbUsageCount)
        {
            if(atbUsageCount < 3)
            {
                return "1 ATB utnyttjad";
            }
            return "2 ATB utnyttjade";
        }

        /// <summary>
        /// Only affects saved claims. It hides the STB input controls and shows either "no STB
        /// used" or the used amount with its cause locked in the combo box.
        /// </summary>
        private void SetUsedSTB()
        {
            if (_claim.SeClaimMessageID > 0)
            {
                gbSTB.Visible = true;
                cbUseSTB.Visible = false;
                txtSTBAmount.Visible = false;
                lblSTBAmount.Visible = false;
                lblSTBMax.Visible = false;
                lblSTBMaxAmount.Visible = false;
                lblSTBPatient.Visible = false;
                lblSTBPatientAmount.Visible = false;
                // A zero cause or a zero amount both count as unused. A negative amount with a
                // nonzero cause matches neither branch, which leaves the label text unchanged.
                if (_claim.STBCause == 0 || _claim.STBAmount == 0)
                {
                    lblSTBUsed.Text = "Ingen STB utnyttjad";
                    lblSTBPatientGroup.Visible = false;
                    cboSTBPatientGroup.Visible = false;
                }
                else if (_claim.STBAmount > 0)
                {
                    lblSTBUsed.Text = "STB " + _claim.STBAmount.ToString() + " kronor utnyttjad";
                    cboSTBPatientGroup.Enabled = false;
                    cboSTBPatientGroup.Items.Clear();
                    // The combo box is refilled with a single item whose text is the stored cause
                    // code, so `GetSTBCause` can parse the code back from the selection.
                    cboSTBPatientGroup.Items.Add(new ComboBoxItem() { Text = _claim.STBCause.ToString() });
                    cboSTBPatientGroup.SelectedIndex = 0;
                    loadedSTB = true;
                    txtSTBAmount.Text = _claim.STBAmount.ToString();
                }
                // The cause code is passed as the `@Code` parameter rather than built into the SQL
                // text.
                var parameters = new List<SqlParameter> { new SqlParameter("@Code", _claim.STBCause) };
                DataSet dsSTBPatientGroups = DatabaseFactory.ExecuteDataSet
                    (
                    "SELECT Text FROM STBPatientGroups WHERE Code = @Code",
                    null, parameters, null, 30, CommandType.Text
                    );

                if (dsSTBPatientGroups != null && dsSTBPatientGroups.Tables.Count > 0 && dsSTBPatientGroups.Tables[0].Rows.Count > 0)
                {
                    DataRow dr = dsSTBPatientGroups.Tables[0].Rows[0];
                    if (dr != null)
                    {
                        object o = dr["Text"];
                    }
                }
            }
        }

        /// <summary>
        /// Sums every ATB amount that is unused and positive, whatever the checkbox state, giving
        /// the most that could be claimed.
        /// </summary>
        private decimal GetAvailableATB()
        {
            decimal amount = 0;
            if (!_ph.FkPatientData.Used1 && _ph.FkPatientData.Amount1 > 0)
            {
                amount = amount + _ph.FkPatientData.Amount1;
            }

            if (!_ph.FkPatientData.Used2 && _ph.FkPatientData.Amount2 > 0)
            {
                amount = amount + _ph.FkPatientData.Amount2;
            }
            return amount;
        }

        /// <summary>
        /// From service version 2010_03 on, the count is a code: ATB1 adds 1 and ATB2 adds 2, so
        /// both give 3. Older versions store a plain count from 0 to 2, so ATB2 alone is 2 in the
        /// new scheme but 1 in the old.
        /// </summary>
        private int GetATBUsageCount()
        {
            int atbCount = 0;
            if (IsFKServiceVersion4_OrAbove())
            {
                if (this.chkATB1.Checked) atbCount = 1;
                if (this.chkATB2.Checked) atbCount += 2;
            }
            else
            {
                if (this.chkATB1.Checked) atbCount++;
                if (this.chkATB2.Checked) atbCount++;
            }
            return atbCount;
        }

        /// <summary>
        /// Tags the stored usage count with its scheme (2 = coded, 1 = plain count); `SetUsedATB`
        /// later reads this tag through `ATBUsageCountVersion` to decode it.
        /// </summary>
        private short GetATBUsageCountVersion()
        {
            if (IsFKServiceVersion4_OrAbove())
            {
                return 2;
            }
            else
            {
                return 1;
            }
        }

        /// <summary>
        /// An explicit list of service versions; any version not listed, including a newly added
        /// enum value, is treated as an older one.
        /// </summary>
        private bool IsFKServiceVersion4_OrAbove()
        {
            return _opusGlb.App.FKServiceVersion == FKServiceVersion.V2010_03 ||
                   _opusGlb.App.FKServiceVersion == FKServiceVersion.V2012_10 ||
                   _opusGlb.App.FKServiceVersion == FKServiceVersion.V2014_02 ||
                   _opusGlb.App.FKServiceVersion == FKServiceVersion.V2018_04 ||
                   _opusGlb.App.FKServiceVersion == FKServiceVersion.V2023_01;
        }

        /// <summary>
        /// Approved and Subscribed share one text, Denied and Error append FK's original message in
        /// parentheses, Submitted uses a resource string, and any other type returns FK's message
        /// unchanged.
        /// </summary>
        private string GetResponseMessageText(FKResponseResultType response, string orgFKResponseMessage)
        {
            switch (response)
            {
                case FKResponseResultType.Approved:
                case FKResponseResultType.Subscribed:
                    return "Ersättningsbegäran preliminärt godkänd.";
                case FKResponseResultType.Processed:
                    return "Ersättningsbegäran handläggs manuellt.";
                case FKResponseResultType.Denied:
                    return "FK har nekat ersättning för denna begäran (" + orgFKResponseMessage + ")";
                case FKResponseResultType.Error:
                    return "Ett tekniskt fel har inträffat hos FK (" + orgFKResponseMessage + ")";
                case FKResponseResultType.Submitted:
                    return Properties.Resources.frmTVR2008_StatusLText;
                default:
                    return orgFKResponseMessage;
            }
        }

        #endregion

        /// <summary>
        /// When no version-8 response exists yet, builds an empty one from the estimated amount and
        /// saves the claim as unvalidated. The clinic number is parsed as an int, and personal
        /// numbers are passed with dashes removed.
        /// </summary>
        private void SaveClaim_V8()
        {
            // Save gui stuff
            if (claimResponse6Type_V8 == null)
            {
                decimal estAmt = 0;
                claimResponse6Type_V8 = GetEmptyResponseType_V8(CalculateEstimatedAmount(ref estAmt));
                _claim.SaveDataAsUnvalidated_V3(int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                                    _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                                    GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""),
                                    GetATBAmount(), GetATBUsageCount(), GetATBUsageCountVersion(), _teethCount, _untreatedTeethCount,
                                    GetSTBAmount(), GetSTBCause()
                                    );
                // Need a seClaimMessageID
                if (_claim.SeClaimMessageID < 0) _claim.SetAdded(true, false, false, false);
            }

            // The status and `SeClaimMessageID` are read after the unvalidated save above, so a
            // claim saved there for the first time is already reflected in this check.
            PreAssessmentClaimStatusType status = _claim.PreAssessmentClaimStatus;

            // A saved claim whose preassessment status is New or Denied is saved with a first
            // argument of false; every other case is saved with true.
            if (_claim.SeClaimMessageID > 0)// Is an update not new
            {
                if (status == PreAssessmentClaimStatusType.New ||
                    status == PreAssessmentClaimStatusType.Denied)
                {
                    SaveValidatedClaimRequest_V8(false, true);
                    return; // Prevent creation of new row
                }
            }
            SaveValidatedClaimRequest_V8(true, true);
        }

        /// <summary>
        /// Resets the cursor to the default both after success and after an error, so the cursor
        /// GetMessage leaves behind never sticks.
        /// </summary>
        private void cmdGetMessage_Click(object sender, EventArgs e)
        {
            try
            {
                GetMessage();
                this.Cursor = Cursors.Default;
            }
            catch (Exception ex)
            {
                this.Cursor = Cursors.Default;
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Opens the notes editor on the claim's dataset. On OK, non-null notes go into `txtNotes`,
        /// whose TextChanged handler then copies them, trimmed, into `_claim.Notes` if the box is
        /// enabled.
        /// </summary>
        private void btnEditNotes_Click(object sender, EventArgs e)
        {
            try
            {
                string notes = null;
                string teethNotes = null;
                var frmNotes = new frmEditTVRNotes(_claim.dsTVR, false);
                if (frmNotes.ShowDialog(ref notes, ref teethNotes) == DialogResult.OK)
                {
                    if (notes != null)
                    {
                        txtNotes.Text = notes;
                    }
                }

            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Sends the save to the method for the configured FK service version. A version not listed
        /// here does nothing.
        /// </summary>
        private void SaveValidatedPreassessmentRequest()
        {
            if (this._opusGlb.App.FKServiceVersion == FKServiceVersion.V2008_03)
            {
                this.SaveValidatedPreassessmentRequest_V2();
                return;
            }
            if (this._opusGlb.App.FKServiceVersion == FKServiceVersion.V2008_09)
            {
                this.SaveValidatedPreassessmentRequest_V3();
                return;
            }
            if (this._opusGlb.App.FKServiceVersion == FKServiceVersion.V2010_03)
            {
                this.SaveValidatedPreassessmentRequest_V4();
                return;
            }
            if (this._opusGlb.App.FKServiceVersion == FKServiceVersion.V2012_10)
            {
                this.SaveValidatedPreassessmentRequest_V5();
                return;
            }
            if (this._opusGlb.App.FKServiceVersion == FKServiceVersion.V2014_02)
            {
                this.SaveValidatedPreassessmentRequest_V6();
                return;
            }
            if (_opusGlb.App.FKServiceVersion == FKServiceVersion.V2018_04)
            {
                SaveValidatedPreassessmentRequest_V7();
                return;
            }
            if (_opusGlb.App.FKServiceVersion == FKServiceVersion.V2023_01)
            {
                SaveValidatedPreassessmentRequest_V8();
                return;
            }
        }

        /// <summary>
        /// Runs the STB and tooth-count checks first, then recommends sending. Yes sends the
        /// preassessment to FK, any other answer only saves it, and no claim means nothing happens.
        /// </summary>
        private void cmdSavePreassessment_Click(object sender, EventArgs e)
        {
            try
            {
                if (!CheckSTBAmountAndGroup()) return;
                if (!verifyToothCount(false)) return;
                if (_claim.HasClaim)
                {
                    if (UserMessage.ShowQuestion(this, "Opus rekommenderar att skicka in förhandsprövningen till FK!\nVill du skicka förhandsprövningen till FK nu?") == DialogResult.Yes)
                    {
                        this.SendPreAssessmentRequest();                    
                    }
                    else
                    {
                        this.SaveValidatedPreassessmentRequest();
                    }
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Sends straight away, without the STB and tooth-count checks or the try/catch that the
        /// save button uses.
        /// </summary>
        private void cmdSubmitPreassessment_Click(object sender, EventArgs e)
        {
            this.SendPreAssessmentRequest();
        }

        /// <summary>
        /// Refreshes the Sio10T data first and stops with a warning if that fails, before the
        /// button is disabled. After that the button is disabled to block repeat clicks.
        /// </summary>
        private void cmdSuperValidateTVR_Click(object sender, EventArgs e)
        {
            if (!UpdateSio10T())
            {
                UserMessage.ShowWarning(SioValidatorHelper.ValidationServiceIsOfflineTryAgain);
                return;
            }
            ApplySio10T();
            cmdSuperValidateTVR.Enabled = false;
            var frmInfo = new frmSynchronousStatusInfo(1);
            try
            {
                // Each check returns early on failure; the STB details are checked only when STB
                // is in use, and validation runs only when a claim exists.
                if (!ShouldATBBeUsed()) return;
                if (!CheckSTBAmountAndGroup()) return;
                if (!verifyToothCount(true)) return;
                if (cbUseSTB.Checked)
                {
                    if (!IsSTBOk()) return;                    
                }
                if (_claim.HasClaim)
                {
                    SuperValidateTVR(ref frmInfo);
                }
            }
            catch (Exception ex)
            {
                // On an error the status window is closed before the error is reported.
                frmInfo.Close();
                HandleError(ex);
            }
        }

        /// <summary>
        /// Sends the validation to the method for the configured FK service version and passes the
        /// status window on by reference; a version not listed does nothing.
        /// </summary>
        private void SuperValidateTVR(ref frmSynchronousStatusInfo frmInfo)
        {
            if (this._opusGlb.App.FKServiceVersion == FKServiceVersion.V2008_03)
            {
                this.SuperValidateTVR_V2(ref frmInfo);
                return;
            }
            if (this._opusGlb.App.FKServiceVersion == FKServiceVersion.V2008_09)
            {
                this.SuperValidateTVR_V3(ref frmInfo);
                return;
            }
            if (this._opusGlb.App.FKServiceVersion == FKServiceVersion.V2010_03)
            {
                this.SuperValidateTVR_V4(ref frmInfo);
                return;
            }
            if (this._opusGlb.App.FKServiceVersion == FKServiceVersion.V2012_10)
            {
                this.SuperValidateTVR_V5(ref frmInfo);
                return;
            }
            if (this._opusGlb.App.FKServiceVersion == FKServiceVersion.V2014_02)
            {
                this.SuperValidateTVR_V6(ref frmInfo);
                return;
            }
            if (this._opusGlb.App.FKServiceVersion == FKServiceVersion.V2018_04)
            {
                this.SuperValidateTVR_V7(ref frmInfo);
                return;
            }
            if (this._opusGlb.App.FKServiceVersion == FKServiceVersion.V2023_01)
            {
                this.SuperValidateTVR_V8(ref frmInfo);
                return;
            }
        }
    }
}
