// IRekvisisjonHandler is named by RekvisisjonHandler's declaration: the public members the handler holds.
using System;
using System.Collections.Generic;
using System.IO;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Rekvisisjon.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Rekvisisjon.Interfaces
{
    /// <summary>
    /// Declares the members a requisition handler exposes: message-level properties, sender and
    /// receiver queries, links to an AppRec handler, and paired Get and Add members over each part
    /// of the requisition content. Values come back through out parameters rather than return
    /// values. Members named TargetX or TargetNextX return bool, except TargetServReq, which is
    /// void. The Get and Add members take no element argument, so their signatures do not choose
    /// the element they read or fill.
    /// </summary>
    public interface IRekvisisjonHandler
    {
        void Validate();
        MessageType MessageType { get; }
        MessageVersion MessageVersion { get; }
        string ExternalMessageTypeId { get; }
        /// <summary>
        /// DateOfBirth is nullable while MessageDate at 124 is not, so callers must handle a
        /// missing birth date but always get some message date.
        /// </summary>
        DateTime? DateOfBirth { get; }
        string Personnummer { get; }
        string Fodselsnummer { get; }
        string MessageId { get; }
        string RefToParent { get; }
        string RefToConversation { get; }
        DateTime MessageDate { get; }
        void SenderTopOrg(out string name, out string id, out string typeId);
        /// <summary>
        /// Returns only the two names, with no ids. ReceiverOrgAndDeptWithHER below adds an idDept
        /// out value.
        /// </summary>
        void SenderOrgAndDept(out string nameOrg, out string nameDept);
        void SenderIds(out OrgInst orgInst);
        void SenderPerson(out string name, out string id, out string typeId);
        void ReceiverTopOrg(out string name, out string id, out string typeId);
        void ReceiverOrgAndDeptWithHER(out string nameOrg, out string nameDept, out string idDept);
        /// <summary>
        /// Splits the receiving side into one main OrgInst plus a list of others, whereas SenderIds
        /// gives a single OrgInst.
        /// </summary>
        void RecipientIds(out OrgInst orgInst, out List<OrgInst> others);
        void ReceiverPerson(out string name, out string id, out string typeId);
        /// <summary>
        /// Unlike the void sender and receiver queries above, this returns a bool besides its out
        /// values.
        /// </summary>
        bool Patient( out string name, out DateTime? birthDate);
        void SetAppRecReceiver(IAppRecHandler appRec);
        void SetAppRecSender(IAppRecHandler appRec);
        /// <summary>
        /// All three AppRec members take the same IAppRecHandler. The value set here is read back
        /// through OriginalMsgId.
        /// </summary>
        void SetOriginalMsgId(IAppRecHandler appRec);
        string OriginalMsgId { get; }
        bool CreateAppRec { get; }
        void GetRekvisisjon( out string type, out string MsgVersion, out string MIGversion, out DateTime genDate, out string msgId, out string status);
        /// <summary>
        /// Neither overload takes the type, versions or generation date that GetRekvisisjon
        /// returns. One takes only status, the other msgId and status.
        /// </summary>
        void CreateRekvisisjon(string status);
        void CreateRekvisisjon(string msgId, string status);
        void GetServReq( out string servType, out DateTime? issueDate, out string paymentCat, out string reqComment, out string ack, out string msgDescr, out string id);
        void AddServReqTarget( string servType, DateTime? issueDate, string paymentCat, string reqComment, string ack, string msgDescr, string id );
        void GetPatient( out string basisForHealthServices, out string sex, out DateTime? dateOfBirth, out DateTime? dateOfDeath, out string name, out string idByRequester, out string offId, out string typeOffId);
        void AddPatientTarget( string basisForHealthServices, string sex, DateTime? dateOfBirth, DateTime? dateOfDeath, string name, string idByRequester, string offId, string typeOffId);
        void GetAddress( out string type, out string streetAdr, out string postalCode, out string city, out string county, out string country, out string cityDistr);
        /// <summary>
        /// Takes a cityDistrText that GetAddress has no out parameter for, so a read-then-add copy
        /// cannot carry that text across.
        /// </summary>
        void AddAddress( string type, string streetAdr, string postalCode, string city, string county, string country, string cityDistr, string cityDistrText);
        bool GetNextTeleAddress(out string teleAddress);
        void AddTeleAddress(string teleAddress);
        void GetRequester(out string role);
        void AddRequesterTarget();
        void GetServProvider(out string role);
        void AddServProviderTarget();
        /// <summary>
        /// Reports isInst and isHCProf flags that AddHCPTarget does not take. The Inst and HCProf
        /// parts are added through AddInstTarget and AddHCProfTarget.
        /// </summary>
        void GetHCP(out string medSpeciality, out bool isInst, out bool isHCProf);
        void AddHCPTarget(string medSpeciality);
        void GetInst(out string name, out string id, out string typeId);
        void AddInstTarget(string name, string id, string typeId);
        void GetHCProf( out string type, out string name, out string id, out string typeId);
        void AddHCProfTarget(string type, string name, string id, string typeId);
        void GetDept( out string type, out string name, out string id, out string typeId);
        void AddDeptTarget(string type, string name, string id, string typeId);
        void GetHCPerson(out string name, out string id, out string typeId);
        void AddHCPersonTarget(string name, string id, string typeId);
        bool GetNextAdditionalId(out string id, out string type);
        void AddAdditionalId(string id, string type);
        void GetObservation(out string description, out string comment);
        void AddObservation(string description, string comment);
        bool TargetNextInfItem();
        /// <summary>
        /// hasObservation has no counterpart in AddInfItemTarget; an observation is added
        /// separately through AddObservation.
        /// </summary>
        void GetInfItem( out string type, out DateTime? startDateTime, out DateTime? endDateTime, out DateTime? orgDate, out bool hasObservation);
        void AddInfItemTarget( string type, DateTime? startDateTime, DateTime? endDateTime, DateTime? orgDate);
        bool TargetNextComment();
        void GetComment( out string heading, out string textResultValue);
        void AddCommentTarget(string heading, string textResultValue);
        bool TargetNextCopyDest();
        void GetCopyDest(out string role);
        void AddCopyDestTarget(string role);
        bool GetNextCopyDestRole( out string msgType, out string reqComMethod, out string actComMethod);
        void AddCopyDestRole(string msgType, string reqComMethod, string actComMethod);
        bool TargetNextRefDoc();
        void GetRefDoc( out DateTime? issueDate, out string msgType, out string id, out string mimeType, out string description, out string compression, out string fileReference, out string content);
        /// <summary>
        /// Same values as GetRefDoc, except that content comes as a MemoryStream instead of a
        /// string. AddRefDocStreamTarget mirrors it on the write side.
        /// </summary>
        void GetRefDocStream( out DateTime? issueDate, out string msgType, out string id, out string mimeType, out string description, out string compression, out string fileReference, out MemoryStream content);
        void AddRefDocTarget( DateTime? issueDate, string msgType, string id, string mimeType, string description, string compression, string fileReference, string content);
        void AddRefDocStreamTarget( DateTime? issueDate, string msgType, string id, string mimeType, string description, string compression, string fileReference, MemoryStream content);
        bool TargetNextReasonAsText();
        void GetReasonAsText( out string heading, out string textResultValue);
        void AddReasonAsTextTarget(string heading, string textResultValue);
        /// <summary>
        /// The only Target member returning void, so it gives callers no success flag to test.
        /// </summary>
        void TargetServReq();
        bool TargetPatient();
        bool TargetRequester();
        bool TargetServProvider();
        bool TargetHCP();
        bool TargetInst();
        bool TargetHCProf();
        bool TargetNextDept();
        bool TargetNextHCPerson();
        bool TargetAddress();
        /// <summary>
        /// These members return the Common types MessageInfo, OrganizationIdent and HcpInfo, and id
        /// lists, instead of out parameters.
        /// </summary>
        MessageInfo GetApprecMessageInfo();
        List<OrganizationIdent> GetMyOrganizationIdents();
        HcpInfo GetAppRecReceiverInfo();
        HcpInfo GetAppRecSenderInfo();
        List<HcpInfo> GetAppRecOtherReceiverInfo();
        List<string> GetSenderIdList();
        List<string> GetReceiverIdList();
    }
}
