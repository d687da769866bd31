// Members moved unchanged out of frmBookRecall.cs: each waits for what its first error names (see the project file).
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Threading;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    internal partial class frmBookRecall : global::OPUS.UI.General.frmBase
    {
        // waits for: 'UIScheduler' does not contain a definition for 'RecallSearchFreeBlockAsync' (it waits in UIScheduler.10.Waiting.cs)
        private async void cmdOK_Click(object sender, System.EventArgs e)
        {
            // Controls are disabled before the question so the range, length and category cannot
            // change while the search runs.
            DisableControlsInProgress();

            DialogResult doRecallInfo = UserMessage.ShowQuestion(Properties.Resources.frmBookRecall_msgDoRecall);
            if (doRecallInfo == DialogResult.Yes)
            {
                cts = new CancellationTokenSource();

                UIScheduler opusUISch = new UIScheduler(_rectangleClient);

                // Used when the length box is empty. int.Parse is outside the try, so non-numeric
                // text is not caught here.
                int defaultBookingLength = 10;

                if (txtLength.TextLength != 0)
                {
                    defaultBookingLength = int.Parse(txtLength.Text);
                }

                var colourItem = (CboColourItemOpus)cboBookingCategories.SelectedItem;
                var bookingTypeGUID = colourItem.GUID;

                try
                {
                    // An empty GUID is the "no category" item, so no rows are changed.
                    if (!string.IsNullOrEmpty(bookingTypeGUID))
                    {
                        if (_overrideBookingModel != null)
                        {
                            // DefaultView.Table is the underlying table, so every row is visited,
                            // including rows hidden by the view's filter. Only rows without a
                            // category are filled in, and existing categories are kept.
                            foreach (var row in _dsRecall.Tables["Patient"].DefaultView.Table.Rows)
                            {
                                var dr = ((DataRow)row);
                                if (dr["BookingCategory_Guid"] == DBNull.Value)
                                {
                                    dr["BookingCategory_Guid"] = _overrideBookingModel["BookingCategory_GUID"];
                                    // The search then receives the model's category rather than
                                    // the combo item's GUID, which in this branch holds
                                    // BookingModelID. This happens only when at least one row
                                    // lacked a category.
                                    bookingTypeGUID = _overrideBookingModel["BookingCategory_GUID"].ToString();
                                    dr["SchedulerText"] = colourItem.DisplayedName;
                                }
                            }
                        }
                        else
                        {
                            foreach (var row in _dsRecall.Tables["Patient"].DefaultView.Table.Rows)
                            {
                                var dr = ((DataRow)row);
                                if (dr["BookingCategory_Guid"] == DBNull.Value)
                                {
                                    dr["BookingCategory_Guid"] = bookingTypeGUID;
                                    dr["SchedulerText"] = colourItem.DisplayedName;
                                }
                            }
                        }
                    }

                    // Runs with the form still open. Cancel signals cts.Token, and the progress
                    // bar is updated through the passed controls.
                    await opusUISch.RecallSearchFreeBlockAsync(
                        progressBar1
                        , this
                        , dtmFrom.Value
                        , dtmTo.Value
                        , 5
                        , _dsRecall.Tables["Patient"].DefaultView
                        , defaultBookingLength
                        , Global.OpusGlobal.Instance().ActiveEmployee.ActorID
                        , _recallBatch_GUID
                        , chkAssign.Checked
                        , chkOverrideRecallMax.Checked
                        , cts.Token
                        , _recallOtherEmployee
                        , bookingTypeGUID
                        , _overrideBookingModel
                        , _sendToUnverifiedGuardians
                    );

                    this.DialogResult = DialogResult.OK;
                    this.Close();
                }
                catch (Exception)
                {
                    this.Close();
                    return;
                }
            }
        }

    }
}
