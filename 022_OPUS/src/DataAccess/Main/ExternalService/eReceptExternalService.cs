/*
 * Client for the Alfa e-recept web service. It forwards prescription, patient and login calls
 * through one WCF proxy and passes a ticket built from the application's sender ids with every
 * call except GetValidationErrors. The constructor sets up the proxy credentials and an optional
 * endpoint override; Dispose closes the proxy. GetPrescriptionBySessionGuid also turns the
 * prescription XML returned by the service into a list of PrescriptionItem objects. GetStatusURL
 * builds on LoginHealthCareAgent.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using OPUS.DataAccess.Main.ExternalService;
using OPUS.BusinessLogic.Properties;
using System.ServiceModel;
using System.Xml.Linq;
using OPUS.BusinessLogic.ServiceAlfaErecept;

namespace OPUS.DataAccess.Main.ExternalService
{
    public class EreceptExternalService: OPUS.DataAccess.Main.ExternalService.ExternalService, IDisposable
    {
        /// <summary>
        /// Proxy created once in the constructor and shared by every call until Dispose closes it.
        /// </summary>
        ServiceAlfaEreceptClient proxy;
        /// <summary>
        /// Built once from application settings and passed as the first argument of most service
        /// calls.
        /// </summary>
        Ticket ticket;

        /// <summary>
        /// Sets the username and password on the proxy. A null or empty url keeps the endpoint
        /// address from the client configuration; any other url replaces it.
        /// </summary>
        public EreceptExternalService(String url, string username, string password)
        {

            this.proxy = new BusinessLogic.ServiceAlfaErecept.ServiceAlfaEreceptClient();

            this.proxy.ClientCredentials.UserName.UserName = username;
            this.proxy.ClientCredentials.UserName.Password = password;
            if (!string.IsNullOrEmpty(url))
            {
                proxy.Endpoint.Address = new EndpointAddress(url);
            }

            this.ticket = new Ticket
            {
                Sender = Settings.Default.AlfaEreceptSenderID,
                SubSender = Settings.Default.AlfaEreceptSubSenderID

                
            };
        }

        public void Dispose()
        {
            if (this.proxy != null)
                this.proxy.Close();
        }

        public override string Name
        {

            get { return "E-Recept Service"; }
        }

        public List<OPUS.BusinessLogic.ServiceAlfaErecept.PrescriptionSet> GetPrescriptions(int historydays)
        {

            return proxy.GetPrescriptions(this.ticket, historydays);
        }

        public List<PrescriptionSet> GetPrescriptionsByHealthCareAgent(HealthCareAgent healtCareAgent, int historydays)
        {
            return proxy.GetPrescriptionsByHealthCareAgent(this.ticket, healtCareAgent, historydays);
        }

        public List<PrescriptionItem> GetPrescriptionBySessionGuid(Guid sessionGUID)
        {
            // Returns an empty list when the service returns no set or the set has no Prescription
            // XML.
            PrescriptionSet pSet = proxy.GetPrescriptionBySessionGuid(this.ticket, sessionGUID);

            List<PrescriptionItem> items = new List<PrescriptionItem>();

            if (pSet != null)
            {
                if (pSet.Prescription != null)
                {
                    try
                    {
                        // Each PrescriptionItemDetails element under
                        // NewPrescriptionMessage/PrescriptionSet becomes one item. Any missing
                        // element along the paths below causes a NullReferenceException, and a
                        // non-integer repeat number makes Int32.Parse throw; both are wrapped with
                        // the original as the inner exception.
                        List<XElement> pis = pSet.Prescription.Element("NewPrescriptionMessage")
                                                               .Element("PrescriptionSet")
                                                               .Elements("PrescriptionItemDetails").ToList();
                        foreach (XElement pi in pis)
                        {
                            PrescriptionItem qItem = new PrescriptionItem();

                            qItem.CareCoverageType = GetCareCoverageType(pi.Element("PaymentDetails")
                                                                           .Element("PaymentConditions")
                                                                           .Element("CareCoverageType").Value);
                            qItem.DispensingRepeatNumber = Int32.Parse(pi.Element("PrescribedMedicinalProduct")
                                                                         .Element("RepeatDispensingInstructions")
                                                                         .Element("DispensingRepeatNumber").Value);
                            // The id type, substitution flags, time unit and time value are fixed
                            // defaults and are not read from the XML.
                            qItem.IdType = IdType.NVN;
                            qItem.NumberOfPackages = pi.Element("PrescribedMedicinalProduct").Element("MedicinalProduct").Element("Package").Element("NumberOfPackages").Value;
                            // Joins four element values as "a, b, c d": comma-separated, with the
                            // last two separated by a space.
                            qItem.ProductId = pi.Element("Pnmn").Value + ", "
                                              + pi.Element("Forpstl").Value + ", "
                                              + pi.Element("Strnum").Value + " "
                                              + pi.Element("Strenh").Value;
                            qItem.SubstitutionTypeEby = false;
                            qItem.SubstitutionTypePro = false;
                            qItem.TimeUnit = TimeUnit.Dg;
                            qItem.TimeValue = 0;
                            qItem.UnstructuredDosageAdmin = pi.Element("PrescribedMedicinalProduct")
                                                              .Element("InstructionsForUse")
                                                              .Element("UnstructuredInstructionsForUse")
                                                              .Element("UnstructuredDosageAdmin").Value;

                            items.Add(qItem);
                        }
                    }
                    catch (Exception ex)
                    {
                        throw new Exception("Ett fel inträffade i Opus när xml från Alfa e-recept skulle bearbetas!\n(felkod 183)", ex);
                    }
                }
            }

            return items;
        }

        /// <summary>
        /// Matches without regard to case, so "R" gives R and "u" gives U. Any other value, such as
        /// "x", falls back to U. A null string throws before the switch.
        /// </summary>
        private CareCoverageType GetCareCoverageType(string s)
        {
            switch (s.ToLower())
            {
                case "u": return CareCoverageType.U;
                case "r": return CareCoverageType.R;
            }
            return CareCoverageType.U;
        }

        public string LoginHealthCareAgent(HealthCareAgent healthCareAgent)
        {
            return proxy.LoginHealthCareAgent(this.ticket, healthCareAgent);
        }

        public string AddPatient(HealthCareAgent healtCareAgent, Patient patient)
        {
            return proxy.AddPatient(this.ticket, healtCareAgent, patient);
        }

        public string AddPatientAndPrescriptionSet(HealthCareAgent healtCareAgent, Patient patient, PrescriptionSet prescriptionSet)
        {
            return proxy.AddPatientAndPrescriptionSet(this.ticket, healtCareAgent, patient, prescriptionSet);
        }

        /// <summary>
        /// The only call made without the ticket.
        /// </summary>
        public List<ValidationError> GetValidationErrors()
        {
            return proxy.GetValidationErrors();
        }

        /// <summary>
        /// Throws when the agent is null. Otherwise it logs the agent in and appends
        /// "&amp;targetpage=01" to a non-empty returned URL; a null or empty result is returned
        /// unchanged.
        /// </summary>
        public string GetStatusURL(HealthCareAgent healthCareAgent)
        {
            if (healthCareAgent == null)
            {
                throw new Exception("Health Care agent is null");
            }

            String statusURL = this.LoginHealthCareAgent(healthCareAgent);
            if (statusURL != null && statusURL.Length > 0)
            {
                statusURL = statusURL + "&targetpage=01";
            }
            return statusURL;
        }

    }

}
