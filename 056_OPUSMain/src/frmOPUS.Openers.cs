// Openers of the main window that its menu handlers, Elderix's run function and the OpusGlobal delegates call: each opens the screen of its name through the part
// that holds it, as the sibling openers of frmOPUS.Menu.cs do: 007's Service (the notepad, the referral list, the
// tooth-health status, the imaging program, DentiGroup, the dental record), 018's health declaration, 055's appointment
// book settings, preblocks and day list.
using System;
using System.Windows.Forms;
using OPUS.BusinessLogic.Enums;
using OPUS.Data.Main;
using OPUS.Global;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        /// <summary>Opens the screen of a classic Service getter (none opens when it hands back nothing).</summary>
        private void OpenClassicForm(Func<Form> getForm)
        {
            try
            {
                this.Refresh();
                Form newForm = getForm();
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>Patient > Notes and the notepad button of the patient bar: the active patient's notepad.</summary>
        private void OpenPatientNotepad()
        {
            OpenClassicForm(ClassicServiceObject.GetNotepadForm);
        }

        /// <summary>Reports > Referrals and epicrises: the referral list.</summary>
        private void OpenListEpikris()
        {
            OpenClassicForm(ClassicServiceObject.GetListEpikrisForm);
        }

        /// <summary>Reports > SNOMED: the tooth-health status by SNOMED codes.</summary>
        private void OpenFrmSnomedToothHealthStatus()
        {
            OpenClassicForm(ClassicServiceObject.GetFrmSnomedToothHealthStatus);
        }

        /// <summary>Tools > Digital imaging: starts the imaging program set up for this workstation for the active patient.</summary>
        private void OpenImagingSoftware()
        {
            this.Refresh();
            ClassicServiceObject.OpenImagingSoftware(this.Handle.ToInt32(), false, 0);
        }

        /// <summary>Tools > DentiGroup: starts DentiGroup over this window.</summary>
        private void OpenToolsDentiGroup()
        {
            this.Refresh();
            ClassicServiceObject.StartDentiGroup(this.Handle.ToInt32());
        }

        /// <summary>
        /// The dental record of the active customer (007's Journal through Service.OpenDentalRecord, sized to this window), or
        /// the one already open brought to the front. The callers name the record's function (Elderix's view, printout,
        /// templates ...) and its ids; this version's Journal takes none of them, so each opens the record.
        /// </summary>
        private void OpenDentalRecord(bool isStartedFromElderix, ElderixJournalFunction function, int id, Guid guid, int value)
        {
            try
            {
                this.Refresh();
                Form journal = GetOpenedForm(typeof(Original.Journal));
                if (journal != null)
                {
                    journal.BringToFront();
                    return;
                }
                Form newForm = ClassicServiceObject.OpenDentalRecord(this.ClientSize);
                if (newForm != null)
                {
                    this.OpenForm(newForm, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>The record of the active customer, as the menus open it (UpdateJournal's form).</summary>
        private void OpenDentalRecord()
        {
            OpenDentalRecord(false, ElderixJournalFunction.View, -1, Guid.Empty, -1);
        }

        private void OpenDentalRecordElderix(bool isStartedFromElderix, ElderixJournalFunction function, int id, Guid guid, int value)
        {
            OpenDentalRecord(isStartedFromElderix, function, id, guid, value);
        }

        /// <summary>File/Patient > Health declaration: the active patient's health declarations (018's frmHealth).</summary>
        private void OpenHealth()
        {
            try
            {
                this.Refresh();
                if (_objGlobal.CheckIfCustomerIsSelected(ActorType.Patient))
                {
                    this.OpenForm(new OPUS.UI.Dental.Health.frmHealth(_objGlobal.ActiveCustomer.ActorID), false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>Print > Empty health declaration: the declaration form printed for the active patient to fill in.</summary>
        private void OpenEmptyHealth()
        {
            try
            {
                this.Refresh();
                if (_objGlobal.CheckIfCustomerIsSelected(ActorType.Patient))
                {
                    using (var frm = new OPUS.UI.Dental.Health.frmHealth(_objGlobal.ActiveCustomer.ActorID))
                    {
                        frm.PrintEmptyHealth(false);
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>Options - This workstation > Appointment book: 055's appointment book settings.</summary>
        private void OpenSchedulerSetting()
        {
            this.Refresh();
            ObjUIScheduler.OpenSchedulerSetting();
        }

        /// <summary>Options - All providers > Appointment book > Preblocks: 055's preblock dialog.</summary>
        private void OpenPreblock()
        {
            this.Refresh();
            ObjUIScheduler.OpenPreblock(this);
        }

        /// <summary>Archive > Today: 055's list of today's appointments, as Appointments opens its list.</summary>
        private void mnuToday_Click(object sender, EventArgs e)
        {
            try
            {
                this.Refresh();
                Form frm = this.ObjUIScheduler.GetToDayForm();
                if (frm != null)
                {
                    OpenForm(frm, false, false, true, false);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    
        /// <summary>Options - Active enterprise > Treatment groups: the treatment groups, as the Patients menu opens them.</summary>
        private void mnuTreatmentGroups_Click(object sender, EventArgs e)
        {
            OpenTreatmentGroups();
        }
    
        /// <summary>Options - Active provider > Dental record: the provider's dental-record setup (007's frmCfgBehJr).</summary>
        private void OpenSetupEmpDentalRecord()
        {
            OpenClassicForm(ClassicServiceObject.GetCfgBehJrForm);
        }

        /// <summary>Options - All providers > Dental record settings: the record settings (007's frmOpJour).</summary>
        private void mnuDentalRecordSettings_Click(object sender, EventArgs e)
        {
            OpenClassicForm(ClassicServiceObject.GetOpenCfgJrWksForm);
        }

        /// <summary>Patient > Tooth health: the active patient's tooth-health data (007's frmTannlanradex).</summary>
        private void OpenPatientToothHealth()
        {
            OpenClassicForm(ClassicServiceObject.GetTHDataForm);
        }

        /// <summary>Options - All providers > Patient categories: the category register (006's frmPatientCategory through the
        /// message broker, as the archive list opens it), for no actor.</summary>
        private void OpenPatientCategories()
        {
            this.Refresh();
            OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(this,
                new OPUS.BusinessLogic.EventArg.OpenView.OpenPatientCategoryEventArgs(false, 0), OPUS.BusinessLogic.Coordinators.MessageQueues.Common);
        }

        /// <summary>Options - All providers > Medicines: 018's medicine register.</summary>
        private void OpenPatientMedicines()
        {
            this.Refresh();
            using (var frm = new OPUS.UI.Dental.frmMedicineManager())
            {
                frm.ShowDialog(this);
            }
        }

        /// <summary>
        /// Tools > Accounting software: starts the accounting program set up for this workstation (setting 9000/14 of the
        /// computer, which 007's frmCfgAccLink saves and frmOmsetn starts); nothing starts when none is set up.
        /// </summary>
        private void OpenAccountingSoftware()
        {
            this.Refresh();
            string program = Convert.ToString(new OPUS.Global.OpusSetting(false).GetSetting(9000, 14, _objGlobal.ActiveComputer.ComputerID, (SettingType)21));
            if (!string.IsNullOrEmpty(program))
            {
                Microsoft.VisualBasic.Interaction.Shell(program, Microsoft.VisualBasic.AppWinStyle.NormalFocus);
            }
        }
    
        /// <summary>Print > Insurance forms: the application for support/contribution (IA 05-22.10), the dentist's statement on an
        /// occupational injury (IA 13-00.08) and the treatment form of 2009 (IA 05-06.20), printed by 007's Service.</summary>
        private void mnuStonadBidrag_Click(object sender, EventArgs e)
        {
            PrintClassic(ClassicServiceObject.PrintIA052210);
        }

        private void mnuYrkesskade_Click(object sender, EventArgs e)
        {
            PrintClassic(ClassicServiceObject.PrintIA130008);
        }

        private void mnuSkjemaTandbhdl09_Click(object sender, EventArgs e)
        {
            PrintClassic(ClassicServiceObject.PrintIA050620_09);
        }

        private void PrintClassic(Action print)
        {
            try
            {
                this.Refresh();
                print();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>Print > Printout labels, Reports > Dental record statistics, Options - All providers > Report texts: the
        /// openers the other menus of this version call.</summary>
        private void menuPrintoutLabels_Click(object sender, EventArgs e)
        {
            OpenPrintoutLabels();
        }

        private void mnuDRStatistic_Click(object sender, EventArgs e)
        {
            OpenDRStatistic(false);
        }

        private void mnuReportTexts_Click(object sender, EventArgs e)
        {
            OpenReportTexts();
        }

        /// <summary>Options - All providers > Users and User groups: 032's user and user-group registers.</summary>
        private void mnuUserManager_Click(object sender, EventArgs e)
        {
            try
            {
                this.Refresh();
                using (var frm = JoinEPrescriptionNorway(new OPUS.UI.Main.frmUser()))
                {
                    frm.ShowDialog(this);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuUserGroupManager_Click(object sender, EventArgs e)
        {
            try
            {
                this.Refresh();
                using (var frm = new OPUS.UI.Main.frmUserGroup(true))
                {
                    frm.ShowDialog(this);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>Options - Active provider > Provider info: the active provider's card (032's frmEmployee).</summary>
        private void mnuActiveProvInfo_Click(object sender, EventArgs e)
        {
            try
            {
                this.Refresh();
                using (var frm = JoinEPrescriptionNorway(new OPUS.UI.Main.frmEmployee(_objGlobal.ActiveEmployee.ActorID)))
                {
                    frm.ShowDialog(this);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// OpusGlobal.OpenTabsEmployeeWindow (032's provider archive, Registration card; it reloads its list after): the
        /// provider's card (032's frmEmployee), as Provider info opens the active one's. The tabbed provider window that the
        /// name and the resources frmOpusTabsEmployee_* tell of (the card beside its planner) is held by no file.
        /// </summary>
        private void OpusGlobal_OpenTabsEmployee(object sender, int employeeID)
        {
            try
            {
                this.Refresh();
                using (var frm = JoinEPrescriptionNorway(new OPUS.UI.Main.frmEmployee(employeeID)))
                {
                    frm.ShowDialog(this);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>Options - All providers > Import license: 032's licence import (a licence file into the database, for the licence check to read).</summary>
        private void mnuLicense_Click(object sender, EventArgs e)
        {
            try
            {
                new OPUS.UI.Main.LicenseUI().Import();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>Options - All providers > Database manager: 068's database manager on the logged-in database.</summary>
        private void mnuDBManager_Click(object sender, EventArgs e)
        {
            try
            {
                this.Refresh();
                this.OpenForm(new OPUS.UI.DBManager.frmDatabaseManager(_objGlobal.LoginInfo, _objGlobal.App), false, false, true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>Help > About and Elderix's "AboutOpusDental": the about box (038's frmAbout, as the database tool shows it).</summary>
        private void mnuAbout_Click(object sender, EventArgs e)
        {
            OpenAbout();
        }

        private void OpenAbout()
        {
            try
            {
                this.Refresh();
                using (var frm = new OPUS.UI.DBTools.frmAbout(_objGlobal.LoginInfo, _objGlobal.App))
                {
                    frm.ShowDialog(this);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>Accounting > Calculator: the calculator of the workstation (a host program).</summary>
        private void mnuCalculator_Click(object sender, EventArgs e)
        {
            try
            {
                System.Diagnostics.Process.Start("calc.exe");
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>Print > Print screen: the main window as it stands, printed on the default printer.</summary>
        private void mnuPrintScreen_Click(object sender, EventArgs e)
        {
            try
            {
                using (var image = new System.Drawing.Bitmap(this.Width, this.Height))
                using (var document = new System.Drawing.Printing.PrintDocument())
                {
                    this.DrawToBitmap(image, new System.Drawing.Rectangle(0, 0, this.Width, this.Height));
                    document.DefaultPageSettings.Landscape = this.Width > this.Height;
                    document.PrintPage += (s, p) =>
                    {
                        System.Drawing.Rectangle page = p.MarginBounds;
                        float scale = Math.Min((float)page.Width / image.Width, (float)page.Height / image.Height);
                        p.Graphics.DrawImage(image, page.X, page.Y, image.Width * scale, image.Height * scale);
                    };
                    document.Print();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    
        /// <summary>
        /// Tools > Correction > Patient: deletes the active customer, registered by mistake, after the user confirms the three
        /// texts the program keeps for it (OPUS_msgDeletePatientIncorrectRegistration1-3); the main window then has no
        /// active customer. A refusal of the server shows OPUS_msgCouldNotDeletePatient_Text.
        /// </summary>
        private void DeletePatient()
        {
            string question = string.Format("{0} {1}\n{2}\n{3}", Properties.Resources.OPUS_msgDeletePatientIncorrectRegistration1_Text,
                _objGlobal.ActiveCustomer.DisplayedName, Properties.Resources.OPUS_msgDeletePatientIncorrectRegistration2_Text,
                Properties.Resources.OPUS_msgDeletePatientIncorrectRegistration3_Text);
            if (UI.General.UserMessage.ShowQuestion(question) != DialogResult.Yes)
                return;
            if (_objGlobal.MainWebService.DeletePatient(_objGlobal.ActiveCustomer.ActorID))
                ClearActiveCustomer();
            else
                UI.General.UserMessage.ShowWarning(Properties.Resources.OPUS_msgCouldNotDeletePatient_Text);
        }

        /// <summary>Leaves the main window without an active customer (OpusGlobal's customer 0); false when a screen refuses it.</summary>
        private bool ClearActiveCustomer()
        {
            return _objGlobal.ChangeActiveCustomer(this, 0, false, true);
        }

        /// <summary>Tools > Export > Patient data: the export window (frmExport) for the active patient.</summary>
        private void OpenExportForm()
        {
            if (!_objGlobal.CheckIfCustomerIsSelected(ActorType.Patient))
                return;
            var actors = new System.Data.DataSet();
            System.Data.DataTable table = actors.Tables.Add("Actors");
            table.Columns.Add("ActorID", typeof(int));
            table.Columns.Add("DisplayedName", typeof(string));
            table.Rows.Add(_objGlobal.ActiveCustomer.ActorID, _objGlobal.ActiveCustomer.DisplayedName);
            using (var frm = new frmExport(actors))
            {
                frm.ShowDialog(this);
            }
        }
    }
}
