/*
 * Sends HL7 messages to a Sectra PACS for the active customer. OpenRequest shows a request dialog,
 * gives the request a new accession number, saves it, then builds and sends an order message with
 * a journal record and an audit entry. SendSectraPatientUpdateMessage asks the HL7 controller
 * which patient message is due and sends a merge, an update, or both. All sends share one
 * HL7Controller and follow one sequence: set patient and business data, save an initial record,
 * build and store the message, send it, store the status, then audit.
 */
using OPUS.BusinessLogic.Controllers;
using OPUS.Data.Main;
using OPUS.DataAccess.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using System;
using System.Windows.Forms;


namespace OPUS.UI.Main.Helper
{
    using User = OPUS.Data.Main.User;
	public class RadiographicRequest
	{
		private OpusGlobal _opusGlobal = OpusGlobal.Instance();
        /// <summary>
        /// Created only in OpenRequest, so GetNewAccessionNumber and SaveExamRequest depend on
        /// being called after it is set.
        /// </summary>
        private RadiographicRequestModifier _modifier;
		private HL7Controller _controller = new HL7Controller(OpusGlobal.Instance().LoginInfo);

        public void OpenRequest()
        {
            frmRadiographicRequest request = new frmRadiographicRequest();
            request.ShowDialog();

            // A null ExamRequest after the dialog closes means nothing is saved or sent.
            if (request.ExamRequest != null)
            {
                _modifier = new RadiographicRequestModifier();
                _modifier.LoginInfo = _opusGlobal.LoginInfo;

                RadiographicRequestData examRequest = request.ExamRequest;
                // The accession number is set before saving so the stored record and the order
                // message carry the same number; the saved Id is later tied to the journal record.
                examRequest.AccessionNumber = GetNewAccessionNumber();
                examRequest.Id = SaveExamRequest(examRequest);

                SendOrderMessage(examRequest);
            }
        }

        public bool IsSectraPacsServiceOK()
        {
            // True only when both the server and port values are non-blank.
            return !string.IsNullOrWhiteSpace(_controller.SectraServer) && !string.IsNullOrWhiteSpace(_controller.SectraPort);
        }

        public bool IsSectraPacsAccessionNumberOK()
        {
            OpusSetting opusSetting = new OpusSetting(false);
            // All three settings must be non-blank for the result to be true.
            string sectraPacsFacility = System.Convert.ToString(opusSetting.GetSetting(14000, 1));
            string sectraPacsApplication = System.Convert.ToString(opusSetting.GetSetting(14000, 2));
            string sectraSendingApplication = System.Convert.ToString(opusSetting.GetSetting(14000, 3));
            return !(String.IsNullOrWhiteSpace(sectraPacsFacility) ||
                     String.IsNullOrWhiteSpace(sectraPacsApplication) ||
                     String.IsNullOrWhiteSpace(sectraSendingApplication));
        }

        public void SendSectraPatientUpdateMessage()
        {
            string priorSSN = "";
            HL7Controller.HL7MessageType patientMessageToSend = GetMessageToSend(ref priorSSN);

            // An OrderMessage result leads to no patient message here.
            if (patientMessageToSend == HL7Controller.HL7MessageType.OrderMessage)
            {
                return;
            }
            
            if (patientMessageToSend == HL7Controller.HL7MessageType.MergePatient)
            {
                SendMergePatient(priorSSN);
                // After the merge the controller is asked again with the same priorSSN, and an
                // update is sent only if one is then due.
                patientMessageToSend = GetMessageToSend(ref priorSSN);

                if (patientMessageToSend == HL7Controller.HL7MessageType.UpdatePatient)
                {
                    SendUpdatePatient();
                }
            }
            else if (patientMessageToSend == HL7Controller.HL7MessageType.UpdatePatient)
            {
                SendUpdatePatient();
            }
        }

		private string GetNewAccessionNumber()
		{
			return _modifier.GetNewAccessionNumber();
		}

        private int SaveExamRequest(RadiographicRequestData examRequest)
        {
            return _modifier.SaveRadiographicRequest(examRequest.ActorId, examRequest.ExamOBR4Field_1, examRequest.ExamOBR4Field_2, examRequest.ExamDescription,
                examRequest.DicomModality, examRequest.ModalityCode, examRequest.ModalityDescription, examRequest.Sheduled, examRequest.AccessionNumber);
        }

		/// <summary>
		/// Passes the active customer's identity fields; the controller may fill priorSSN, which
		/// SendMergePatient later uses.
		/// </summary>
		private HL7Controller.HL7MessageType GetMessageToSend(ref string priorSSN)
		{
			return _controller.GetMessageTypeToSend(
				_opusGlobal.ActiveCustomer.ActorID,
				_opusGlobal.ActiveCustomer.FirstName,
				_opusGlobal.ActiveCustomer.LastName,
				_opusGlobal.ActiveCustomer.BirthDate,
				_opusGlobal.ActiveCustomer.DisplayedPersonalNo,
                _opusGlobal.ActiveCustomer.Sex,
				ref priorSSN);
		}

