// frmUserGroup's restore of the default user groups: it calls MainWebService.SpecialFunctionUpdate (009's
// MainWebservice.Waiting.cs, out: the server facade's special functions) with eSpecialFunctionCategory.rpUserGroup and
// eSpecialFunctionUpdateOption.Insert, which stand nowhere. Left out with its designer statement; both go back when it builds.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.General;
using OPUS.Main;
using System.ServiceModel;
using static OPUS.DataAccess.DBManager;
using OPUS.UI.Main.Helper;
using System.Xml.Linq;
using OPUS.BusinessLogic.Controllers;
using System.Linq;
using System.ComponentModel;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Coordinators;

namespace OPUS.UI.Main
{
    public partial class frmUserGroup : OPUS.UI.General.frmBase
    {
        private void cmdRestoreDefaultUserGroups_Click(object sender, EventArgs e)
        {
            // Pending edits are resolved first, because Reload replaces the whole DataSet.
            if (OkToLeave())
            {
                DialogResult result = UserMessage.ShowWarningQuestion(this, _resRestoreDefaultUserGroups);
                this.Refresh();
                if (result == DialogResult.Yes)
                {
                    System.Windows.Forms.Cursor oldCursor = System.Windows.Forms.Cursor.Current;
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
                    try
                    {
                        OpusGlobal opusGlobal = OpusGlobal.Instance();

                        // Answering No restores the defaults the server holds for this build. Any
                        // other answer imports UserGroup and Permission tables from a file the
                        // user chooses.
                        if (UserMessage.ShowQuestion(OPUS.UI.Main.Properties.Resources.UpdateGroupsFromExternSupply) == DialogResult.No)
                        {
                            opusGlobal.MainWebService.SpecialFunctionUpdate(eSpecialFunctionCategory.rpUserGroup, opusGlobal.App.Build, eSpecialFunctionUpdateOption.Insert);
                        }
                        else
                        {
                            OpenFileDialog openFileDialog = new OpenFileDialog();
                            if (openFileDialog.ShowDialog() == DialogResult.OK)
                            {
                                DataSet p = new DataSet();
                                DBFunctions.FillAccessTable(p, openFileDialog.FileName, "UserGroup", true);
                                DBFunctions.FillAccessTable(p, openFileDialog.FileName, "Permission", true);

                                DataTable PredataTable = p.Tables["Permission"];
                                // Permission rows for Entity.AdministrativeActions1 are removed
                                // from the file data before it is sent. Matches are collected
                                // first so the table is not changed while it is being enumerated.
                                DataRow[] Prerows = PredataTable.Select("PermissionEntity_ID=" + (int)Entity.AdministrativeActions1);
                                for (int n = 0; n < Prerows.Length; n++)
                                {
                                    DataRow rw = Prerows[n];
                                    p.Tables["Permission"].Rows.Remove(rw);
                                }
                                opusGlobal.MainWebService.SpecialFunctionUpdate(eSpecialFunctionCategory.rpUserGroup, p, eSpecialFunctionUpdateOption.Insert);
                            }
                        }
                        // The form is reloaded after either path, including when the file dialog
                        // was cancelled.
                        Reload();
                    }
                    catch (Exception exc)
                    {
                        Trace.WriteLine("Exception: " + exc.Message);
                        this.HandleError(exc);
                    }
                    finally
                    {
                        System.Windows.Forms.Cursor.Current = oldCursor;
                    }
                }
            }
        }

        // frmUserGroup.Designer.cs, InitializeComponent (line 149)
        private void WaitingHandlers_InitializeComponent()
        {
            this.cmdRestoreDefaultUserGroups.Click += new System.EventHandler(this.cmdRestoreDefaultUserGroups_Click);
        }
    }
}
