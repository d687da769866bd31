/*
 * Keeps a patient form's guardian section in step with the current patient row, and also handles
 * the ortho, SMS, home/section and protected-address controls. The row comes from bmActor.Current,
 * and its "Guardian" child view holds up to two guardians, told apart by GuardianType First or
 * Second. The register-guardian clicks open GuardianUI, copy its result into dsActor and then call
 * SetGuardian to redraw the fields. SetGuardian then calls SetGuardianRoleCaptions. The shared
 * _loadingData flag is set while code fills controls, so the click handlers skip their work during
 * those updates. The handlers mark _dirty and write 1/0 flags back into the row.
 */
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
using global::OPUS.UI.General;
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
    /// <summary>
    /// Hands the two parent roles to the form. The overload without parameters below reads these
    /// values from the current patient's guardian rows.
    /// </summary>
    private void SetGuardianRoleCaptions(int? slot1ParentRole, int? slot2ParentRole)
    {
        frmPatient.SetGuardianRoleCaptions(slot1ParentRole, slot2ParentRole);
    }

    /// <summary>
    /// Rebuilds the adult-guardianship text and the two slot captions for the current patient. The
    /// method first blanks the text, hides the box and clears both captions, so any early return
    /// leaves an empty display instead of the previous patient's data. Any exception is only
    /// traced, so a failed lookup never stops the form.
    /// </summary>
    private void SetAdultGuardianship()
    {
      try
      {
        // This check comes before the reset, so if either control is missing nothing on the form
        // is touched.
        if (frmPatient.grpAdultGuardianship == null || frmPatient.txtAdultGuardianshipReason == null)
          return; // control not loaded yet (frmPatient or txt not wired up)

        frmPatient.txtAdultGuardianshipReason.Text = "";
        frmPatient.ShowAdultGuardianship(false);
        frmPatient.SetOmsorgspersonerCaptions(false, false);

        if (bmActor.Current == null)
          return;

        DataRowView rowview = bmActor.Current as DataRowView;
        if (rowview.Row["ActorID"] == DBNull.Value)
          return;

        // The direct cast expects ActorID to hold an int. A new row with no ID yet, or an ID of
        // zero or less, stops here before the service is called.
        int actorID = (int)rowview.Row["ActorID"];
        if (actorID <= 0)
          return;

        // If the service returns no dataset, or the dataset has no AdultGuardianship table, the
        // patient is treated as having no guardianship.
        DataSet ds = OpusGlobal.Instance().MainWebService.SelectAdultGuardianshipsByPatientID(actorID);
        if (ds == null || !ds.Tables.Contains("AdultGuardianship"))
          return;

        DataTable dt = ds.Tables["AdultGuardianship"];
        List<string> descLines = new List<string>();
        // Holds normalized guardian personal numbers that are later matched against the patient's
        // guardian slots. The set collapses duplicates when one guardian appears on several rows.
        HashSet<string> guardianPersnrs = new HashSet<string>();
        foreach (DataRow r in dt.Rows)
        {
          string guardianName = OPUS.General.Functions.NotDBNullString(r["GuardianName"]);
          string guardianPersonalNo = OPUS.General.Functions.NotDBNullString(r["GuardianPersonalNo"]);
          // Only numbers of at least five characters are normalized and collected. A shorter
          // number can never mark a slot.
          if (guardianPersonalNo.Length >= 5)
            guardianPersnrs.Add(OPUS.General.Functions.GetPersnr(guardianPersonalNo));
          string reason = LocalizeGuardianshipReason(OPUS.General.Functions.NotDBNullString(r["Reason"]));
          // For a temporary guardianship, an empty reason becomes the standalone text, and any
          // other reason gets the suffix added.
          if (OPUS.General.Functions.NotDBNullBool(r["IsTemporary"]))
            reason = reason.Length == 0
              ? ResourceHelper.GetString("frmPatient_AG_TemporaryStandalone")
              : reason + ResourceHelper.GetString("frmPatient_AG_TemporarySuffix");
          // Example: reason "R" with guardian name "N" gives "R - N". A reason alone or a name
          // alone is used as it is. If both are empty, the row adds no line.
          string line = reason;
          if (guardianName.Length > 0)
            line = reason.Length > 0 ? (reason + " - " + guardianName) : guardianName;

          if (line.Length > 0)
            descLines.Add(line);
        }
        // Lines are joined with CRLF for the multiline text box. The box is shown only when at
        // least one line was produced.
        frmPatient.txtAdultGuardianshipReason.Text = string.Join("\r\n", descLines.ToArray());
        frmPatient.ShowAdultGuardianship(descLines.Count > 0);

        bool slot1IsOmsorgsperson = false;
        bool slot2IsOmsorgsperson = false;
        if (guardianPersnrs.Count > 0)
        {
          // A slot is flagged when the raw PersonalNo of its guardian row equals one of the
          // normalized numbers. So a match needs the row to store the number in that same form.
          DataView dvGuardians = ((DataRowView)bmActor.Current).CreateChildView("Guardian");
          foreach (DataRowView rv in dvGuardians)
          {
            // A row without a personal number or a type cannot be matched to a slot, so it is
            // skipped.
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
        Trace.WriteLine("SetAdultGuardianship failed: " + ex.Message);
      }
    }

    /// <summary>
    /// Reads ParentRole for each slot from the current patient's guardian rows. A slot with no row
    /// passes null. If two rows share a type, the later row in the view wins. The direct casts
    /// expect bmActor to have a current row and GuardianType to be set.
    /// </summary>
    private void SetGuardianRoleCaptions()
    {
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

    /// <summary>
    /// Applies the difference between the old and new group IDs to the link tables. Example: old
    /// {1,2} and new {2,3} remove group 1, add group 3 and leave group 2 alone. The group name is
    /// looked up by ID in ActorGroupTable. If no row has that ID, an empty name is used.
    /// </summary>
    private void UpdateActorGroupsFromRegistration(int patientID, OpenPatientCategoryEventArgs args, List<int> OldConnectedTo)
    {
      foreach (var olddistr in OldConnectedTo)
      {
        if (!args.ConnectedTo.Contains(olddistr))
          RemoveActorGroupFromRegistration(patientID, olddistr);
      }
      foreach (var distr in args.ConnectedTo)
      {
        if (!OldConnectedTo.Contains(distr))
        {
          string distrname = "";
          foreach (DataRow r in args.ActorGroupTable.Rows)
          {
            if (distr == (int)r["ActorGroupId"])
            {
              distrname = r["GroupName"].ToString();
              break;
            }
          }
          AddActorGroupToRegistration(patientID, distr, distrname);
        }
      }
    }

    /// <summary>
    /// Adds the patient–group link to lnkActorGroup in both _dsActorGroups and _dsActor. A dataset
    /// is skipped when it already holds a live row with the same pair. Deleted and detached rows
    /// are left out of the check because reading the current values of a deleted row throws.
    /// Leaving them out also lets a link removed earlier in the session be added again.
    /// </summary>
    private void AddActorGroupToRegistration(int registrationID, int actorGroupID, string actorGroupName)
    {
      try
      {
        DataSet[] dss = new DataSet[] { _dsActorGroups, _dsActor };
        foreach (DataSet ds in dss)
        {
          bool exists = false;
          DataTable dt = ds.Tables["lnkActorGroup"];
          foreach (DataRow r in dt.Rows)
          {
            if (r.RowState != DataRowState.Deleted && r.RowState != DataRowState.Detached)
            {
              if ((int)r["Actor_ID"] == registrationID && (int)r["ActorGroupID"] == actorGroupID)
              {
                exists = true;
                break;
              }
            }
          }
          if (!exists)
          {
            DataRow row = dt.NewRow();
            row["Actor_ID"] = registrationID;
            row["ActorGroupID"] = actorGroupID;
            row["GroupName"] = actorGroupName;
            dt.Rows.Add(row);
          }
        }
      }
      catch (Exception ex)
      {
        HandleError(ex);
      }
    }

    /// <summary>
    /// Deletes the first live matching link row in each of the two datasets. The break after Delete
    /// matters: deleting an Added row removes it from the collection, and the foreach would then
    /// throw on its next step.
    /// </summary>
    private void RemoveActorGroupFromRegistration(int registrationID, int actorGroupID)
    {
      try
      {
        DataSet[] dss = new DataSet[] { _dsActorGroups, _dsActor };
        foreach (DataSet ds in dss)
        {
          foreach (DataRow dr in ds.Tables["lnkActorGroup"].Rows)
          {
            if (dr.RowState != DataRowState.Deleted && dr.RowState != DataRowState.Detached)
            {
              if ((int)dr["Actor_ID"] == registrationID && (int)dr["ActorGroupID"] == actorGroupID)
              {
                dr.Delete();
                break;
              }
            }
          }
        }
      }
      catch (Exception ex)
      {
        HandleError(ex);
      }
    }

    private void cmdCancel_Click(object sender, EventArgs e)
    {
    }

    /// <summary>
    /// Only in a non-internal app, with a loaded, editable patient who is a child with no guardian
    /// and no address protection, the user is asked whether to add a guardian. Answering Yes
    /// cancels the close. The return then skips the unsubscribe, so the handler stays attached
    /// while the form remains open.
    /// </summary>
    private void frmPatient_FormClosing(object sender, FormClosingEventArgs e)
    {
      if (!OpusGlobal.Instance().App.Internal)
      {
        if (dsActor.Tables["Patient"].Rows.Count > 0)
        {
          if (!frmPatient._readOnlyMode)
          {
            if (IsChildAndNoGuardianRegisterd() &&
              !AddressProtection.HasAddressProtection(OpusConvertDBNull.NullToByte(dsActor.Tables["Patient"].Rows[0]["AddressProtection"])))
            {
              if (UserMessage.ShowQuestion(frmPatient,
                string.Format(Resources.frmPatientBase_Question_PatientIsChild_AddGuardian, _ageLimitForGuardianQuestion.ToString())) == DialogResult.Yes)
              {
                e.Cancel = true;
                return;
              }
            }
          }
        }
      }

      // On every close that is not cancelled, the handler is detached so a closed form no longer
      // reloads when the active customer changes.
      OpusGlobal.Instance().ActiveCustomerChanged -= PatientUIBase_ActiveCustomerChanged;
    }

    /// <summary>
    /// The checkbox handlers below follow one pattern. They do nothing while _loadingData is set,
    /// mark the form dirty, and write 1 or 0 into the current row only when bmActor has a position.
    /// </summary>
    private void frmPatient_AnastesiaBox_Click(object sender, EventArgs e)
    {
      if (!this._loadingData)
      {
        this._dirty = true;
        if (this.bmActor.Position >= 0)
        {
          DataRowView rowview = this.bmActor.Current as DataRowView;
          if (frmPatient.chkAnestesia.Checked)
            rowview.Row["AnaesthesiaWanted"] = 1;
          else
            rowview.Row["AnaesthesiaWanted"] = 0;
        }
      }
    }

    /// <summary>
    /// Opens the first-guardian dialog. A patient row still in the Added state has no saved ID, so
    /// the user must save first. If they decline, or the row is still not Unchanged afterwards, the
    /// method returns without opening the dialog.
    /// </summary>
    private void frmPatient_RegisterGuardian_Click(object sender, EventArgs e)
    {

      if (bmActor.Position < 0) return;
      DataRowView drv = bmActor.Current as DataRowView;
      if (drv.Row.RowState == DataRowState.Added)
      {
        DialogResult res = UserMessage.ShowWarningQuestion(OPUS.UI.General.Properties.Resources.ResText_SaveChanges);
        if (res == DialogResult.Yes)
        {
          Save(); //save the patient
                  //and get the current patient after the save (in order to get the patientID into the dsActor
          int iPatientID = (int)drv["ActorID"];
          GetActor(iPatientID); //get "saved" patient/actor
        }
        if (drv.Row.RowState != DataRowState.Unchanged) return;
      }

      // Stays -1 when the patient has no first-slot guardian. That value is passed to GuardianUI,
      // and the Select below then matches no row.
      int guardianid = -1;
      string phoneGuardian1_old = "";
      DataView dvg = (bmActor.Current as DataRowView).CreateChildView("Guardian");
      if (dvg.Count > 0)
      {
        foreach (DataRowView item in dvg)
        {
          if ((eGuardianType)item["GuardianType"] == eGuardianType.First)
          {
            guardianid = (int)item["ActorID"];
            // The first-slot mobile is kept so a change made in the dialog can be detected later.
            phoneGuardian1_old = item["Mobile"].ToString();  //The SMS slot is slot 1
          }
        }
      }

      GuardianUI newguardian = new GuardianUI(guardianid, eGuardianType.First, (int)((DataRowView)bmActor.Current)["ActorID"]);
      DataSet ds = new DataSet();
      // The dialog fills ds through the ref parameter. A null result skips every update, but
      // SetGuardian still redraws the fields.
      newguardian.ShowDialog(ref ds); //because it is an existing patient
      if (ds != null)
        UpdatePatientAfterNewGuardian(ref ds);
      if (ds != null)
      {
        // An empty Guardian table means the guardian was removed. Calling AcceptChanges right
        // after Delete drops the row from dsActor, so no pending delete is left to save.
        if (ds.Tables["Guardian"].Rows.Count == 0)
        {
          //we must clear
          DataRow[] foresatt = dsActor.Tables["Guardian"].Select("ActorID = " + guardianid.ToString());
          if (foresatt.Length > 0)
          {
            foresatt[0].Delete();
            foresatt[0].AcceptChanges();
          }
          ClearGuardianInGui(eGuardianType.First);
        }
        else
        {
          // With preserveChanges false, the incoming rows overwrite rows in dsActor that have the
          // same key. A different mobile sets _smsInfoHasChanged so the guardian can be notified
          // later.
          dsActor.Merge(ds, false);
          //Check if guardian mobile has changed så the user can be asked about notifying the guardian about the changes
          if (ds.Tables["Guardian"].Rows[0]["Mobile"].ToString() != phoneGuardian1_old)
            _smsInfoHasChanged = true;
        }
      }
      // Redraws the guardian fields. The SMS part is redrawn only when SMS to guardians is
      // enabled.
      SetGuardian();
      if (OpusGlobal.Instance().IsSMSToGuardianEnabled())
      {
        SetGuardianSMS();
      }
    }

    /// <summary>
    /// _loadingData is held true while the slot's fields are blanked. Unchecking the boxes
    /// therefore does not mark the form dirty or write to the row.
    /// </summary>
    private void ClearGuardianInGui(eGuardianType type)
    {
      _loadingData = true; //to prevent triggering of registrationChanged event
      if (type == eGuardianType.First)
      {
        frmPatient.txtForesatt1.Text = "";
        frmPatient.txtForesattPhoneH1.Text = "";
        frmPatient.txtForesattPhoneW1.Text = "";
        frmPatient.chkInvoice1.Checked = false;
        frmPatient.chkPhone1.Checked = false;
        this.frmPatient.chkGuardianSMS1.Checked = false;
        this.frmPatient.chkGuardianAccess1.Checked = false;
      }
      else
      {
        this.frmPatient.txtForesatt2.Text = "";
        this.frmPatient.txtForesattPhoneH2.Text = "";
        this.frmPatient.txtForesattPhoneW2.Text = "";
        this.frmPatient.chkInvoice2.Checked = false;
        this.frmPatient.chkPhone2.Checked = false;
        this.frmPatient.chkGuardianSMS2.Checked = false;
        this.frmPatient.chkGuardianAccess2.Checked = false;
      }
      _loadingData = false;
    }

    /// <summary>
    /// For each guardian returned by the dialog, points EconomicResp_ID and ShowPhone_ID at that
    /// guardian when the matching box for its slot is checked. A column is written only when its
    /// value differs. Example: EconomicResp_ID 10, a returned first guardian with ActorID 12 and
    /// chkInvoice1 checked set EconomicResp_ID to 12.
    /// </summary>
    public void UpdatePatientAfterNewGuardian(ref DataSet ds)
    {
      if (bmActor.Position < 0) return;
      DataRowView drv = bmActor.Current as DataRowView;

      for (int i = 0; i < ds.Tables["Guardian"].Rows.Count; i++)
      {
        if ((eGuardianType)ds.Tables["Guardian"].Rows[i]["GuardianType"] == eGuardianType.First)
        {
          if (frmPatient.chkInvoice1.Checked)
          {
            if (OPUS.General.Functions.NotDBNullInt(drv["EconomicResp_ID"]) !=
                (int)ds.Tables["Guardian"].Rows[i]["ActorID"])
              drv["EconomicResp_ID"] = ds.Tables["Guardian"].Rows[i]["ActorID"];
          }
          if (frmPatient.chkPhone1.Checked)
          {
            if (OPUS.General.Functions.NotDBNullInt(drv["ShowPhone_ID"]) !=
                (int)ds.Tables["Guardian"].Rows[i]["ActorID"])
              drv["ShowPhone_ID"] = ds.Tables["Guardian"].Rows[i]["ActorID"];
          }
        }
        if ((eGuardianType)ds.Tables["Guardian"].Rows[i]["GuardianType"] == eGuardianType.Second)
        {
          if (frmPatient.chkInvoice2.Checked)
          {
            if (OPUS.General.Functions.NotDBNullInt(drv["EconomicResp_ID"]) !=
                (int)ds.Tables["Guardian"].Rows[i]["ActorID"])
              drv["EconomicResp_ID"] = ds.Tables["Guardian"].Rows[i]["ActorID"];
          }
          if (frmPatient.chkPhone2.Checked)
          {
            if (OPUS.General.Functions.NotDBNullInt(drv["ShowPhone_ID"]) !=
                (int)ds.Tables["Guardian"].Rows[i]["ActorID"])
              drv["ShowPhone_ID"] = ds.Tables["Guardian"].Rows[i]["ActorID"];
          }
        }
      }
    }

    /// <summary>
    /// Works the same way as the first-guardian click, for the Second slot. Here the reloaded
    /// patient ID comes from ActiveCustomer, and no SMS change is tracked.
    /// </summary>
    private void frmPatient_RegisterSecondGuardian_Click(object sender, EventArgs e)
    {
      if (bmActor.Position < 0) return;
      DataRowView drv = bmActor.Current as DataRowView;
      if (drv.Row.RowState == DataRowState.Added)
      {
        DialogResult res = UserMessage.ShowWarningQuestion(OPUS.UI.General.Properties.Resources.ResText_SaveChanges);
        if (res == DialogResult.Yes)
        {
          Save(); //save the patient
                  //and get the current patient after the save (in order to get the patientID into the dsActor
          int iPatientID = OpusGlobal.Instance().ActiveCustomer.ActorID;
          GetActor(iPatientID); //get "saved" patient/actor
        }
        if (drv.Row.RowState != DataRowState.Unchanged) return;
      }

      int friendid = -1;
      DataView dvg = (bmActor.Current as DataRowView).CreateChildView("Guardian");
      if (dvg.Count > 0)
      {
        foreach (DataRowView item in dvg)
        {
          if ((eGuardianType)item["GuardianType"] == eGuardianType.Second)
            friendid = (int)item["ActorID"];
        }
      }
      GuardianUI newfriend = new GuardianUI(friendid, eGuardianType.Second, (int)((DataRowView)bmActor.Current)["ActorID"]);
      DataSet ds = new DataSet();
      newfriend.ShowDialog(ref ds); //because it is an existing patient
      if (ds != null)
        UpdatePatientAfterNewGuardian(ref ds);
      // An empty result removes the second guardian in the same way as for the first slot.
      // Otherwise the rows are merged into dsActor.
      if (ds != null)
      {
        if (ds.Tables["Guardian"].Rows.Count == 0)
        {
          DataRow[] foresatt = dsActor.Tables["Guardian"].Select("ActorID = " + friendid.ToString());
          if (foresatt.Length > 0)
          {
            foresatt[0].Delete();
            foresatt[0].AcceptChanges();
          }
          ClearGuardianInGui(eGuardianType.Second);
        }
        else
          dsActor.Merge(ds, false);
      }
      SetGuardian();

      if (OpusGlobal.Instance().IsSMSToGuardianEnabled())
      {
        SetGuardianSMS();
      }
    }

    /// <summary>
    /// Runs when the active customer is changed elsewhere. It clears activateMode and reloads the
    /// form with that customer's data.
    /// </summary>
    private void PatientUIBase_ActiveCustomerChanged(object sender, OpusCustomerChangedEventArgs e)
    {
      //someone else has changed selected partient - get that patient
      activateMode = false;
      var opusGlobal = OpusGlobal.Instance();
      GetActor(opusGlobal.ActiveCustomer.ActorID);
    }


    /// <summary>
    /// Replaces a reason that starts with either of the two known prefixes, ignoring case, with its
    /// localized resource text. Any other reason is returned as it is, and null or empty gives "".
    /// </summary>
    private static string LocalizeGuardianshipReason(string rawReason)
    {
      if (string.IsNullOrEmpty(rawReason))
        return "";
      if (rawReason.StartsWith("Vergem", StringComparison.OrdinalIgnoreCase))
        return ResourceHelper.GetString("frmPatient_AG_Reason_Vergemaal");
      if (rawReason.StartsWith("Fremtidsfullmakt", StringComparison.OrdinalIgnoreCase))
        return ResourceHelper.GetString("frmPatient_AG_Reason_Fremtidsfullmakt");
      return rawReason;
    }

    /// <summary>
    /// Fills both guardian slots from the current patient's guardian rows. The invoice and phone
    /// boxes are checked for the guardian whose ActorID matches EconomicResp_ID or ShowPhone_ID; a
    /// DBNull value counts as 0. The loop only ever checks boxes. A non-First type falls into the
    /// slot-2 branch when names and phones are filled.
    /// </summary>
    private void SetGuardian()
    {
      _loadingData = true;
      DataRowView rowview = bmActor.Current as DataRowView;
      int economicResp = 0;
      int showPhone = 0;
      bool found = false;
      bool foundPhone = false;
      if (rowview.Row["EconomicResp_ID"] != DBNull.Value)
        economicResp = (int)rowview.Row["EconomicResp_ID"];
      if (rowview.Row["ShowPhone_ID"] != DBNull.Value)
        showPhone = (int)rowview.Row["ShowPhone_ID"];

      DataView view = rowview.CreateChildView("Guardian");
      if (view.Count > 0)
      {
        //we need to know which guardian is mom and which is dad
        foreach (DataRowView item in view)
        {
          if (economicResp == (int)item["ActorID"])
          {
            found = true;
            if ((eGuardianType)item["GuardianType"] == eGuardianType.First)
              frmPatient.chkInvoice1.Checked = true;
            else if ((eGuardianType)item["GuardianType"] == eGuardianType.Second)
              frmPatient.chkInvoice2.Checked = true;
          }
          if (showPhone == (int)item["ActorID"])
          {
            foundPhone = true;
            if ((eGuardianType)item["GuardianType"] == eGuardianType.First)
              frmPatient.chkPhone1.Checked = true;
            else if ((eGuardianType)item["GuardianType"] == eGuardianType.Second)
              frmPatient.chkPhone2.Checked = true;
          }
          // Each phone part is a space, the short label, a colon and the number. A part stays
          // empty when its column is DBNull or blank.
          string strH = "";
          string strW = "";
          string strA = "";
          if (item["Home"] != DBNull.Value)
            if (item["Home"].ToString() != "")
              strH = " " + OPUS.UI.General.Properties.Resources.ResText_HomeShort + ":" + item["Home"].ToString();
          if (item["Work"] != DBNull.Value)
            if (item["Work"].ToString() != "")
              strW = " " + OPUS.UI.General.Properties.Resources.ResText_WorkShort + ":" + item["Work"].ToString();
          if (item["Mobile"] != DBNull.Value)
            if (item["Mobile"].ToString() != "")
              strA = " " + OPUS.UI.General.Properties.Resources.ResText_MobileShort + ":" + item["Mobile"].ToString();

          //put the right information to the right forsatt textfield
          if ((eGuardianType)item["GuardianType"] == eGuardianType.First)
          {
            frmPatient.txtForesatt1.Text = item["FirstName"].ToString() + " " + item["LastName"].ToString();
            // The first non-empty phone goes in the H box and the next one in the W box. Example:
            // empty Home, Work "22" and Mobile "99" put the work part in H and the mobile part in
            // W. When both Home and Work are present, the mobile is not shown.
            if (strH.Length > 0)
            {
              frmPatient.txtForesattPhoneH1.Text = strH;
              if (strW.Length > 0)
                frmPatient.txtForesattPhoneW1.Text = strW;
              else
                frmPatient.txtForesattPhoneW1.Text = strA;
            }
            else if (strW.Length > 0)
            {
              frmPatient.txtForesattPhoneH1.Text = strW;
              frmPatient.txtForesattPhoneW1.Text = strA;
            }
            else
              frmPatient.txtForesattPhoneH1.Text = strA;
          }
          else
          {
            frmPatient.txtForesatt2.Text = item["FirstName"].ToString() + " " + item["LastName"].ToString();
            if (strH.Length > 0)
            {
              frmPatient.txtForesattPhoneH2.Text = strH;
              if (strW.Length > 0)
                frmPatient.txtForesattPhoneW2.Text = strW;
              else
                frmPatient.txtForesattPhoneW2.Text = strA;
            }
            else if (strW.Length > 0)
            {
              frmPatient.txtForesattPhoneH2.Text = strW;
              frmPatient.txtForesattPhoneW2.Text = strA;
            }
            else
              frmPatient.txtForesattPhoneH2.Text = strA;
          }
        }
      }

      SetGuardianAccess();

      // The flag is cleared before the clean-up below. If EconomicResp_ID or ShowPhone_ID points
      // at an actor who is not a guardian here, both boxes of that kind are unchecked. A value of
      // 0 leaves the boxes alone.
      _loadingData = false;
      if (economicResp != 0 && !found)
      {
        if (frmPatient.chkInvoice1.Checked)
          frmPatient.chkInvoice1.Checked = false;
        if (frmPatient.chkInvoice2.Checked)
          frmPatient.chkInvoice2.Checked = false;
      }
      if (showPhone != 0 && !foundPhone)
      {
        if (frmPatient.chkPhone1.Checked)
          frmPatient.chkPhone1.Checked = false;
        if (frmPatient.chkPhone2.Checked)
          frmPatient.chkPhone2.Checked = false;
      }
      SetGuardianRoleCaptions();
    }



    /// <summary>
    /// Writes the Protected flag into the current row.
    /// </summary>
    private void chkProtected_Click(object sender, EventArgs e)
    {
      if (!this.loadingData)
      {
        this._dirty = true;
        if (this.bmActor.Position >= 0)
        {
          DataRowView rowview = this.bmActor.Current as DataRowView;
          if (frmPatient.chkProtected.Checked)
            rowview.Row["Protected"] = 1;
          else
            rowview.Row["Protected"] = 0;
        }
      }
    }

    private void chkOrthoRecord_Click(object sender, EventArgs e)
    {
      if (!this._loadingData)
      {
        this._dirty = true;
        if (this.bmActor.Position >= 0)
        {
          DataRowView rowview = this.bmActor.Current as DataRowView;
          if (frmPatient.chkOrthoRecord.Checked)
            rowview.Row["OrthoRecord"] = 1;
          else
            rowview.Row["OrthoRecord"] = 0;
        }
      }
    }

    /// <summary>
    /// Retention and active ortho exclude each other. Checking retention restores the loaded
    /// OrthoRetDate, or uses today's date when there was none. It also clears OrthoActive and its
    /// date and disables the active box. Unchecking clears the date and enables the active box
    /// again.
    /// </summary>
    private void chkOrthoRetention_Click(object sender, EventArgs e)
    {
      if (!this._loadingData)
      {
        this._dirty = true;
        if (this.bmActor.Position >= 0)
        {
          DataRowView rowview = this.bmActor.Current as DataRowView;
          if (frmPatient.chkOrthoRetention.Checked)
          {
            rowview.Row["OrthoRetention"] = 1;
            // A row that was never loaded, such as an Added row, has no Original version, so
            // today's date is used.
            if (rowview.Row.HasVersion(DataRowVersion.Original))
            {
              if (rowview.Row["OrthoRetDate", DataRowVersion.Original] == DBNull.Value)
                rowview.Row["OrthoRetDate"] = System.DateTime.Today;
              else
                rowview.Row["OrthoRetDate"] = rowview.Row["OrthoRetDate", DataRowVersion.Original];
            }
            else
              rowview.Row["OrthoRetDate"] = System.DateTime.Today;
            //disable ortoActive
            rowview.Row["OrthoActive"] = 0;
            rowview.Row["OrthoActiveDate"] = DBNull.Value;
            frmPatient.chkOrthoActive.Checked = false;
            frmPatient.chkOrthoActive.Enabled = false;
          }
          else
          {
            rowview.Row["OrthoRetention"] = 0;
            rowview.Row["OrthoRetDate"] = DBNull.Value;
            frmPatient.chkOrthoActive.Enabled = true;
          }
        }
      }
    }

    /// <summary>
    /// Mirrors the retention handler with the roles swapped. Checking active clears retention and
    /// disables its box, and unchecking enables that box again.
    /// </summary>
    private void chkOthoActive_Click(object sender, EventArgs e)
    {
      if (!this._loadingData)
      {
        this._dirty = true;
        if (this.bmActor.Position >= 0)
        {
          DataRowView rowview = this.bmActor.Current as DataRowView;
          if (frmPatient.chkOrthoActive.Checked)
          {
            rowview.Row["OrthoActive"] = 1;
            if (rowview.Row.HasVersion(DataRowVersion.Original))
            {
              if (rowview.Row["OrthoActiveDate", DataRowVersion.Original] == DBNull.Value)
                rowview.Row["OrthoActiveDate"] = System.DateTime.Today;
              else
                rowview.Row["OrthoActiveDate"] = rowview.Row["OrthoActiveDate", DataRowVersion.Original];
            }
            else
              rowview.Row["OrthoActiveDate"] = System.DateTime.Today;
            rowview.Row["OrthoRetention"] = 0;
            rowview.Row["OrthoRetDate"] = DBNull.Value;
            frmPatient.chkOrthoRetention.Checked = false;
            frmPatient.chkOrthoRetention.Enabled = false;
          }
          else
          {
            rowview.Row["OrthoActive"] = 0;
            rowview.Row["OrthoActiveDate"] = DBNull.Value;
            frmPatient.chkOrthoRetention.Enabled = true;
          }
        }
      }
    }

    /// <summary>
    /// Also sets _smsInfoHasChanged, as a change to a guardian's mobile does.
    /// </summary>
    private void chkSMS_Click(object sender, EventArgs e)
    {
      if (!this._loadingData)
      {
        this._dirty = true;
        this._smsInfoHasChanged = true;
        if (this.bmActor.Position >= 0)
        {
          DataRowView rowview = this.bmActor.Current as DataRowView;
          if (frmPatient.chkSMS.Checked)
          {
            rowview.Row["SMS"] = 1;
          }
          else
          {
            rowview.Row["SMS"] = 0;
          }
        }
      }
    }

    /// <summary>
    /// Opens the linked home in the customer queue, but only when the row has a Home_ID above zero.
    /// </summary>
    private void txtHomeSection_MouseClick(object sender, EventArgs e)
    {
      if (!this._loadingData)
      {
        this._dirty = true;
        if (this.bmActor.Position >= 0)
        {
          DataRowView dvc = this.bmActor.Current as DataRowView;

          if (dvc.Row["Home_ID"] != DBNull.Value)
          {
            int id = (int)dvc.Row["Home_ID"];
            if (id > 0)
            {
              MessageBroker.Instance().PostMessage(this, new OpenCustomerEventArgs(ActorType.Home, id, 0, true), MessageQueues.Customer);
            }
          }
        }
      }
    }

    /// <summary>
    /// Requests a home and section selection and passes in the current home, section and postal
    /// code. After PostMessage returns, the results are read from the same args object. This relies
    /// on the selection being filled in before the call returns.
    /// </summary>
    private void btnHomeSection_Click(object sender, EventArgs e)
    {
      if (!this._loadingData)
      {
        this._dirty = true;
        DataRowView rowview = this.bmActor.Current as DataRowView;
        OpenSelectHomeAndSectionEventArgs args = new OpenSelectHomeAndSectionEventArgs();
        args.IncludeHome = true;
        args.IncludeSection = true;
        if (rowview.Row["Home_ID"] != DBNull.Value)
        {
          args.Homes_ID.Add((int)rowview.Row["Home_ID"]);
        }
        if (rowview.Row["Section_ID"] != DBNull.Value)
        {
          args.Section_ID = (int)rowview.Row["Section_ID"];
        }
        if (rowview.Row["PostalCode"] != DBNull.Value)
        {
          args.PostalCode = rowview.Row["PostalCode"].ToString();
        }

        MessageBroker.Instance().PostMessage(this, args, MessageQueues.Customer);
        // If the user picked no address, the row and the display are left unchanged.
        if (!args.AddressSelected) return;

        // The first home ID and the section ID are written to the row, and a value of zero or less
        // becomes DBNull. An empty selection clears both columns and calls FillHomeSection with 0,
        // 0.
        if (args.Homes_ID != null && args.Homes_ID.Count > 0) //exactly one selected
        {
          if (args.Homes_ID[0] > 0)
          {
            rowview.Row["Home_ID"] = args.Homes_ID.FirstOrDefault();
          }
          else
          {
            rowview.Row["Home_ID"] = DBNull.Value;
          }
          if (args.Section_ID > 0)
            rowview.Row["Section_ID"] = args.Section_ID;
          else
            rowview.Row["Section_ID"] = DBNull.Value;
          FillHomeSection(args.Homes_ID[0], args.Section_ID);
        }
        else
        {
          rowview.Row["Home_ID"] = DBNull.Value;
          rowview.Row["Section_ID"] = DBNull.Value;
          FillHomeSection(0, 0);
        }
      }
    }

    private void btnAddressSelection_Click(object sender, EventArgs e)
    {
      if (!this._loadingData)
      {
        this._dirty = true;
        SwitchProtectedAddress();
      }
    }

    /// <summary>
    /// GetProtectedAddress replaces address1 through the ref parameter and returns the other fields
    /// through out parameters. The same values go to the text boxes and to the current row, so the
    /// display and the data agree.
    /// </summary>
    private void SwitchProtectedAddress()
    {
      string address1 = frmPatient.txtAddress1.Text;
      string address2;
      string postalCode;
      string city;
      string municipalityCode;
      AddressProtection.GetProtectedAddress(ref address1, out address2, out postalCode, out city, out municipalityCode);
      frmPatient.txtAddress1.Text = address1;
      frmPatient.txtAddress2.Text = address2;
      frmPatient.txtPostalCode.Text = postalCode;
      frmPatient.txtCity.Text = city;
      frmPatient.txtMunicipalityCode.Text = municipalityCode;

      //Update datasource with selected address
      DataRowView drv = (DataRowView)bmActor.Current;
      drv.Row["Address1"] = address1;
      drv.Row["Address2"] = address2;
      drv.Row["PostalCode"] = postalCode;
      drv.Row["City"] = city;
      drv.Row["MunicipalityCode"] = municipalityCode;
    }
  }
}
