/*
 * Contract for reading and writing an application receipt through a cursor. The Target* methods
 * move onto the sender, the receiver, an institution, a professional, a department or a person.
 * Add* writes at that position, Get* and GetNext* read from it, and StepOut climbs back up.
 * Errors, tele addresses and additional ids can repeat, so they are read with bool-returning
 * GetNext* methods. The handler is also an IKithMessage and an ICompleteMessage, so the same
 * object carries the message id and serializes.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Interfaces
{
	using System;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Interfaces;

	public interface IAppRecHandler : IKithMessage, ICompleteMessage
	{
		bool UseRecipientForApprec { get; set; }

		void StepOut();

		/// <summary>
		/// The two AddAppRec overloads differ only in status: this one takes the
		/// AppRecCommon.AppRecStatus enum, and the one below takes a string.
		/// </summary>
		void AddAppRec(string softwareName, string softwareVersion, DateTime genDate, AppRecCommon.AppRecStatus status, bool isCopyRecipient);
		AppRecCommon.Status GetStatus(out string error);
		/// <summary>
		/// GetAppRec hands back status as a string even when it was added through the enum
		/// overload, along with the message type, MIG version, software and generation date.
		/// </summary>
		void GetAppRec(out string msgType, out string MIGVersion, out string softwareName, out string softwareVersion, out DateTime genDate, out string id, out string status);
		void AddAppRec(string softwareName, string softwareVersion, DateTime genDate, string status, bool isCopyRecipient);

		void GetOriginalMsgId(out string msgType, out DateTime issueDate, out string id);
		void AddOriginalMsgId(string msgType, DateTime issueDate, string id);

		bool GetNextError(out string error, out string errorKodeverk);
		/// <summary>
		/// This overload also returns errorDN, which the two-argument AddError has no parameter
		/// for.
		/// </summary>
		bool GetNextError(out string error, out string errorKodeverk, out string errorDN);
		void AddError(string error, string errorKodeverk);

		void GetHCP(out string medSpeciality, out bool inst, out bool hcProf);
		void AddSender(string medSpeciality);
		void AddReceiver(string medSpeciality);

		/// <summary>
		/// This address shape has cityDistr and no postbox, unlike the address in ICommonHandler.
		/// </summary>
		bool GetAddress(out string type, out string streetAdr, out string postalCode, out string city, out string county, out string country, out string cityDistr);
		void AddAddress(string type, string streetAdr, string postalCode, string city, string county, string country);

		bool GetNextTeleAddress(out string address);
		void AddTeleAddress(string address);

		void GetHCProf(out string type, out string name, out string id, out string typeId);
		void AddHCProf(string type, string name, string id, string typeId);

		void GetInst(out string name, out string id, out string typeId);
		void AddInst(string name, string id, string typeId);

		void GetDept(out string type, out string name, out string id, out string typeId);
		void AddDept(string type, string name, string id, string typeId);

		void GetHCPerson(out string name, out string id, out string typeId);
		void AddHCPerson(string name, string id, string typeId);

		bool GetNextAdditionalId(out string id, out string type);
		void AddAdditionalId(string id, string type);

		bool TargetSender();
		bool TargetReceiver();
		bool TargetInst();
		bool TargetHCProf();
		bool TargetNextDept();
		bool TargetNextHCPerson();
	}
}
