/*
 * Holds the header data of an outgoing message: the main receiver, the copy recipients, the sender
 * and the attachments. The parameterless constructor only creates the three collections. The
 * Dialogue and RemittanceInfo constructors copy the receiver into flat properties and into one
 * MessageRecipients entry, rebuild each copy recipient as a new MessageRecipients, fill the sender
 * fields, and build AddressToName last from receiver values set earlier. The attachment collection
 * is assigned from the source object, so the header and the source share the same collection
 * instance.
 */
using OPUS.BusinessLogic.Enums;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;

namespace OPUS.BusinessLogic.Entities
{
    public class MessageHeaderInfo
    {
        /// <summary>
        /// Built by concatenation in the copying constructors, starting from null; see the example
        /// where it is assembled.
        /// </summary>
        public string AddressToName { get; set; }
        public string AddressFrom { get; set; }

        /// <summary>
        /// No constructor here sets this list, so it stays null until a caller assigns it; the
        /// constructors fill ListOfAttachements instead.
        /// </summary>
        public List<AttachedFile> Attachments { get; set; }

        #region Sending info
        /// <summary>
        /// No constructor sets this, so it keeps the enum's default value unless assigned.
        /// </summary>
        public MessageSendModeEnum MessageSendMode { get; set; }

        #region Reciver info
        /// <summary>
        /// The copying constructors put at most one entry here, describing the main receiver; copy
        /// recipients go into MessageCopyRecipients.
        /// </summary>
        public ObservableCollection<MessageRecipients> MessageOriginalRecipients { get; set; }
        public ObservableCollection<MessageRecipients> MessageCopyRecipients { get; set; }
        public ObservableCollection<Attachements> ListOfAttachements { get; set; }

        //Hoved mottaker
        public string ReceiverOrganisationName { get; set; }
        public string ReceiverOrganisationNumber { get; set; }
        public string ReceiverOrganisationHerId { get; set; }
        public string ReceiverOrganisationTypeId { get; set; }
        public string ReceiverDepartmentName { get; set; }
        public string ReceiverTreaterName { get; set; }
        public string ReceiverTreaterTitle { get; set; }
        public string ReceiverTreaterEmployeeNumber { get; set; }
        public string ReceiverTreaterHerId { get; set; }
        public string ReceiverTreaterTypeId { get; set; }

        //Kopi mottaker
        public string CopyReciverTreaterHerId { get; set; }
        public string CopyReciverHerId { get; set; }
        public string CopyRecieverTreaterName { get; set; }
        public string CopyReciverOrganisationName { get; set; }
        public string CopyReciverOrganisationNumber { get; set; }
        public string CopyReciverDepartmentName { get; set; }

        #endregion
        #endregion

        #region Sender info

        public string SenderOrganisationName { get; set; }
        public string SenderOrganisationNumber { get; set; }
		public string SenderOrganisationHerId { get; set; }
		public string SenderOrganisationTypeId { get; set; }
		public string SenderDepartmentName { get; set; }
        public string SenderTreaterName { get; set; }
        public string SenderTreaterTitle { get; set; }
        public string SenderEmployeeNumber { get; set; }
        public string SenderTreaterHerId { get; set; }
        public string SenederTreaterTypeId { get; set; }
		#endregion 

        /// <summary>
        /// Creates the three collections so callers can add to them without null checks; every
        /// string property stays null.
        /// </summary>
        public MessageHeaderInfo()
        {
            MessageOriginalRecipients = new ObservableCollection<MessageRecipients>();
            MessageCopyRecipients = new ObservableCollection<MessageRecipients>();
            ListOfAttachements = new ObservableCollection<Attachements>();
        }

