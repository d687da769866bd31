/*
 * Declares read-only header data: patient identity, parent and conversation references, the
 * message date, and sender and receiver details returned through out parameters.
 */
using System;
using System.Collections.Generic;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Interfaces
{
    public interface IKithMessage : Common.Interfaces.ICompleteMessage
    {
        /// <summary>
        /// Nullable, unlike MessageDate, so a missing birth date surfaces as null.
        /// </summary>
        DateTime? DateOfBirth { get; }
        string Personnummer { get; }
        string Fodselsnummer { get; }
        string RefToParent { get; }
        string RefToConversation { get; }
        DateTime MessageDate { get; }

        void SenderTopOrg(out string name, out string id, out string typeId);
        void SenderOrgAndDept(out string nameOrg, out string nameDept);
        void SenderPerson(out string name, out string id, out string typeId);

        void ReceiverTopOrg(out string name, out string id, out string typeId);
        void ReceiverOrgAndDeptWithHER(out string nameOrg, out string nameDept, out string idDept);
        void ReceiverPerson(out string name, out string id, out string typeId);
        /// <summary>
        /// Returns bool next to its out values; birthDate may be null.
        /// </summary>
        bool Patient(out string name, out DateTime? birthDate);
        void SenderIds(out OrgInst inst);
        void RecipientIds(out OrgInst inst, out List<OrgInst> others);
    }
}
