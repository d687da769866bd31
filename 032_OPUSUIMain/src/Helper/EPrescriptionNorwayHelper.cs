/*
 * Holds one set of FM credentials (username, password, HerId) and passes them on each call to
 * ProxyForskrivningsModulAdapter, creating a new adapter per call. Notification counting, patient
 * merging, availability checks and CAVE reads pass the adapter's result back with little change.
 * The patient's products in use are turned into plain text. GetFmPrescriptionAndCaveText joins the
 * prescription lines with the prefixed CAVE text. GetEPrescriptionsInUse shows FM errors to the
 * user itself and reports them to its caller as null, which the text methods turn into "".
 */
using Rallavik.ERecept.Adapters;
using OPUS.BusinessLogic.Entities.Eprescription;
using OPUS.BusinessLogic.Helpers;
using OPUS.UI.General;
using System;
using System.Collections.Generic;
using System.Data;
using System.Text;

namespace OPUS.UI.Main.Helper
{
    public class EPrescriptionNorwayHelper
    {
        private string _fmUsername;
        private string _fmPassword;
        private string _fmHerId;

        public EPrescriptionNorwayHelper(string fmUsername, string fmPassword, string fmHerId)
        {
            _fmUsername = fmUsername;
            _fmPassword = fmPassword;
            _fmHerId = fmHerId;
        }

        /// <summary>
        /// Item1 is the count of patient notifications and Item2 the count of all notifications;
        /// e.g. five notifications, two of them patient ones, give (2, 5). Both stay 0 when the
        /// read does not return AllGood.
        /// </summary>
        public Tuple<int, int> GetNumberOfNotifications()
        {
            ReadNotificationResponse rnr = GetNotifications();

            int numberOfNotifications = 0;
            int numberOfPatientNotifications = 0;
            if (rnr.ReturnCode == EprescriptionErrorCode.AllGood)
            {
                numberOfNotifications = rnr.NotificationList.Count;

                foreach (Notification n in rnr.NotificationList)
                {
                    if (n.IsPatientNotification)
                    {
                        numberOfPatientNotifications++;
                    }
                }
            }

            return new Tuple<int, int>(numberOfPatientNotifications, numberOfNotifications);
        }

        public ReadNotificationResponse GetNotifications()
        {
            ProxyForskrivningsModulAdapter proxy = new ProxyForskrivningsModulAdapter();
            return proxy.LesVarslinger(_fmUsername, _fmPassword, _fmHerId);
        }

        public Response MergePatients(DataRow primaryPatientDataRow, DataRow secondaryPatientDataRow, string responsibleDoctorHprId)
        {
            ProxyForskrivningsModulAdapter proxy = new ProxyForskrivningsModulAdapter();
            return proxy.SlaSammenPasienter(primaryPatientDataRow, secondaryPatientDataRow, responsibleDoctorHprId, _fmUsername, _fmPassword, _fmHerId);
        }

        /// <summary>
        /// Unlike the other calls, this check passes no credentials to the proxy.
        /// </summary>
        public bool IsFMApiAvailable()
        {
            ProxyForskrivningsModulAdapter proxy = new ProxyForskrivningsModulAdapter();
            return proxy.IsFMApiAvailable();
        }
            
        public string GetFmCaveText(DataRow patientRow)
        {
            ProxyForskrivningsModulAdapter proxy = new ProxyForskrivningsModulAdapter();
            ReadCaveResponse rcr = proxy.LesCave(patientRow, _fmUsername, _fmPassword, _fmHerId);
            // A null CAVE response is turned into "" so that callers can compare against the empty
            // string.
            if (rcr == null)
            {
                return "";
            }
            else
            {
                return rcr.GetFullDescription();
            }
        }

        /// <summary>
        /// Expects a non-null response; the limit is 4000 characters of the full description, so
        /// exactly 4000 is not too long.
        /// </summary>
        public bool IsCaveTooLong(ReadCaveResponse response)
        {
            string text = response.GetFullDescription();
            return (text.Length > 4000);
        }

        public ReadCaveResponse ReadCave(DataRow patientRow)
        {
            ProxyForskrivningsModulAdapter proxy = new ProxyForskrivningsModulAdapter();
            return proxy.LesCave(patientRow, _fmUsername, _fmPassword, _fmHerId);
        }

        public string GetFmPrescriptionAndCaveText(DataRow patientRow)
        {
            // Each prescription line already ends in a newline from AppendLine, so the extra
            // newline below leaves a blank line before the CAVE text. E.g. one prescription "X"
            // and CAVE "Y" give "X", newline, newline, "CAVE fra FM: Y".
            string fmPrescriptionText = GetFmPrescriptionText(patientRow);
            string fmCaveText = GetFmCaveText(patientRow);
            if (fmCaveText != "")
            {
                fmCaveText = "CAVE fra FM: " + fmCaveText;
            }
            if ((fmPrescriptionText != "") && (fmCaveText != ""))
            {
                fmPrescriptionText = fmPrescriptionText + Environment.NewLine;
            }

            return (fmPrescriptionText + fmCaveText);
        }

        public List<Prescription> GetEPrescriptionsInUse(DataRow patientRow)
        {
            ProxyForskrivningsModulAdapter proxy = new ProxyForskrivningsModulAdapter();

            bool includeKnownMedicineList = true; //Egenmeldinger osv.
            ReadProductsInUseResponse response = proxy.LesVarerIBruk(patientRow, _fmUsername, _fmPassword, _fmHerId, includeKnownMedicineList);

            if (response.ReturnCode == EprescriptionErrorCode.AllGood)
            {
                // Copies the response's prescriptions into a new list, so the caller's list is
                // separate from the response object.
                List<Prescription> prescriptions = new List<Prescription>();
                foreach (Prescription p in response.Prescriptions)
                {
                    prescriptions.Add(p);
                }   
                return prescriptions;
            }
            else
            {
                // PatientNotSubscribed returns null silently; every other error code is shown to
                // the user first, with the message text built from the code and the username.
                if (response.ReturnCode != EprescriptionErrorCode.PatientNotSubscribed)
                {
                    UserMessage.ShowError(EprescriptionEnumToString.EprescriptionErrorCodeToString(response.ReturnCode, _fmUsername));
                }
        
                return null;
            }
        }

        public string GetFmPrescriptionText(DataRow patientRow)
        {
            List<Prescription> prescriptions = GetEPrescriptionsInUse(patientRow);
            if (prescriptions == null)
            {
                return "";
            }

            StringBuilder sb = new StringBuilder();
            foreach (Prescription p in prescriptions)
            {
                // Line breaks inside an item's text are removed so that each prescription takes
                // exactly one line of the result.
                sb.AppendLine(p.Item.ToString().Replace("\n", "").Replace("\r", ""));
            }
            
            return sb.ToString();
        }
    }
}