        /// <summary>
        /// Throws NullReferenceException if dialogue or dialogue.Sender is null, since both are
        /// dereferenced without checks. ReceiverTreaterTitle is never set here.
        /// </summary>
        public MessageHeaderInfo(Dialogue dialogue)
        {
            #region Forsender data
            ReceiverDepartmentName = dialogue.ReceiverDepartmentName;
            ReceiverOrganisationHerId = dialogue.ReceiverInstNumber;
            ReceiverOrganisationName = dialogue.ReceiverInstName;
            ReceiverOrganisationNumber = dialogue.ReceiverInstNumber;
            ReceiverOrganisationTypeId = "ENH";
            ReceiverTreaterName = dialogue.ReceiverTreaterName;
            ReceiverTreaterHerId = dialogue.ReceiverTreaterId;
            ReceiverTreaterTypeId = dialogue.ReceiverTreaterTypeId;

            // Only the null check on dialogue.MessageOriginalRecipients matters; its contents are
            // not read, and one entry is built from the flat receiver fields instead.
            MessageOriginalRecipients = new ObservableCollection<MessageRecipients>();
            if (dialogue.MessageOriginalRecipients != null)
            {
                // A receiver with a null or empty institution number adds no entry, so
                // MessageOriginalRecipients can end up empty.
                if (!string.IsNullOrEmpty(dialogue.ReceiverInstNumber))
                {
                    MessageRecipients rec = new MessageRecipients();

                    rec.InstOrgNo = dialogue.ReceiverInstNumber;
                    rec.InstName = dialogue.ReceiverInstName;
                    rec.DepartmentName = dialogue.ReceiverDepartmentName;
                    rec.DepartmentId = dialogue.ReceiverDepartmentHerId;
                    rec.DepartmentTypeId = dialogue.ReceiverDepartmentTypeId;
                    rec.InstTypeId = "Enh";

                    // Only a null treater name triggers the fallback, not an empty one; e.g.
                    // institution "Clinic" and department "Ward 3" give "Clinic, Ward 3".
                    rec.PersonName = (dialogue.ReceiverTreaterName == null ? dialogue.ReceiverInstName + ", " + dialogue.ReceiverDepartmentName : dialogue.ReceiverTreaterName);
                    rec.PersonId = dialogue.ReceiverTreaterId;
                    rec.PersonTypeId = dialogue.ReceiverTreaterTypeId;
                    rec.IsService = dialogue.ReceiverIsService;
                    // Service fields are copied only for a service receiver; otherwise they keep
                    // their defaults.
                    if (rec.IsService)
                    {
                        rec.ServiceHerIdNumber = dialogue.ReceiverServiceHerIdNumber;
                        rec.ServiceName = dialogue.ReceiverServiceName;
                    }
                    MessageOriginalRecipients.Add(rec);
                }
            }
            // If the dialogue has no copy list, MessageCopyRecipients stays null here, unlike in
            // the other two constructors.
            if (dialogue.MessageCopyRecipients != null)
            {
                MessageCopyRecipients = new ObservableCollection<MessageRecipients>();
                foreach (var copyreceiver in dialogue.MessageCopyRecipients)
                {
                    // A new object is created for each copy recipient, so later changes to these
                    // entries do not affect dialogue's list.
                    MessageCopyRecipients.Add(new MessageRecipients()
                    {
                        DepartmentActorId = copyreceiver.DepartmentActorId,
                        DepartmentId = copyreceiver.DepartmentId,
                        DepartmentName = copyreceiver.DepartmentName,
                        DepartmentOrgNo = copyreceiver.DepartmentOrgNo,
                        DepartmentTypeId = copyreceiver.DepartmentTypeId,
                        InstName = copyreceiver.InstName,
                        InstOrgNo = copyreceiver.InstOrgNo,
                        InstTypeId = copyreceiver.InstTypeId,
                        InstActorId = copyreceiver.InstActorId,
                        MessageSendMode = copyreceiver.MessageSendMode,
                        PersonHerId = copyreceiver.PersonHerId,
                        PersonId = copyreceiver.PersonId,
                        PersonName = copyreceiver.PersonName,
                        PersonTitle = copyreceiver.PersonTitle,
                        PersonTypeId = copyreceiver.PersonTypeId,
                        EmployeeNumber = copyreceiver.EmployeeNumber
                    });
                }
            }
            #endregion
            #region Sender data
            // Organisation type is a fixed literal; the sender's department and HerId are not
            // taken from the dialogue.
            SenderOrganisationName = dialogue.Sender.InstName;
            SenderOrganisationNumber = dialogue.Sender.InstOrgNo;
            SenderOrganisationTypeId = "ENH";
            SenderTreaterHerId = dialogue.Sender.PersonHerId;
            SenderTreaterName = dialogue.Sender.PersonName;
            SenederTreaterTypeId = dialogue.Sender.PersonTypeId;
            #endregion

            // C# treats null strings as empty in concatenation, so missing parts leave extra
            // spaces; e.g. "Clinic", null title and "Hansen" give "Clinic  Hansen ". The title is
            // never set in this constructor, so the result always has that double space.
            AddressToName = AddressToName + ReceiverOrganisationName + " ";
            AddressToName = AddressToName + ReceiverTreaterTitle + " ";
            AddressToName = AddressToName + ReceiverTreaterName + " ";

            // Reuses the dialogue's collection rather than copying it, so adding or removing
            // attachments on either side shows on both.
            if (dialogue.ListOfAttachements != null)
                ListOfAttachements = dialogue.ListOfAttachements;
            else
                ListOfAttachements = new ObservableCollection<Attachements>();

        }

