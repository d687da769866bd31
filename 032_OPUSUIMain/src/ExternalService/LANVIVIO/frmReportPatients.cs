/*
 * Shows the active patients of the current business in a read-only grid and, on request, sends
 * them to an external service. The constructor loads the "Patient" table once from the main web
 * service, fills the labels from it, and hides the columns not meant for display. The send button
 * then reads the external service settings, turns every row into a Patient object, and opens a
 * session using the first patient's responsible employee, business and cost center. It sends the
 * whole list under that session and opens any returned URL in a browser window.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;
using OPUS.DataAccess.Main.LANVIVIO;
using OPUS.UI.General;
using OPUS.Main;
using OPUS.DataAccess.Main.ExternalService;

namespace OPUS.UI.Main.ExternalService.LANVIVIO
{
    public partial class frmReportPatients : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// Filled once in the constructor and never refreshed, so the grid and AddPatients both use
        /// the rows loaded when the form opened.
        /// </summary>
        private DataSet DSPatients;

        public frmReportPatients()
        {
            InitializeComponent();
            // The data must be loaded before Translate and HideColumns run, because both read the
            // "Patient" table; a missing table or column throws here, inside the constructor.
            DSPatients = Global.OpusGlobal.Instance().MainWebService.GetPatientsForExternalService();
            Translate();
            HideColumns();
            opusDataGrid1.ReadOnly = true;       
            opusDataGrid1.DataSource = DSPatients.Tables["Patient"];
        }

        private void Translate()
        { 
            // Appends the count to the label text set in the designer; for example, 12 rows gives
            // "Antal patienter:12".
            lblTotalAmountPatients.Text += DSPatients.Tables["Patient"].Rows.Count;
            lblPatientReportInformation.Text = "Visar aktiva patienter för " + Global.OpusGlobal.Instance().ActiveBusiness.DisplayedName;
            this.Text = "Rapportera patienter till Drataren";
        }

        private void HideColumns()
        {
            // Hidden columns stay in the DataTable, so AddPatients can still read them when
            // building each Patient.
            DSPatients.Tables["Patient"].Columns["RegQuitted"].ColumnMapping = MappingType.Hidden;
            DSPatients.Tables["Patient"].Columns["RegMoved"].ColumnMapping = MappingType.Hidden;
            DSPatients.Tables["Patient"].Columns["RegDeceased"].ColumnMapping = MappingType.Hidden;
            DSPatients.Tables["Patient"].Columns["Active"].ColumnMapping = MappingType.Hidden;
            DSPatients.Tables["Patient"].Columns["RespEmployee"].ColumnMapping = MappingType.Hidden;
            DSPatients.Tables["Patient"].Columns["RespBusiness"].ColumnMapping = MappingType.Hidden;
            DSPatients.Tables["Patient"].Columns["CostCenter"].ColumnMapping = MappingType.Hidden;
            DSPatients.Tables["Patient"].Columns["BirthDate"].ColumnMapping = MappingType.Hidden;
        }

        private void btnSendReport_Click(object sender, EventArgs e)
        {
            try
            {  
                //Get settings for External Service
                string externalServiceName = "";
                string CountyCode = "";
                bool useProxy = false;
                string url_authtoken = "";
                Hashtable UrlTable = new Hashtable();
                bool testMode = false;
                // The dataset and testMode are passed by ref through GetDetailsForExternalService
                // and then SendPatients, so those calls can replace them before GetSessionId uses
                // them.
                DataSet _dsExternalServices = Global.OpusGlobal.Instance().MainWebService.GetExternalServices(ExternalServiceValidFor.Patient, -1);
                ExternalServiceImplemenatation.GetDetailsForExternalService(ExternalServiceImplemenatation.ExternalServiceTypeID.LANVIVIO4
                                                                            , ExternalServiceValidFor.Patient
                                                                            , -1
                                                                            , ref externalServiceName
                                                                            , ref CountyCode
                                                                            , ref useProxy
                                                                            , ref url_authtoken
                                                                            , ref UrlTable
                                                                            , ref _dsExternalServices
                                                                            , ref testMode);

                // If the instance is not a LANVIVIOExternalService, the cast throws and the catch
                // below handles it.
                LANVIVIOExternalService PTJextService = (LANVIVIOExternalService)ExternalServiceImplemenatation.Instance(ExternalServiceImplemenatation.ExternalServiceTypeID.LANVIVIO4, url_authtoken);

                //Create the list with patients to send
                List<Patient> patientList = new List<Patient>();
                AddPatients(patientList);

                //Send the patients
                SendPatients(PTJextService, patientList, ref _dsExternalServices, ref testMode);
            }
            catch (Exception exc)
            {
                // Failures in settings lookup, row parsing or sending all end here; if AddPatients
                // throws, nothing has been sent, because SendPatients runs only after it.
                HandleError(exc);
            }
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        #region Private Methods

        private static void SendPatients(LANVIVIOExternalService LANVIVIOExtService, List<Patient> patientList,ref DataSet _dsExternalServices, ref bool testMode)
        {
            // With an empty list, no session is requested, nothing is sent and no browser opens.
            if (patientList.Count > 0)
            {
                //First get seassion id 
                string SessionID = LANVIVIOExtService.GetSessionId(patientList[0].RespEmployee, patientList[0].RespBusiness, patientList[0].CostCenter, ref _dsExternalServices, ref testMode);

                //Send patientList
                URL URL = LANVIVIOExtService.SendDataForPatientReport(SessionID, patientList);

                //Open URL in browser
                if (URL != null)
                {
                    ExternalServiceImplemenatation.CreateBrowserWindow(URL);
                }
            }
        }

        private void AddPatients(List<Patient> patients)
        {
            // Builds one Patient per row, in table order.
            foreach (DataRow data in DSPatients.Tables["Patient"].Rows)
            {
                Patient p = new Patient();
                // bool.Parse and DateTime.Parse throw on a DBNull value, because its ToString
                // gives an empty string; the click handler's catch receives that exception.
                p.Active = bool.Parse(data["Active"].ToString());
                p.PatientId = int.Parse(data["PatientId"].ToString());
                p.Adress1 = data["Address1"].ToString();
                p.Adress2 = data["Address2"].ToString();
                p.PostalCode = p.Sex = data["PostalCode"].ToString();
                p.City = data["City"].ToString();
                p.FirstName = data["FirstName"].ToString();
                p.LastName = data["LastName"].ToString();
                p.Sex = data["Sex"].ToString();
                p.SSN = data["SSN"].ToString();
                p.BirthDate = DateTime.Parse(data["BirthDate"].ToString());

                DateTime RegDeceased;
                // An empty or unparsable date fails TryParse, so the Patient keeps the property's
                // default value.
                if (DateTime.TryParse(data["RegDeceased"].ToString(), out RegDeceased))
                {
                    p.RegDeceased = RegDeceased;
                }
                DateTime RegMoved;
                if (DateTime.TryParse(data["RegMoved"].ToString(), out RegMoved))
                {
                    p.RegMoved = RegMoved;
                }
                DateTime RegQuitted;
                if (DateTime.TryParse(data["RegQuitted"].ToString(), out RegQuitted))
                {
                    p.RegQuitted = RegQuitted;
                }

                p.RespBusiness = data["RespBusiness"].ToString();
                p.RespEmployee = data["RespEmployee"].ToString();
                // A null cost center becomes an empty string, so GetSessionId never receives null
                // from this field.
                if (data["CostCenter"] != DBNull.Value)
                {
                    p.CostCenter = data["CostCenter"].ToString();
                }
                else p.CostCenter = "";
                
                patients.Add(p);
            }
        }

        #endregion

    }
}
