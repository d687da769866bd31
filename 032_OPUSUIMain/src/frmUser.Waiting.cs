// frmUser's restore of the default user groups: it calls MainWebService.SpecialFunctionUpdate (009's
// MainWebservice.Waiting.cs, out: the server facade's special functions) with eSpecialFunctionCategory.SetActiveUsergroups and
// eSpecialFunctionUpdateOption.CurrentDBReplaceAll, which stand nowhere. Moved unchanged out of frmUser.cs with its designer
// statement (as frmUserGroup's, frmUserGroup.Waiting.cs); both go back when it builds.
using System;
using System.Data;
using System.Diagnostics;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.General;
using OPUS.Main;
using OPUS.Data.Main;
using OpusGlobal = OPUS.Global.OpusGlobal;

namespace OPUS.UI.Main
{
    public partial class frmUser
    {
        /// <summary>
        /// Replaces the user groups in the database, either from the built-in defaults or from a
        /// chosen file, then reloads the whole form. Pending edits must be saved or discarded
        /// first.
        /// </summary>
        private void cmdRestoreDefaultUserGroups_Click(object sender, EventArgs e)
        {
            if (OkToLeave())
            {
                DialogResult res = UserMessage.ShowWarningQuestion(
                    this, _resRestoreDefaultUserGroups);
                this.Refresh();

                if (res == DialogResult.Yes)
                {
                    Cursor oldcursor = Cursor.Current;
                    Cursor.Current = Cursors.WaitCursor;

                    try
                    {
                        OpusGlobal globals = OpusGlobal.Instance();

                        DialogResult res2 = UserMessage.ShowQuestion(Properties.Resources.UpdateGroupsFromExternSupply);

                        // "No" applies the built-in defaults for this build. "Yes" lets the user
                        // pick a file holding UserGroup and Permission tables.
                        if (res2 == DialogResult.No)
                        {
                            globals.MainWebService.SpecialFunctionUpdate(eSpecialFunctionCategory.SetActiveUsergroups, globals.App.Build,
                                                                         eSpecialFunctionUpdateOption.CurrentDBReplaceAll);
                        }
                        else
                        {
                            System.Windows.Forms.OpenFileDialog lOpenFileDialog = new OpenFileDialog();
                            var dialogResult = lOpenFileDialog.ShowDialog();

                            if (dialogResult == DialogResult.OK)
                            {
                                var fileData = new DataSet();
                                OPUS.General.DBFunctions.FillAccessTable(fileData, lOpenFileDialog.FileName, "UserGroup", true);
                                OPUS.General.DBFunctions.FillAccessTable(fileData, lOpenFileDialog.FileName, "Permission", true);

                                DataTable dt = fileData.Tables["Permission"];

                                DataRow[] foundRows;
                                // Permission rows for this entity are removed from the imported
                                // data before it is sent, so the import never replaces them.
                                foundRows = dt.Select("PermissionEntity_ID=" + Entity.OPXHelsedirektoratetMainKITab.GetHashCode().ToString());

                                // Delete Permission with Permissionentityid 117 from datatable
                                for (int i = 0; i < foundRows.Length; i++)
                                {
                                    DataRow row = foundRows[i];
                                    fileData.Tables["Permission"].Rows.Remove(row);
                                }

                                globals.MainWebService.SpecialFunctionUpdate(eSpecialFunctionCategory.SetActiveUsergroups, fileData,
                                                                             eSpecialFunctionUpdateOption.CurrentDBReplaceAll);
                            }
                        }

                        // Groups and links may have changed on the server, so both data sets are
                        // fetched again.
                        Reload();
                    }
                    catch (Exception ex)
                    {
                        Trace.WriteLine("Exception: " + ex.Message);
                        this.HandleError(ex);
                    }
                    finally
                    {
                        Cursor.Current = oldcursor;
                    }
                }
            }
        }

        // frmUser.cs, InitializeComponent (cmdRestoreDefaultUserGroups)
        private void WaitingHandlers_InitializeComponent()
        {
            this.cmdRestoreDefaultUserGroups.Click += new System.EventHandler(this.cmdRestoreDefaultUserGroups_Click);
        }
    }
}
