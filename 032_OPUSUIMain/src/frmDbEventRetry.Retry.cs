// Retry: cmdRetry_Click calls its partial declaration in frmDbEventRetry.cs.
using System;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using OPUS.UI.General;
using OPUS.General;
using OPUS.Global;
using OPUS.DataAccess;

namespace OPUS.UI.Main
{
    using DBManager = OPUS.DataAccess.DBManager;
    public partial class frmDbEventRetry : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// Retry
        /// </summary>
        partial void Retry()
        {
            // Retries a failed database event held in _dataRow once the user confirms. The event
            // text goes one of three ways: two event types are parsed and run locally through
            // _dbManager, and any other is sent as SQL to the main web service. A failed retry is
            // not shown to the user; its error is written into the row's ErrorMsg. The row then
            // gets the edited text, a success flag, the RETRY status bit and a higher retry count
            // before the parent callback, Save_Retry and the UI refresh run in that order.
            try
            {
                OpusGlobal global = OpusGlobal.Instance();

                // With no current row the method does nothing and no question is asked.
                if (_dataRow != null)
                {
                    // Ask confirmation for Retry
                    string msg = String.Format(_resRetryDbEvent, txtTargetName.Text);
                    DialogResult ds = UserMessage.ShowQuestion(this, msg);
                    // Repaints the form after the dialog closes so the area it covered is redrawn
                    // before the retry runs.
                    Refresh();
                    if (ds == DialogResult.Yes)
                    {
                        int rowsAffected = 0;
                        // Line breaks are cut to LF, so "A\r\nB" runs and is stored as "A\nB". The
                        // later comparison with EventInformation uses this same form.
                        string sqlCommand = txtEventInformation.Text.Trim().Replace("\r\n", "\n");
                        // Empty text runs nothing, so rowsAffected stays 0 and the event is
                        // recorded as failed, while status and retries are still updated.
                        if (sqlCommand != "")
                        {
                            DBEventType eventType = (DBEventType)_dataRow["EventCode"];
                            try
                            {
                                if (eventType == DBEventType.FUNCT_CONVERT_PRODUCT_FORMAT)
                                {
                                    // The text must be an integer in Int16 range; bad input falls
                                    // to the general catch and is stored as "0; message".
                                    Int16 newFormat = Int16.Parse(sqlCommand);
                                    _dbManager.RunConvert(newFormat);
                                    // A value of -1 marks an operation that returns no row count;
                                    // it shows as "OK" and counts as success.
                                    rowsAffected = -1;
                                }
                                else if (eventType == DBEventType.FUNCT_CREATE_NARCO_FILTER_CHITTI)
                                {
                                    // The text is split at ';' into a filter name and a day count,
                                    // which must parse as Int16.
                                    string nameFilter = Functions.GetLeftText(sqlCommand, ";").Trim();
                                    int days = Int16.Parse(Functions.GetRightText(sqlCommand, ";").Trim());
                                    _dbManager.UpdatePredefine(nameFilter, days);
                                    rowsAffected = -1;
                                }
                                else
                                {
                                    // Retry in server by WebService
                                    rowsAffected = global.MainWebService.RetryDbEvent(sqlCommand);
                                }
                            }
                            catch (SqlException ex)
                            {
                                Trace.WriteLine("Exception: " + ex.Message);
                                // Builds the error as "number; message", for example "547; ..."
                                // for a SQL error numbered 547.
                                string errorMsg = string.Format("{0}; {1}", ex.Number.ToString(), ex.Message);
                                if (errorMsg != (string)_dataRow["ErrorMsg"])
                                {
                                    _dataRow["ErrorMsg"] = errorMsg;
                                }
                            }
                            catch (Exception ex)
                            {
                                Trace.WriteLine("Exception: " + ex.Message);
                                // Non-SQL errors use 0 in place of a SQL error number.
                                string errorMsg = string.Format("{0}; {1}", 0, ex.Message);
                                if (errorMsg != (string)_dataRow["ErrorMsg"])
                                {
                                    _dataRow["ErrorMsg"] = errorMsg;
                                }
                            }
                        }
                        // Update server DataRow
                        if (sqlCommand != (string)_dataRow["EventInformation"])
                        {
                            _dataRow["EventInformation"] = sqlCommand;
                        }
                        // Show rowsAffected
                        if (rowsAffected != -1)
                        {
                            int shownRowsAffected;
                            // The box is only rewritten when it does not already show that number,
                            // so a box showing "5" stays as it is for a result of 5.
                            if (!Int32.TryParse(txtRowsAffected.Text, out shownRowsAffected) || rowsAffected != shownRowsAffected)
                            {
                                txtRowsAffected.Text = rowsAffected.ToString();
                            }
                        }
                        else
                        {
                            txtRowsAffected.Text = "OK";
                        }
                        // If rowsAffected >= 1, EventSucceed = true
                        bool eventSucceed = rowsAffected == -1 || (rowsAffected < 1) == false;
                        _dataRow["EventSucceed"] = eventSucceed;
                        if (_skipStatus == false)
                        {
                            DBEventStatus status = 0;
                            // Adds the RETRY flag with a bitwise OR and keeps the status bits
                            // already set.
                            status = (DBEventStatus)(Convert.ToInt32(_dataRow["Status"]) | (int)DBEventStatus.RETRY);
                            _dataRow["Status"] = status;
                        }
                        if (_skipRetries == false)
                        {
                            try
                            {
                                // The column must hold a byte. If it does not, _skipRetries is set
                                // so later retries in this form stop counting, and an unchecked
                                // byte increment turns 255 into 0.
                                byte retries = (byte)_dataRow["Retries"];
                                retries++;
                                _dataRow["Retries"] = retries;
                            }
                            catch (Exception ex)
                            {
                                Trace.WriteLine("Exception: " + ex.Message);
                                _skipRetries = true;
                            }
                        }
                        // Update Parent Table
                        if (_updateDbGenerate != null)
                        {
                            // The owner gets the changed row so it can update its parent table
                            // before the save.
                            _updateDbGenerate(_dataRow);
                        }
                        // Saves first, then rebinds controls and button states so the form shows
                        // the stored values.
                        Save_Retry();
                        SetDataBoundControls();
                        SetButtonsEnabled();
                    }
                }
            }
            catch (SqlException ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                // Errors outside the inner retry block, such as the save, are reported to the user
                // with the retry-failed message.
                HandleError(ex, _resRetryFailed);
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex, _resRetryFailed);
            }
        }
    }
}