        /// <summary>
        /// Constructor used for creating MessageHeaderInfo
        /// by getting parameters from RemittanceInfo
        /// </summary>
        /// <param name="remInfo"></param>
        public MessageHeaderInfo(RemittanceInfo remInfo)
        {
            #region Reciver data
            // The institution number fills both ReceiverOrganisationHerId and
            // ReceiverOrganisationNumber.
            ReceiverDepartmentName = remInfo.ReciverDepartmentName;
            ReceiverOrganisationHerId = remInfo.ReciverInstNumber;
            ReceiverOrganisationName = remInfo.ReciverInstName;
            ReceiverOrganisationNumber = remInfo.ReciverInstNumber;
            ReceiverOrganisationTypeId = "ENH";

            ReceiverTreaterName = remInfo.ReceiverTreaterName;
            ReceiverTreaterHerId = remInfo.ReceiverTreaterId;
            ReceiverTreaterTypeId = remInfo.ReceiverTreaterTypeId;

            ReceiverTreaterTitle = remInfo.RecieverTreaterTitle;
            ReceiverTreaterEmployeeNumber = remInfo.RecieverTreaterEmployeeNumber;

            // Unlike the Dialogue constructor, this one always adds exactly one receiver entry,
            // even when the remittance fields are null or empty.
            MessageOriginalRecipients = new ObservableCollection<MessageRecipients>();
            MessageRecipients rec = new MessageRecipients();
            rec.InstOrgNo = remInfo.ReciverInstNumber;
            rec.InstName = remInfo.ReciverInstName;
            rec.DepartmentName = remInfo.ReciverDepartmentName;
            rec.DepartmentId = remInfo.ReciverDepartmentHerId;
            rec.DepartmentTypeId = remInfo.ReceiverDepartmentTypeId;
            rec.DepartmentActorId = remInfo.ReceiverDepartmentActorID;
            rec.InstActorId = remInfo.InstActorId;
            rec.InstTypeId = "Enh";
            rec.PersonName = remInfo.ReceiverTreaterName;
            rec.PersonId = remInfo.ReceiverTreaterId;
            rec.PersonHerId = remInfo.ReceiverTreaterId;
            rec.PersonTypeId = remInfo.ReceiverTreaterTypeId;
            rec.EmployeeNumber = remInfo.RecieverTreaterEmployeeNumber;
            rec.PersonTitle = remInfo.RecieverTreaterTitle;

            rec.IsService = remInfo.ReceiverIsService;
            // For a service receiver the department HerId goes into DepartmentOrgNo and
            // DepartmentActorId keeps ReceiverDepartmentActorID; otherwise the department HerId
            // replaces the actor id assigned above.
            if (rec.IsService)
            {
                rec.DepartmentOrgNo = remInfo.ReciverDepartmentHerId;
                rec.ServiceName = remInfo.ReceiverServiceName;
                rec.ServiceHerIdNumber = remInfo.ReceiverServiceHerIdNumber;
            }
            else
            {
                rec.DepartmentActorId = remInfo.ReciverDepartmentHerId;
            }

            MessageOriginalRecipients.Add(rec);
            // Shares the remittance's attachment collection by reference; a new empty one is
            // created only when that is null.
            if (remInfo.ListOfAttachements != null)
                ListOfAttachements = remInfo.ListOfAttachements;
            else
                ListOfAttachements = new ObservableCollection<Attachements>();
            // As in the Dialogue constructor, a null copy list leaves MessageCopyRecipients null.
            // PersonHerId, PersonTitle and EmployeeNumber are not carried over here, although the
            // Dialogue constructor copies them.
            if (remInfo.CopyRecipients != null)
            {
                MessageCopyRecipients = new ObservableCollection<MessageRecipients>();
                foreach (MessageRecipients copyRec in remInfo.CopyRecipients)
                {
                    // PersonActorId is copied here but not in the Dialogue constructor.
                    var cpRec = new MessageRecipients()
                    {
                        InstName = copyRec.InstName,
                        InstOrgNo = copyRec.InstOrgNo,
                        DepartmentId = copyRec.DepartmentId,
                        DepartmentName = copyRec.DepartmentName,
                        DepartmentTypeId = copyRec.DepartmentTypeId,
                        PersonName = copyRec.PersonName,
                        DepartmentActorId = copyRec.DepartmentActorId,
                        InstActorId = copyRec.InstActorId,
                        PersonActorId = copyRec.PersonActorId,
                        PersonId = copyRec.PersonId,
                        PersonTypeId = copyRec.PersonTypeId,
                        MessageSendMode = copyRec.MessageSendMode
                    };
                    // A copy recipient with no DepartmentTypeId is not treated as a service.
                    // The match is case-insensitive on "HER". The actor id is then tested
                    // as a service HerId.
                    if ((cpRec.DepartmentTypeId ?? "").ToUpper() == "HER" && Helpers.TbaHelper.IsServiceHerId(cpRec.DepartmentActorId))
                    {
                        // The fields are rearranged so the institution becomes the department and
                        // the department becomes the service. E.g. InstName "A", InstOrgNo "1",
                        // DepartmentName "B" gives DepartmentName "A", DepartmentOrgNo "1",
                        // ServiceName "B", with the institution fields set to empty strings, not
                        // null.
                        cpRec.IsService = true;
                        cpRec.DepartmentName = copyRec.InstName;
                        cpRec.DepartmentOrgNo = copyRec.InstOrgNo;
                        cpRec.ServiceName = copyRec.DepartmentName;
                        // The actor id is already known to be a service HerId, because the if
                        // condition tested it.
                        cpRec.ServiceHerIdNumber = cpRec.DepartmentActorId;
                        cpRec.InstOrgNo = "";
                        cpRec.InstName = "";
                    }
                    // Non-service copy recipients are added with the fields copied above,
                    // unchanged.
                    MessageCopyRecipients.Add(cpRec);
                }
            }
            #endregion
            #region Sender data
            // Sender organisation data comes from the remittance's own institution and department
            // fields, and the sender treater from the referring treater fields.
            SenderDepartmentName = remInfo.DepartmentName;
            SenderOrganisationHerId = remInfo.DepartmentHerId;
            SenderOrganisationName = remInfo.InstName;
            SenderOrganisationNumber = remInfo.InstNumber;
            SenderOrganisationTypeId = "ENH";
            SenderTreaterHerId = remInfo.ReferringTreaterHerId;
            SenderTreaterName = remInfo.ReferringTreaterName;
            SenederTreaterTypeId = remInfo.ReferringTreaterTypeId;
            SenderEmployeeNumber = remInfo.ReferringTreaterEmployeeNumber;
            SenderTreaterTitle = remInfo.ReferringTreaterTitle;
            #endregion
            // Same assembly as in the Dialogue constructor, but ReceiverTreaterTitle is set here,
            // so with a title "Dr" the result is "Clinic Dr Hansen ".
            AddressToName = AddressToName + ReceiverOrganisationName + " ";
            AddressToName = AddressToName + ReceiverTreaterTitle + " ";
            AddressToName = AddressToName + ReceiverTreaterName + " ";
        }
    }
}
