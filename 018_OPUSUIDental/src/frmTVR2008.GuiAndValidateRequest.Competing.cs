/*
 * Handles events on the dental claim form: button clicks, grid clicks and cell formatting, and
 * text edits. It also sets which controls are visible for the current claim and mode. Saving and
 * super-validation go through dispatchers that read `_opusGlb.App.FKServiceVersion` and call the
 * matching versioned method. For claims already sent, amounts and labels are rebuilt from fields
 * on `_claim`. The `ValidateRequest_V3` to `_V8` methods share one pattern: clear the high-cost
 * boxes, record any `OpusException` as an error code, and refresh the whole form in `finally`.
 * Most methods read or write the shared fields `_claim`, `_claimMode` and `_opusGlb`.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;
using OPUS.General;
using OPUS.Main;


namespace OPUS
{
    namespace UI
    {
        namespace Dental
        {
            public partial class frmTVR2008 : OPUS.UI.General.frmBase
            {
                #region Web service methodes

                /// <summary>
                /// Picks the save method whose suffix is one below the Tanden number, so TandenV3
                /// calls `_V2` and TandenV9 calls `_V8`. Any other service version matches no
                /// branch, and the method returns without saving or raising an error.
                /// </summary>
                private void SaveValidatedPreassessmentRequest()
                {
                    if (_opusGlb.App.FKServiceVersion == FKServiceVersion.TandenV3)
                        SaveValidatedPreassessmentRequest_V2();
                    else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.TandenV4)
                        SaveValidatedPreassessmentRequest_V3();
                    else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.TandenV5)
                        SaveValidatedPreassessmentRequest_V4();
                    else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.TandenV6)
                        SaveValidatedPreassessmentRequest_V5();
                    else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.TandenV7)
                        SaveValidatedPreassessmentRequest_V6();
                    else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.TandenV8)
                        SaveValidatedPreassessmentRequest_V7();
                    else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.TandenV9)
                        SaveValidatedPreassessmentRequest_V8();
                }

                #endregion

                /// <summary>
                /// Passes straight to `SendPreAssessmentRequest`. This handler catches no
                /// exception, unlike the other click handlers here.
                /// </summary>
                private void cmdSubmitPreassessment_Click(System.Object sender, System.EventArgs e)
                {
                    SendPreAssessmentRequest();
                }

                /// <summary>
                /// Runs the super-validation steps in a fixed order: refresh and apply Sio10T, run
                /// the guard checks, then dispatch by service version. The first failing step ends
                /// the handler.
                /// </summary>
                private void cmdSuperValidateTVR_Click(System.Object sender, System.EventArgs e)
                {
                    // If `UpdateSio10T` reports failure, the user gets the offline warning and
                    // nothing else runs. The button is still enabled at this point.
                    if (!UpdateSio10T())
                    {
                        OPUS.UI.General.UserMessage.ShowWarning(OPUS.BusinessLogic.Helpers.SioValidatorHelper.ValidationServiceIsOfflineTryAgain);
                        return;
                    }

                    // Reached only after `UpdateSio10T` has returned true.
                    ApplySio10T();

                    // The button is disabled before the checks run. The status window is created
                    // here and handed to the versioned method by reference.
                    cmdSuperValidateTVR.Enabled = false;
                    OPUS.UI.General.frmSynchronousStatusInfo frmInfo = new OPUS.UI.General.frmSynchronousStatusInfo(1);
                    try
                    {
                        // Each guard below ends the handler without a message of its own. Their
                        // order fixes which check is reported first.
                        if (!ShouldATBBeUsed())
                        {
                            return;
                        }

                        if (!CheckSTBAmountAndGroup())
                        {
                            return;
                        }
                        if (!verifyToothCount(true))
                        {
                            return;
                        }

                        // The STB check runs only when the user has ticked STB. An unticked box
                        // skips it entirely.
                        if (cbUseSTB.Checked && !IsSTBOk())
                        {
                            return;
                        }

                        // Without a loaded claim, the handler passes all checks and then does
                        // nothing further.
                        if (_claim.HasClaim)
                        {
                            SuperValidateTVR(ref frmInfo);
                        }
                    }
                    catch (Exception err)
                    {
                        // Closes the status window before the error is handed to `HandleError`.
                        frmInfo.Close();
                        HandleError(err);
                    }
                }

                /// <summary>
                /// Uses the same version-to-suffix mapping as `SaveValidatedPreassessmentRequest`.
                /// `frmInfo` is passed by reference, so a versioned method can replace the status
                /// window and the caller holds the new one. Versions outside TandenV3 to V9 do
                /// nothing.
                /// </summary>
                private void SuperValidateTVR(ref OPUS.UI.General.frmSynchronousStatusInfo frmInfo)
                {
                    if (_opusGlb.App.FKServiceVersion == FKServiceVersion.TandenV3)
                        SuperValidateTVR_V2(ref frmInfo);
                    else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.TandenV4)
                        SuperValidateTVR_V3(ref frmInfo);
                    else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.TandenV5)
                        SuperValidateTVR_V4(ref frmInfo);
                    else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.TandenV6)
                        SuperValidateTVR_V5(ref frmInfo);
                    else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.TandenV7)
                        SuperValidateTVR_V6(ref frmInfo);
                    else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.TandenV8)
                        SuperValidateTVR_V7(ref frmInfo);
                    else if (_opusGlb.App.FKServiceVersion == FKServiceVersion.TandenV9)
                        SuperValidateTVR_V8(ref frmInfo);
                }

                /// <summary>
                /// Toggles the clicked row between White and Yellow. This happens only in
                /// ValidateSubmit mode while the submit button is disabled. Header clicks (row
                /// index -1) are ignored. Any colour other than White, including a row's default
                /// unset colour, turns White first. So a fresh row needs two clicks to show Yellow.
                /// </summary>
                private void gridTVRRows_CellClick(System.Object sender, DataGridViewCellEventArgs e)
                {
                    if (e.RowIndex < 0)
                    {
                        return;
                    }
                    if (_claimMode == FKClaimMode.ValidateSubmit && !btnSubmitClaim.Enabled)
                    {
                        if (gridTVRRows.Rows[e.RowIndex].DefaultCellStyle.BackColor == Color.White)
                        {
                            gridTVRRows.Rows[e.RowIndex].DefaultCellStyle.BackColor = Color.Yellow;
                        }
                        else
                        {
                            gridTVRRows.Rows[e.RowIndex].DefaultCellStyle.BackColor = Color.White;
                        }
                    }
                }

                /// <summary>
                /// Copies the trimmed text into `_claim.Notes`, but only when a claim exists and
                /// the box is enabled. Setting `txtNotes.Text` from code also raises this event, so
                /// `btnEditNotes_Click` updates the claim through here.
                /// </summary>
                private void txtNotes_TextChanged(System.Object sender, System.EventArgs e)
                {
                    if (_claim.HasClaim && txtNotes.Enabled)
                    {
                        _claim.Notes = txtNotes.Text.Trim();
                    }
                }

                /// <summary>
                /// Keeps `_claim.LateReason` in step with the late-sending box. `Check14DayRule`
                /// reads this value to accept a late request.
                /// </summary>
                private void txtLateReason_TextChanged(System.Object sender, System.EventArgs e)
                {
                    if (_claim.HasClaim && txtLateSendingReason.Enabled)
                    {
                        _claim.LateReason = txtLateSendingReason.Text.Trim();
                    }
                }

                /// <summary>
                /// Opens the notes editor on the claim's `dsTVR`. On OK with non-null text, it
                /// writes that text to `txtNotes`. The claim itself is updated by
                /// `txtNotes_TextChanged`.
                /// </summary>
                private void btnEditNotes_Click(System.Object sender, System.EventArgs e)
                {
                    try
                    {
                        string strEditedText = null;
                        // The second ref output of `ShowDialog` is received and then ignored.
                        string unused = null;
                        frmEditTVRNotes frmNotes = new frmEditTVRNotes(_claim.dsTVR, false);
                        if (frmNotes.ShowDialog(ref strEditedText, ref unused) == System.Windows.Forms.DialogResult.OK)
                        {
                            if (strEditedText != null)
                            {
                                txtNotes.Text = strEditedText;
                            }
                        }
                    }
                    catch (Exception err)
                    {
                        HandleError(err);
                    }
                }

                /// <summary>
                /// Ticking the box asks the user to confirm resetting the accumulated waiting
                /// period at FK. Any answer other than Yes unticks it.
                /// </summary>
                private void chkHighcostResetflag_CheckedChanged(object sender, EventArgs e)
                {
                    if (chkHighcostResetflag.Checked)
                    {
                        DialogResult messageResult = OPUS.UI.General.UserMessage.ShowWarningQuestion("Du har kryssat i rutan 'Ändra startdatum för ersättningsperioden'.\nDetta kommer att nollställa all upparbetad karens hos Försäkringskassan!\nVill du nollställa all upparbetad karens hos Försäkringskassan?");
                        if (messageResult != System.Windows.Forms.DialogResult.Yes)
                        {
                            // Unticking here raises this handler again with `Checked` false. That
                            // nested call colours the text black, and so does the rest of the
                            // outer call.
                            chkHighcostResetflag.Checked = false;
                        }
                    }

                    // Red marks a ticked reset flag and black an unticked one.
                    // `CheckTreatmentPeriodStart` sets red directly because the handler is
                    // detached when it ticks the box.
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
                /// Resets the cursor to Default on both the success path and the error path.
                /// </summary>
                private void cmdGetMessage_Click(System.Object sender, System.EventArgs e)
                {
                    try
                    {
                        GetMessage();
                        this.Cursor = Cursors.Default;
                    }
                    catch (Exception err)
                    {
                        this.Cursor = Cursors.Default;
                        HandleError(err);
                    }
                }

                /// <summary>
                /// Turns result codes into Swedish status labels for the two result columns. The
                /// comparisons other than "1" ignore letter case. `DBNull` cells and codes that
                /// match no branch keep their raw value and style.
                /// </summary>
                private void gridTVRRows_CellFormatting(System.Object sender, DataGridViewCellFormattingEventArgs e)
                {
                    if (gridTVRRows.Columns[e.ColumnIndex].Name == "ValidationResult")
                    {
                        if (!(e.Value is DBNull))
                        {
                            e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
                            // In ValidationResult, "1", "true", "n" and "a" all show as
                            // preliminarily approved in green, "s" as subscription, and "d" as
                            // rejection in red.
                            if (e.Value.ToString() == "1" || e.Value.ToString().ToLower() == "true" || e.Value.ToString().ToLower() == "n" || e.Value.ToString().ToLower() == "a")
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

                    if (gridTVRRows.Columns[e.ColumnIndex].Name == "SubmitResult")
                    {
                        if (!(e.Value is DBNull))
                        {
                            e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
                            // SubmitResult differs from ValidationResult: "n" shows as being
                            // processed rather than approved.
                            if (e.Value.ToString() == "1" || e.Value.ToString().ToLower() == "true" || e.Value.ToString().ToLower() == "a")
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
                            else if (e.Value.ToString().ToLower() == "d" && _claim.FKResponseResultType == FKResponseResultType.CorrectionRequired)
                            {
                                e.Value = "Skickad";
                                e.CellStyle.ForeColor = Color.Green;
                            }
                            else if (e.Value.ToString().ToLower() == "d")
                            {
                                e.Value = "Avslag";
                                e.CellStyle.ForeColor = Color.Red;
                            }
                        }
                    }
                }

                /// <summary>
                /// Runs the treatment-period check only once. It returns at once if
                /// `_treatmentPeriodChecked` is set. Otherwise it unsubscribes itself, so later
                /// activations skip the check.
                /// </summary>
                private void frmTVR2008_Activated(object sender, EventArgs e)
                {
                    if (_treatmentPeriodChecked)
                    {
                        return;
                    }
                    Activated -= frmTVR2008_Activated;
                    // The reset-flag handler is detached around the check. Ticking the box from
                    // code then does not raise the reset warning question a second time.
                    chkHighcostResetflag.CheckedChanged -= chkHighcostResetflag_CheckedChanged;
                    CheckTreatmentPeriodStart();
                    chkHighcostResetflag.CheckedChanged += chkHighcostResetflag_CheckedChanged;

                    BringToFront();
                }

                /// <summary>
                /// Runs only in ValidateSubmit mode. If `NewTreatmentPeriodExists` finds a new
                /// period for the active customer, it shows its start date and offers to tick the
                /// reset flag.
                /// </summary>
                private void CheckTreatmentPeriodStart()
                {
                    if (_claimMode != FKClaimMode.ValidateSubmit)
                    {
                        return;
                    }
                    // The initial value is overwritten by the out parameter of
                    // `NewTreatmentPeriodExists`.
                    DateTime dtTreatmentPeriodStart = new DateTime();
                    if (NewTreatmentPeriodExists(_opusGlb.ActiveCustomer.ActorID, out dtTreatmentPeriodStart))
                    {
                        if (OPUS.UI.General.UserMessage.ShowQuestion(this, ("Ny behandlingsperiod är skapad " + dtTreatmentPeriodStart.ToShortDateString()) + " i Opus. Vill du välja att kryssa i rutan 'Ändra startdatum för ersättningsperioden'?") == System.Windows.Forms.DialogResult.Yes)
                        {
                            chkHighcostResetflag.Checked = true;
                            // The colour is set here because the CheckedChanged handler is
                            // detached by `frmTVR2008_Activated` during this call.
                            chkHighcostResetflag.ForeColor = Color.Red;
                        }
                    }
                }

                /// <summary>
                /// First hides the reference-price and FK response panels in every case. Without a
                /// claim, that is all it does. With a claim, it shows the notes and picks the
                /// result columns. It then runs the setup for the current claim mode and applies
                /// permissions last.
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
                        // A `SubmittedDate` of `DateTime.MinValue` is read as never submitted, so
                        // the validation result columns are shown. Otherwise the submit result
                        // columns are shown.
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
                        // A claim mode with no case here gets only the shared setup above,
                        // followed by the permission step.
                        switch (_claimMode)
                        {
                            case FKClaimMode.ValidateSubmit:
                            {
                                SetRegularValidateSubmitGUI();
                                break;
                            }

                            case FKClaimMode.ValidatePreAssessment:
                            {
                                SetValidatePreAssessmentGUI();
                                break;
                            }

                            case FKClaimMode.ValidatePreAssessSubmit:
                            {
                                SetPreAssessmentValidateSubmitGUI();
                                break;
                            }

                            case FKClaimMode.ValidateCostEstimate:
                            {
                                SetValidateCostEstimateGUI();
                                break;
                            }

                            case FKClaimMode.ValidateOnly:
                            {
                                SetValidateOnlyGUI();
                                break;
                            }

                            case FKClaimMode.AfterCheck:
                            {
                                SetAfterCheckGUI();
                                break;
                            }
                        }
                        permissionProvider.ApplyPermissions();
                    }
                }

                /// <summary>
                /// After-check mode is a view with no actions. It hides the validate, save, submit
                /// and pre-assessment buttons and the high-cost group. The two pre-assessment
                /// buttons are also disabled.
                /// </summary>
                private void SetAfterCheckGUI()
                {
                    Text = "Efterhandskontroll";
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
                /// Locks the editable fields. The two save buttons are switched off through
                /// `permissionProvider.SetState` instead of their `Enabled` property.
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

                /// <summary>
                /// Returns true when `_claim.IsOnTime` accepts the mode, or when the claim is late
                /// but has a late reason. A late claim with an empty or null reason shows the
                /// 14-day error and returns false. For example, late with `LateReason` "sjuk" gives
                /// true, and late with "" gives false.
                /// </summary>
                private bool Check14DayRule()
                {
                    bool success = _claim.IsOnTime(_claimMode);
                    if (!success)
                    {
                        if (string.IsNullOrEmpty(_claim.LateReason))
                        {
                            OPUS.UI.General.UserMessage.ShowError("Behandlingarna är utförda för mer än 14 dagar sedan!\nFK kräver att du anger ett skäl till att begäran är försenad.");
                        }
                        else
                        {
                            success = true;
                        }
                    }
                    return success;
                }
                private decimal GetATBAmount()
                {
                    return 0.0m;
                }

                private decimal GetATBAmountFromGUI()
                {
                    return 0.0m;
                }

                /// <summary>
                /// Returns 0 unless STB is ticked and the amount box has text. `Convert.ToDecimal`
                /// parses with the current culture and throws on text that is not a number.
                /// </summary>
                private decimal GetSTBAmount()
                {
                    decimal amount = 0;
                    if (cbUseSTB.Checked && !string.IsNullOrEmpty(txtSTBAmount.Text))
                    {
                        amount = Convert.ToDecimal(txtSTBAmount.Text);
                    }
                    return amount;
                }

                /// <summary>
                /// Sums `ReferencePrice` over treatments with `SubsidyType` 1 and returns 90
                /// percent of it. For example, 1000 and 500 give 1500 * 0.9 = 1350. An empty list
                /// or a sum of zero or less returns 0.
                /// </summary>
                private decimal GetSTEAmount()
                {
                    decimal ste = _claim.Treatments
                        .Where(s => s.SubsidyType == 1)
                        .Sum(p => p.ReferencePrice);
                    return ste > 0 ? ste * .9m : 0;
                }

                /// <summary>
                /// Reads the patient group code from the `Text` of the selected `ComboBoxItem`. It
                /// returns 0 when STB is unticked or nothing is selected. `int.Parse` throws if
                /// that text is not a whole number.
                /// </summary>
                private int GetSTBCause()
                {
                    int cause = 0;
                    if (cbUseSTB.Checked && cboSTBPatientGroup.SelectedItem != null)
                    {
                        cause = int.Parse(((OPUS.BusinessLogic.Controllers.ComboBoxItem)cboSTBPatientGroup.SelectedItem).Text);
                    }
                    return cause;
                }

                #region Set USED values

                private void SetATBCheckedOnAmount()
                {
                }

                /// <summary>
                /// Acts only for claims that already have a message ID, meaning they have been
                /// sent. The ATB checkboxes are then replaced by a label that shows the recorded
                /// usage. `_userPressed` is held false while the label is set and becomes true
                /// again at the end, even when nothing changed.
                /// </summary>
                private void SetUsedATB()
                {
                    _userPressed = false;
                    if (_claim.SeClaimMessageID > 0)
                    {
                        chkATB1.Visible = false;
                        chkATB2.Visible = false;
                        lblATB.Visible = true;

                        int usageCount = _claim.ATBUsageCount;
                        int usageCountVersion = _claim.ATBUsageCountVersion;

                        // A stored amount takes priority over the count. The count encoding is
                        // read only when the amount is zero or less.
                        if (usageCount == 0)
                        {
                            lblATB.Text = "Ingen ATB utnyttjad";
                        }
                        else
                        {
                            decimal atbAmount = _claim.ATBAmount;
                            if (atbAmount > 0)
                            {
                                lblATB.Text = "ATB " + atbAmount + " kronor utnyttjad";
                            }
                            else
                            {
                                // Version 1 counts stored the number of ticked boxes, so the
                                // number can be shown as it is. Version 2 counts need the mapping
                                // in `GetUsedAtbTextZeroAmountForVersion2`.
                                if (usageCountVersion < 2)
                                {
                                    lblATB.Text = usageCount + " ATB utnyttjad";
                                }
                                else
                                {
                                    lblATB.Text = GetUsedAtbTextZeroAmountForVersion2(usageCount);
                                }
                            }
                        }
                    }
                    _userPressed = true;
                }

                /// <summary>
                /// Reads the version 2 encoding written by `GetATBUsageCount`, where ATB1 adds 1
                /// and ATB2 adds 2. Values 1 and 2 each mean one ATB used. A value of 3 or more,
                /// with both boxes ticked, means two.
                /// </summary>
                private string GetUsedAtbTextZeroAmountForVersion2(int atbUsageCount)
                {
                    if (atbUsageCount < 3)
                    {
                        return "1 ATB utnyttjad";
                    }
                    else
                    {
                        return "2 ATB utnyttjade";
                    }
                }

                /// <summary>
                /// For sent claims, hides the STB input controls and shows what was used. A zero
                /// cause or zero amount shows "none used" and hides the group selector. A positive
                /// amount fills the selector with the stored cause as its single disabled entry. A
                /// negative amount with a non-zero cause matches neither branch and leaves the
                /// label unchanged.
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
                        if (_claim.STBCause == 0 || _claim.STBAmount == 0)
                        {
                            lblSTBUsed.Text = "Ingen STB utnyttjad";

                            lblSTBPatientGroup.Visible = false;
                            cboSTBPatientGroup.Visible = false;
                        }
                        else if (_claim.STBAmount > 0)
                        {
                            lblSTBUsed.Text = "STB " + _claim.STBAmount + " kronor utnyttjad";
                            cboSTBPatientGroup.Enabled = false;

                            // The list is replaced rather than searched, so the stored cause is
                            // shown even if it is not among the loaded groups.
                            cboSTBPatientGroup.Items.Clear();
                            cboSTBPatientGroup.Items.Add(new OPUS.BusinessLogic.Controllers.ComboBoxItem() { Text = _claim.STBCause.ToString() });
                            cboSTBPatientGroup.SelectedIndex = 0;

                            // `loadedSTB` is set before the hidden amount box is filled.
                            loadedSTB = true;
                            txtSTBAmount.Text = _claim.STBAmount.ToString();
                        }

                        // Looks up the group text for the stored cause code, passing the code as a
                        // SQL parameter rather than building it into the query text.
                        List<SqlParameter> stbParameters = new List<SqlParameter> { new SqlParameter("@Code", _claim.STBCause) };
                        DataSet dsSTBPatientGroup = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT Text FROM STBPatientGroups WHERE Code = @Code", (SqlTransaction)null, stbParameters, (string)null, 30, CommandType.Text);
                        if (dsSTBPatientGroup != null && dsSTBPatientGroup.Tables.Count > 0 && dsSTBPatientGroup.Tables[0].Rows.Count > 0)
                        {
                            DataRow drRow = dsSTBPatientGroup.Tables[0].Rows[0];
                            if (drRow != null)
                            {
                                object oText = drRow["Text"];
                            }
                        }
                    }
                }

                private decimal GetAvailableATB()
                {
                    return 0.0m;
                }

                /// <summary>
                /// Turns the two ATB checkboxes into the usage count sent with the claim. From
                /// TandenV5 up the boxes are weighted 1 and 2, so the value shows which boxes were
                /// ticked: ATB2 alone gives 2 and both give 3. On older versions each box adds 1,
                /// so both give 2.
                /// </summary>
                private int GetATBUsageCount()
                {
                    int atbUsageCount = 0;
                    if (IsFKServiceVersion4_OrAbove())
                    {
                        if (chkATB1.Checked)
                        {
                            atbUsageCount += 1;
                        }
                        if (chkATB2.Checked)
                        {
                            atbUsageCount += 2;
                        }
                    }
                    else
                    {
                        if (chkATB1.Checked)
                        {
                            atbUsageCount += 1;
                        }
                        if (chkATB2.Checked)
                        {
                            atbUsageCount += 1;
                        }
                    }

                    return atbUsageCount;
                }

                /// <summary>
                /// Tags which count encoding `GetATBUsageCount` used: 2 for the weighted form, 1
                /// for the plain count. `SetUsedATB` reads this back as `ATBUsageCountVersion` to
                /// pick the label text.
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
                /// True for TandenV5 through TandenV9. It is false for TandenV3, TandenV4 and any
                /// other value.
                /// </summary>
                private bool IsFKServiceVersion4_OrAbove()
                {
                    return _opusGlb.App.FKServiceVersion == FKServiceVersion.TandenV6
                            || _opusGlb.App.FKServiceVersion == FKServiceVersion.TandenV5
                            || _opusGlb.App.FKServiceVersion == FKServiceVersion.TandenV7
                            || _opusGlb.App.FKServiceVersion == FKServiceVersion.TandenV8
                            || _opusGlb.App.FKServiceVersion == FKServiceVersion.TandenV9;
                }

                #endregion

                /// <summary>
                /// Turns an FK response type into Swedish text for the user. Approved and
                /// PreApproved share one message. Denied and TechnicalError append FK's own message
                /// in parentheses. StatusL comes from a resource. Every other type returns FK's
                /// message unchanged.
                /// </summary>
                private string GetResponseMessageText(FKResponseResultType response, string orgFKResponseMessage)
                {
                    switch (response)
                    {
                        case FKResponseResultType.Approved:
                        case FKResponseResultType.PreApproved:
                            {
                                return "Ersättningsbegäran preliminärt godkänd.";
                            }

                        case FKResponseResultType.ManualProcessing:
                            {
                                return "Ersättningsbegäran handläggs manuellt.";
                            }

                        case FKResponseResultType.Denied:
                            {
                                return "FK har nekat ersättning för denna begäran (" + orgFKResponseMessage + ")";
                            }

                        case FKResponseResultType.TechnicalError:
                            {
                                return "Ett tekniskt fel har inträffat hos FK (" + orgFKResponseMessage + ")";
                            }

                        case FKResponseResultType.StatusL:
                            {
                                return Properties.Resources.frmTVR2008_StatusLText;
                            }

                        default:
                            {
                                return orgFKResponseMessage;
                            }
                    }
                }

                #region Validation Methods
                /// <summary>
                /// Clears the V3 response and the high-cost boxes, and shows the high-cost group.
                /// `ecCode` starts as Undefined. It is set only when an `OpusException` is caught,
                /// and `err` is passed by reference so `getError` can replace it before
                /// `HandleError` sees it.
                /// </summary>
                private bool ValidateRequest_V3(bool showContinueMessage, bool showValidatedOkMsg)
                {
                    claimResponse3Type = null;
                    OPUS.Main.FKErrorResponseCode ecCode = OPUS.Main.FKErrorResponseCode.Undefined;

                    txtOpusHighCostAmount.Text = "";
                    grpHighCostAmount.Visible = true;
                    ttxtFKHighCostAmount.Text = "";
                    decimal gdpPerTooth = 0;

                    try
                    {
                        return true;
                    }
                    catch (OPUS.General.OpusException err)
                    {
                        ecCode = getError(ref err);
                        HandleError(err);
                        return false;
                    }
                    finally
                    {
                        if (_claimMode == FKClaimMode.ValidateSubmit)
                        {
                            SetClaimResponseIfNull_V3(gdpPerTooth, ecCode);
                        }
                        SetButtonsAndText();
                        fillFormData(_claim);
                    }
                }

                #endregion

                /// <summary>
                /// Same pattern as `ValidateRequest_V3`, but resets `claimResponse4Type` and fills
                /// defaults through `SetClaimResponseIfNull_V4`.
                /// </summary>
                private bool ValidateRequest_V4(bool showContinueMessage, bool showValidatedOkMsg)
                {
                    claimResponse4Type = null;
                    OPUS.Main.FKErrorResponseCode ecCode = OPUS.Main.FKErrorResponseCode.Undefined;

                    txtOpusHighCostAmount.Text = "";
                    grpHighCostAmount.Visible = true;
                    ttxtFKHighCostAmount.Text = "";
                    decimal gdpPerTooth = 0;

                    try
                    {
                        return true;
                    }
                    catch (OPUS.General.OpusException err)
                    {
                        ecCode = getError(ref err);
                        HandleError(err);
                        return false;
                    }
                    finally
                    {
                        if (_claimMode == FKClaimMode.ValidateSubmit)
                        {
                            SetClaimResponseIfNull_V4(gdpPerTooth, ecCode);
                        }
                        SetButtonsAndText();
                        fillFormData(_claim);
                    }
                }

                /// <summary>
                /// Same pattern as `ValidateRequest_V3`, but for `claimResponse4Type_V5` and
                /// `SetClaimResponseIfNull_V5`.
                /// </summary>
                private bool ValidateRequest_V5(bool showContinueMessage, bool showValidatedOkMsg)
                {
                    claimResponse4Type_V5 = null;
                    OPUS.Main.FKErrorResponseCode ecCode = OPUS.Main.FKErrorResponseCode.Undefined;

                    txtOpusHighCostAmount.Text = "";
                    grpHighCostAmount.Visible = true;
                    ttxtFKHighCostAmount.Text = "";
                    decimal gdpPerTooth = 0;

                    try
                    {
                        return true;
                    }
                    catch (OPUS.General.OpusException err)
                    {
                        ecCode = getError(ref err);
                        HandleError(err);
                        return false;
                    }
                    finally
                    {
                        if (_claimMode == FKClaimMode.ValidateSubmit)
                        {
                            SetClaimResponseIfNull_V5(gdpPerTooth, ecCode);
                        }
                        SetButtonsAndText();
                        fillFormData(_claim);
                    }
                }

                /// <summary>
                /// Same pattern as `ValidateRequest_V3`, but for `claimResponse4Type_V6` and
                /// `SetClaimResponseIfNull_V6`. Here `gdpPerTooth` is declared before the UI reset,
                /// which changes nothing.
                /// </summary>
                private bool ValidateRequest_V6(bool showContinueMessage, bool showValidatedOkMsg)
                {
                    claimResponse4Type_V6 = null;
                    OPUS.Main.FKErrorResponseCode ecCode = OPUS.Main.FKErrorResponseCode.Undefined;
                    decimal gdpPerTooth = 0;

                    txtOpusHighCostAmount.Text = "";
                    grpHighCostAmount.Visible = true;
                    ttxtFKHighCostAmount.Text = "";

                    try
                    {
                        return true;
                    }
                    catch (OPUS.General.OpusException err)
                    {
                        ecCode = getError(ref err);
                        HandleError(err);
                        return false;
                    }
                    finally
                    {
                        if (_claimMode == FKClaimMode.ValidateSubmit)
                        {
                            SetClaimResponseIfNull_V6(gdpPerTooth, ecCode);
                        }
                        SetButtonsAndText();
                        fillFormData(_claim);
                    }
                }


                /// <summary>
                /// Same pattern as `ValidateRequest_V3`, but for `claimResponse5Type_V7` and
                /// `SetClaimResponseIfNull_V7`.
                /// </summary>
                private bool ValidateRequest_V7(bool showContinueMessage, bool showValidatedOkMsg)
                {
                    claimResponse5Type_V7 = null;
                    OPUS.Main.FKErrorResponseCode ecCode = OPUS.Main.FKErrorResponseCode.Undefined;
                    decimal gdpPerTooth = 0;

                    txtOpusHighCostAmount.Text = "";
                    grpHighCostAmount.Visible = true;
                    ttxtFKHighCostAmount.Text = "";

                    try
                    {
                        return true;
                    }
                    catch (OPUS.General.OpusException err)
                    {
                        ecCode = getError(ref err);
                        HandleError(err);
                        return false;
                    }
                    finally
                    {
                        if (_claimMode == FKClaimMode.ValidateSubmit)
                        {
                            SetClaimResponseIfNull_V7(gdpPerTooth, ecCode);
                        }
                        SetButtonsAndText();
                        fillFormData(_claim);
                    }
                }

                /// <summary>
                /// Same pattern as `ValidateRequest_V3`, but for `claimResponse6Type_V8` and
                /// `SetClaimResponseIfNull_V8`.
                /// </summary>
                private bool ValidateRequest_V8(bool showContinueMessage, bool showValidatedOkMsg)
                {
                    claimResponse6Type_V8 = null;
                    OPUS.Main.FKErrorResponseCode ecCode = OPUS.Main.FKErrorResponseCode.Undefined;
                    decimal gdpPerTooth = 0;

                    txtOpusHighCostAmount.Text = "";
                    grpHighCostAmount.Visible = true;
                    ttxtFKHighCostAmount.Text = "";

                    try
                    {
                        return true;
                    }
                    catch (OPUS.General.OpusException err)
                    {
                        ecCode = getError(ref err);
                        HandleError(err);
                        return false;
                    }
                    finally
                    {
                        if (_claimMode == FKClaimMode.ValidateSubmit)
                        {
                            SetClaimResponseIfNull_V8(gdpPerTooth, ecCode);
                        }
                        SetButtonsAndText();
                        fillFormData(_claim);
                    }
                }

                /// <summary>
                /// A claim marked as pre-assessed counts as approved before any other check.
                /// Otherwise the claim must exist, have treatments and be validated, with no
                /// treatment whose `ValidationResult` is "D" or "d". A null result counts as not
                /// rejected. For example, results "A", null and "s" give true, while adding one "d"
                /// gives false. A claim that is not validated gives false.
                /// </summary>
                private bool IsClaimFullyApproved()
                {
                    if (_claim.HasBeenPreAssessment == true)
                    {
                        return true;
                    }

                    if (_claim.HasClaim == true)
                    {
                        if (_claim.HasTreatments == true && _claim.Validated == true)
                        {
                            if (_claim.Treatments.Any(t => t.ValidationResult != null && t.ValidationResult.ToUpper() == "D"))
                            {
                                return false;
                            }
                            else
                            {
                                return true;
                            }

                        }
                    }

                    return false;
                }
            }
        }
    }
}
