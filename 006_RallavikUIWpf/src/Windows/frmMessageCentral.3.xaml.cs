using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.EventArg.OpenView;
using static OPUS.BusinessLogic.Facade;
using OPUS.BusinessLogic.Interfaces;
using OPUS.Data.Main;
using OPUS.UI.Main;
using OPUS.UI.General;
using Rallavik.UI.Wpf.Base;
using OPUS.Global;
using OPUS.DataAccess.Main;
//using OPUS.BusinessLogic.Controllers.Base; (a namespace of another version that stands nowhere; nothing left in this piece uses it)

namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Interaction logic for frmMessageCentral.xaml
    /// </summary>
    public partial class frmMessageCentral : pageBase, ISubscriber
    {
        #region Private functions



    








        #region Status refused, allocated and queued

        private void SetRemittanceStatusRead(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Remittance OPUSmessage =
				(sender as MenuItem).Tag as OPUS.BusinessLogic.Entities.Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.READ, OPUSmessage.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Read");
        }

        private void SetRemittanceStatusQueued(object sender, RoutedEventArgs e)
        {
            try
            {
                OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                          .Tag as
                                                                      OPUS.BusinessLogic.
                                                                          Entities.
                                                                          Remittance;
                OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.QUEUED, OPUSmessage.MessageGUID);
                Refresh();
                AuditRemittanceChangeStatus("Queued");
            }
            catch (Exception ex)
            {

                UserMessage.ShowError(ex.Message);
            }
        }

        private void SetRemittanceStatusAllocated(object sender, RoutedEventArgs e)
        {
            try
            {
                OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                          .Tag as
                                                                      OPUS.BusinessLogic.
                                                                          Entities.
                                                                          Remittance;
                OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.ALLOCATED, OPUSmessage.MessageGUID);
                Refresh();
                AuditRemittanceChangeStatus("Allocated");
            }
            catch (Exception ex)
            {

                UserMessage.ShowError(ex.Message);
             
            }
        }

        /// <summary>
        /// Only these three status handlers catch errors and show them, so a failure here does not
        /// reach the caller.
        /// </summary>
        private void SetRemittanceStatusRefused(object sender, RoutedEventArgs e)
        {
            try
            {
                OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                          .Tag as
                                                                      OPUS.BusinessLogic.
                                                                          Entities.
                                                                          Remittance;
                OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.REFUSED, OPUSmessage.MessageGUID);
                Refresh();
                AuditRemittanceChangeStatus("Refused");
            }
            catch (Exception ex)
            {


                UserMessage.ShowError(ex.Message);
            }
        }

        private void SetRemittanceStatusRemittanceResponseReceived(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                      .Tag as
                                                                  OPUS.BusinessLogic.
                                                                  	Entities.
                                                                  	Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.REMITTANCE_RESPONSE_RECEIVED, OPUSmessage.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Remittance response received");
        }

        private void SetRemittanceStatusWaitingForRemittanceResponse(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                      .Tag as
                                                                  OPUS.BusinessLogic.
                                                                  	Entities.
                                                                  	Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.WAITING_FOR_REMITTANCE_RESPONSE, OPUSmessage.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Waiting for remittance response");
        }

        private void SetRemittanceStatusTreatmentComplete(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                      .Tag as
                                                                  OPUS.BusinessLogic.
                                                                  	Entities.
                                                                  	Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.TREATMENT_COMPLETE, OPUSmessage.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Treatment complete");
        }

        private void SetRemittanceStatusUnderTreatment(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                      .Tag as
                                                                  OPUS.BusinessLogic.
                                                                  	Entities.
                                                                  	Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.UNDER_TREATMENT, OPUSmessage.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Under treatment");
        }

        private void SetRemittanceStatusWaitingForPatientTreatment(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                      .Tag as
                                                                  OPUS.BusinessLogic.
                                                                  	Entities.
                                                                  	Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.WAITING_FOR_PATIENT_TREATMENT, OPUSmessage.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Waiting for therapy reatment");
        }

        private void SetRemittanceStatusWaitingForTherapyPlanning(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                      .Tag as
                                                                  OPUS.BusinessLogic.
                                                                  	Entities.
                                                                  	Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.WAITING_FOR_THERAPY_PLANNING, OPUSmessage.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Waiting for therapy planning");
        }

        private void SetRemittanceStatusUnread(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                      .Tag as
                                                                  OPUS.BusinessLogic.
                                                                  	Entities.
                                                                  	Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.UNREAD, OPUSmessage.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Unread");
        }

        /// <summary>
        /// Unlike the other status handlers, this one writes no audit entry.
        /// </summary>
        private void SetRemittanceStatusRequested(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                      .Tag as
                                                                  OPUS.BusinessLogic.
                                                                  	Entities.
                                                                  	Remittance;
            
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.REQUESTED, OPUSmessage.MessageGUID);

            Refresh();
        }

        #endregion




      








        /// <summary>
        /// Returns {birth date as DateTime.ToString(), digits from index 6 of the given number}.
        /// For HNR and DNR, one digit is first reduced by 4 so that the date part can be read. For
        /// example, DNR "55039012345" becomes "15039012345", while HNR changes index 2 instead. A
        /// patientNumberType other than these three leaves personNo empty, and Substring then
        /// throws.
        /// </summary>
        private string[] GetPatientSSNAndPatinetNoFromXml(string patientNumberType, string patientNumber)
        {
            DateTime SSN = new DateTime();
            string personNo = "";
            switch (patientNumberType)
            {
                case "FNR":
                    personNo = patientNumber;
                    break;
                case "HNR":
                    int temp = int.Parse(patientNumber[2].ToString()) - 4;
                    personNo = patientNumber.Remove(2, 1);
                    personNo = personNo.Insert(2, temp.ToString());
                    break;
                case "DNR":
                    int temp1 = int.Parse(patientNumber[0].ToString()) - 4;
                    personNo = patientNumber.Remove(0, 1);
                    personNo = personNo.Insert(0, temp1.ToString());
                    break;
            }
            // The digits at 6..8 pick the century. For example, with "15039012345" the digits are
            // "123", which is at most 499, so the year is 19xx and the date is "1990-03-15". A
            // value above 499 gives 20xx.
            string numberSecondAndThrid = personNo.Substring(6, 3);
            string dateOfBirth;
            if (int.Parse(numberSecondAndThrid) > 499)
            {
                dateOfBirth = "20";
            }
            else
            {
                dateOfBirth = "19";
            }
            // The string is built in yyyy-MM-dd order from the ddMMyy layout, so DateTime.Parse
            // reads it the same way in any culture.
            dateOfBirth += personNo.Substring(4, 2) + "-";
            dateOfBirth += personNo.Substring(2, 2) + "-";
            dateOfBirth += personNo.Substring(0, 2);

            SSN = DateTime.Parse(dateOfBirth);
            // A null patientNumber would already have failed above, so in practice the first
            // branch is taken. It returns the part after the first six digits, for example
            // "12345".
            if (patientNumber != null)
                personNo = patientNumber.ToString().Substring(6);
            else
                personNo = dateOfBirth.ToString().Substring(6);

            string[] SSNandPatientNo = { SSN.ToString(), personNo };
            return SSNandPatientNo;
        }
        #endregion

        /// <summary>
        /// New dialogues and notes are not tied to a message, so no patient check is made.
        /// </summary>
        private void CreateDialogue(object sender, RoutedEventArgs e)
        {
                MessageBroker.Instance().PostMessage(this, new OpenDialogueEventArgs());
                Refresh();

        }

        private void SetDialogueStatusRead(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Dialogue OPUSmessage = (sender as MenuItem)
																	.Tag as
																OPUS.BusinessLogic.
																	Entities.
																	Dialogue;
            OPUS.BusinessLogic.Facade.Dialogue.SetDialogStatus(
				OPUS.BusinessLogic.Enums.DialogueStatusEnum.READ, OPUSmessage.MessageGUID);
            Refresh();
        }

        /// <summary>
        /// Dialogue status changes skip the patient check and write no audit entry. They need only
        /// the GUID from the menu item's Tag.
        /// </summary>
        private void SetDialogueStatusUnread(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Dialogue OPUSmessage = (sender as MenuItem)
                                                                    .Tag as
                                                                OPUS.BusinessLogic.
                                                                	Entities.
                                                                	Dialogue;
            OPUS.BusinessLogic.Facade.Dialogue.SetDialogStatus(OPUS.BusinessLogic.Enums.DialogueStatusEnum.UNREAD, OPUSmessage.MessageGUID);
            Refresh();
        }

        private void CreateNote(object sender, RoutedEventArgs e)
        {
            MessageBroker.Instance().PostMessage(this, new OpenDialogueEventArgs
                                                           {Type = OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.DIALOGUE_NOTE});
        }
    }
}
