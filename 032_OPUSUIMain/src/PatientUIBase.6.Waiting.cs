// Members moved unchanged from PatientUIBase.6.cs; they wait for another version's card form (adult guardianship,
// guardian role captions that frmPatient lacks).
using OPUS.Integration.SMS;
using static OPUS.BusinessLogic.ERecipePluginManager;
using OPUS.BusinessLogic.ModelAdapters;
using OPUS.Generated.DataModels;
using OPUS.BusinessLogic.Models;
using OPUS.BusinessLogic.Helpers.ModelAdapters;
using OPUS.BusinessLogic.Models.ExtendedModels;
using static OPUS.BusinessLogic.Helpers.DisplayHelper;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Resources;
using System.Windows.Forms;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Helpers;
using OPUS.Data.Main;
using static OPUS.DataAccess.DBManager;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.Main.Properties;
using static OPUS.BusinessLogic.Coordinators.MessageBroker;
using Actor = OPUS.Data.Main.Actor;
using OPUS.BusinessLogic.Coordinators;
using OPUS.General;
using System.Data;

namespace OPUS.UI.Main
{
  public partial class PatientUIBase : CustomerUIBase
    {
    private void SetGuardianRoleCaptions(int? slot1ParentRole, int? slot2ParentRole)
    {
        frmPatient.SetGuardianRoleCaptions(slot1ParentRole, slot2ParentRole);
    }

    private void SetAdultGuardianship()
    {
      try
      {
        if (frmPatient.grpAdultGuardianship == null || frmPatient.txtAdultGuardianshipReason == null)
          return; // control not loaded yet (frmPatient or txt not wired up)

        // The display is reset before any early return, so data from a previously shown patient
        // never remains.
        frmPatient.txtAdultGuardianshipReason.Text = "";
        frmPatient.ShowAdultGuardianship(false);
        frmPatient.SetOmsorgspersonerCaptions(false, false);

        if (bmActor.Current == null)
          return;

        DataRowView rowview = bmActor.Current as DataRowView;
        // A patient without an ActorID, or with one of zero or less, has no stored guardianships
        // to look up.
        if (rowview.Row["ActorID"] == DBNull.Value)
          return;

        int actorID = (int)rowview.Row["ActorID"];
        if (actorID <= 0)
          return;

        DataSet ds = OpusGlobal.Instance().MainWebService.SelectAdultGuardianshipsByPatientID(actorID);
        if (ds == null || !ds.Tables.Contains("AdultGuardianship"))
          return;

        DataTable dt = ds.Tables["AdultGuardianship"];
        List<string> descLines = new List<string>();
        HashSet<string> guardianPersnrs = new HashSet<string>();
        foreach (DataRow r in dt.Rows)
        {
          string guardianName = OPUS.General.Functions.NotDBNullString(r["GuardianName"]);
          string guardianPersonalNo = OPUS.General.Functions.NotDBNullString(r["GuardianPersonalNo"]);
          // Personal numbers shorter than 5 characters are not used to match guardian slots.
          if (guardianPersonalNo.Length >= 5)
            guardianPersnrs.Add(OPUS.General.Functions.GetPersnr(guardianPersonalNo));
          string reason = LocalizeGuardianshipReason(OPUS.General.Functions.NotDBNullString(r["Reason"]));
          if (OPUS.General.Functions.NotDBNullBool(r["IsTemporary"]))
            reason = reason.Length == 0
              ? ResourceHelper.GetString("frmPatient_AG_TemporaryStandalone")
              : reason + ResourceHelper.GetString("frmPatient_AG_TemporarySuffix");
          // A line is built from the reason, the name, or both joined with " - ". Rows where both
          // are empty are left out. For example, "Reason - Name", or just "Name" when there is no
          // reason.
          string line = reason;
          if (guardianName.Length > 0)
            line = reason.Length > 0 ? (reason + " - " + guardianName) : guardianName;

          if (line.Length > 0)
            descLines.Add(line);
        }
        frmPatient.txtAdultGuardianshipReason.Text = string.Join("\r\n", descLines.ToArray());
        frmPatient.ShowAdultGuardianship(descLines.Count > 0);

        bool slot1IsOmsorgsperson = false;
        bool slot2IsOmsorgsperson = false;
        if (guardianPersnrs.Count > 0)
        {
          // A slot is captioned as Omsorgsperson when its guardian's PersonalNo is one of the
          // adult-guardianship personal numbers.
          DataView dvGuardians = ((DataRowView)bmActor.Current).CreateChildView("Guardian");
          foreach (DataRowView rv in dvGuardians)
          {
            if (rv["PersonalNo"] == DBNull.Value || rv["GuardianType"] == DBNull.Value)
              continue;
            if (!guardianPersnrs.Contains(rv["PersonalNo"].ToString()))
              continue;
            int gType = Convert.ToInt32(rv["GuardianType"]);
            if (gType == (int)eGuardianType.First)
              slot1IsOmsorgsperson = true;
            else if (gType == (int)eGuardianType.Second)
              slot2IsOmsorgsperson = true;
          }
        }
        frmPatient.SetOmsorgspersonerCaptions(slot1IsOmsorgsperson, slot2IsOmsorgsperson);
      }
      catch (Exception ex)
      {
        // Failures are only traced, so the form stays usable. Any display already reset above
        // stays hidden.
        Trace.WriteLine("SetAdultGuardianship failed: " + ex.Message);
      }
    }

    private void SetGuardianRoleCaptions()
    {
      // A slot without a guardian row keeps a null role.
      int? slot1ParentRole = null;
      int? slot2ParentRole = null;

      DataView dvg = (bmActor.Current as DataRowView).CreateChildView("Guardian");
      foreach (DataRowView item in dvg)
      {
        int? parentRole = GetParentRole(item.Row, "ParentRole");
        if ((eGuardianType)item["GuardianType"] == eGuardianType.First)
          slot1ParentRole = parentRole;
        else if ((eGuardianType)item["GuardianType"] == eGuardianType.Second)
          slot2ParentRole = parentRole;
      }

      SetGuardianRoleCaptions(slot1ParentRole, slot2ParentRole);
    }

    // Statements cut out (they call SetGuardianRoleCaptions, which waits for the form's SetGuardianRoleCaptions):
    // PatientUIBase.6.cs SetGuardian, its last statement (line 508), and PatientUIBase.5.cs SaveGuardianFromPRIVILIX,
    // its last statement (line 225).
    private void WaitingStatements_SetGuardianRoleCaptions()
    {
      SetGuardianRoleCaptions();
    }
    }
}