        /// <summary>
        /// Unlike the patient messages, the order path also sets user data and business/employee
        /// IDs and writes a journal record.
        /// </summary>
        private void SendOrderMessage(RadiographicRequestData examRequest)
        {
            Customer customer = _opusGlobal.ActiveCustomer;
            User user = _opusGlobal.ActiveUser;

            _controller.SetPatientData(customer.ActorID, customer.FirstName, customer.LastName, customer.BirthDate, customer.DisplayedPersonalNo, customer.Sex);
            _controller.SetUserData(user.UserID, user.FullName);
            _controller.SetOpusData(_opusGlobal.ActiveBusiness.CompanyName, Application.ProductName, Application.ProductVersion);
            _controller.StalsaNixData(_opusGlobal.ActiveBusiness.BLID, _opusGlobal.ActiveEmployee.ELID);
            _controller.SaveInitialRecord();

            DateTime shedulingTime = examRequest.Sheduled;
            string journalText = String.Format(Properties.Resources.frmRadiographicRequest_JournalText, shedulingTime.ToShortDateString(), shedulingTime.ToShortTimeString(),
                examRequest.ExamDescription, examRequest.ModalityDescription);
            // The journal entry is first saved with the cannot-deliver suffix and only overwritten
            // when the send reports delivery or a data mismatch.
            string journalTextFailed = journalText + " (" + Properties.Resources.frmRadiographicRequest_CannotDeliverMessage + ")";

            string orderMessage = _controller.GetOrderMessage(
                DateTime.Now,
                examRequest.UniversalServiceId,
                examRequest.AccessionNumber,
                examRequest.ExamOBR4Field_2,
                examRequest.ModalityCode,
                examRequest.DicomModality,
                shedulingTime
            );

            _controller.SaveMessage(HL7Controller.HL7MessageType.OrderMessage, orderMessage);
            // Saving the journal record before sending means a failed send still leaves an entry
            // carrying the failure text.
            int journalRecordID = _controller.SaveInitialJournalRecord(HL7Controller.HL7MessageType.OrderMessage, journalTextFailed, examRequest.Id);

            int hl7Status = _controller.SendMessage(orderMessage);
            _controller.UpdateInitialRecord(hl7Status);

            //Delivered
            if (hl7Status == 1)
            {
                _controller.UpdateJournalRecord(journalRecordID, journalText);
            }
                //Patient data  mismatch
            else if (hl7Status == 3)
            {
                string mismatchJournalText = journalText + " (" + Properties.Resources.frmRadiographicRequest_PatientDataMismatch + ")";
                _controller.UpdateJournalRecord(journalRecordID, mismatchJournalText);
            }

            // The audit entry is written whatever status the send returned.
            _opusGlobal.AuditAddRecord(null, new OpusAuditEventArgs(AuditEvent.HL7OrderMessage, AuditSeverity.Information, AuditType.Auto
                , "HL Order message, ORM^O01"));
        }

        /// <summary>
        /// Sets only patient and business data, with no user data or journal record, then sends and
        /// audits as the order path does.
        /// </summary>
        private void SendUpdatePatient()
        {
            Customer customer = _opusGlobal.ActiveCustomer;
            _controller.SetPatientData(customer.ActorID, customer.FirstName, customer.LastName, customer.BirthDate, customer.DisplayedPersonalNo, customer.Sex);
            _controller.SetOpusData(_opusGlobal.ActiveBusiness.CompanyName, Application.ProductName, Application.ProductVersion);
            _controller.SaveInitialRecord();

            string updatePatientMessage = _controller.GetUpdatePatientMessage();
            _controller.SaveMessage(HL7Controller.HL7MessageType.UpdatePatient, updatePatientMessage);

            int hl7Status = _controller.SendMessage(updatePatientMessage);
            _controller.UpdateInitialRecord(hl7Status);

            _opusGlobal.AuditAddRecord(null, new OpusAuditEventArgs(AuditEvent.HL7UpdatePatient, AuditSeverity.Information, AuditType.Auto
                , "HL7 Update patient information, ADT^A08"));
        }

        private void SendMergePatient(string priorSSN)
        {
            Customer customer = _opusGlobal.ActiveCustomer;
            _controller.SetPatientData(customer.ActorID, customer.FirstName, customer.LastName, customer.BirthDate, customer.DisplayedPersonalNo, customer.Sex);
            _controller.SetOpusData(_opusGlobal.ActiveBusiness.CompanyName, Application.ProductName, Application.ProductVersion);
            _controller.SaveInitialRecord();

            // The prior SSN from GetMessageToSend is passed into the merge message.
            string mergePatientMessage = _controller.GetMergePatientMessage(priorSSN);
            _controller.SaveMessage(HL7Controller.HL7MessageType.MergePatient, mergePatientMessage);

            int hl7Status = _controller.SendMessage(mergePatientMessage);
            _controller.UpdateInitialRecord(hl7Status);

            _opusGlobal.AuditAddRecord(null, new OpusAuditEventArgs(AuditEvent.HL7MergePatient, AuditSeverity.Information, AuditType.Auto
                , "HL7 Merge patient, ADT^A40"));
        }
    }
}
