/*
 * Builds application receipts (AppRec) for incoming messages and picks the receipt format version
 * from the original XML, either by its root namespace or by scanning xsi:schemaLocation
 * attributes. For messages that carry receipt info, MakeRecipientMatches runs the main and other
 * recipients through an IIdFilter. NeedToSave then uses that result to decide whether the message
 * is kept. AppRecHandlerV2016 turns the matches into one handler per match, or into a single
 * rejection when nothing matched. AppRecResponsePre2016 builds at most one handler for the older
 * flow. The public static flag UseNegativeASpprectForMissingSecondLevelRecipients switches the
 * rejection path for every caller.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec
{
	public static class AppRecCommon
	{
		public enum AppRecStatus
		{
			ok = 0,
			avvist = 1,
			ok_feil_i_delmelding = 2
		}

		/// <summary>
		/// Numbered from 1, while AppRecStatus starts at 0, so casting between them shifts meaning:
		/// (Status)1 is Ok but (AppRecStatus)1 is avvist.
		/// </summary>
		public enum Status
		{
			Ok = 1,
			Avvist = 2,
			FeilDelmelding = 3
		}

		public static Status GetStatusEnum(string str)
		{
			switch (str)
			{
				case "2":
					return Status.Avvist;
				case "3":
					return Status.FeilDelmelding;
				// Any other input falls back to Ok, including "1", an empty string or null.
				default:
					return Status.Ok;
			}
		}

		public static IAppRecHandler CreateBaseHandler()
		{
			return new AppRecHandler();
		}

		/// <summary>
		/// The root namespace must equal the 2012-02-15 apprec namespace exactly, case included, to
		/// get the v1.1 handler; anything else gets the older handler.
		/// </summary>
		public static IAppRecHandler CreateHandler(Stream xmlMessage, bool verifySchema)
		{
			if (MessageHandler.GetMessageNamespace(xmlMessage) == "http://www.kith.no/xmlstds/apprec/2012-02-15")
			{
				return new AppRecHandler11(xmlMessage, verifySchema);
			}
			else
			{
				return new AppRecHandler(xmlMessage, verifySchema);
			}
		}

		/// <summary>
		/// Returns null unless the message implements both interfaces and asks for a receipt;
		/// callers read null as "no 2016 receipt support".
		/// </summary>
		public static ApprecInfo GetApprecInfo(IKithMessage message)
		{
			var messageWithApprecInfo = message as IApprecInfoProvider;
			var appRecSupport = message as IAppRecSupport;
			if (messageWithApprecInfo != null && appRecSupport != null && appRecSupport.CreateAppRec)
				return new ApprecInfo(messageWithApprecInfo);
			return null;
		}

		public static bool HasMessageSupportForApprec2016(IKithMessage message, bool useMultipleApprec, Action<string> logAction)
		{
			// Returns false without logging when multiple receipts are off; logAction is only
			// called on the fallback path.
			if (!useMultipleApprec)
				return false;

			var apprecInfo = GetApprecInfo(message);
			var hasApprec2016 = apprecInfo != null;
			if (!hasApprec2016)
				logAction("Message does not have Apprec2016 support. Fallback to older Apprec processing.");

			return hasApprec2016;
		}

		/// <summary>
		/// Starts out restricted to HER identifiers; Set allows fluent changes, e.g. new
		/// IdFilter(idents).Set(f =&gt; f.AnythingGoes = true).
		/// </summary>
		public class IdFilter : IIdFilter
		{
			private List<OrganizationIdent> myOrganizationIdents;

			public IdFilter(List<OrganizationIdent> organizationIdents)
			{
				AllowOnlyHerId = true;
				AnythingGoes = false;
				myOrganizationIdents = organizationIdents;
			}

			public IdFilter Set(Action<IdFilter> perform)
			{
				perform(this);
				return this;
			}
			public bool AnythingGoes { get; set; }

			public bool AllowOnlyHerId { get; set; }

			public bool HasMatch(HcpInfo hcpInfo)
			{
				if (AnythingGoes)
					return true;

				// The collected ids are only counted, so one hit is enough. Example: HcpInfo id
				// (HER, 123) matches ident (HER, 123), while ident (ENH, 123) is skipped as long
				// as AllowOnlyHerId is true.
				var seconLevelIds = new List<HcpInfoId>();
				foreach (var hcpInfoId in hcpInfo.GetAllIds())
				{

					foreach (var organizationIdent in myOrganizationIdents)
					{
						if (AllowOnlyHerId && organizationIdent.TypeId != "HER")
							continue;

						if (hcpInfoId.Id == organizationIdent.IdentValue && hcpInfoId.Type == organizationIdent.TypeId)
						{
							seconLevelIds.Add(hcpInfoId);
						}
					}
				}

				return seconLevelIds.Count > 0;
			}

			/// <summary>
			/// Ignores AnythingGoes and AllowOnlyHerId and compares value and type against every
			/// ident, so it can return false even when HasMatch would return true.
			/// </summary>
			public bool HasMatchingId(HcpInfoId id)
			{
				foreach (var organizationIdent in myOrganizationIdents)
				{
					if (id.Id == organizationIdent.IdentValue && id.Type == organizationIdent.TypeId)
					{
						return true;
					}
				}

				return false;
			}
		}

		public class RecipientMatch
		{
			public HcpInfo RecipientHcpInfo { get; set; }
			public bool IsMainRecipient { get; set; }
		}

		public class RecipientMatchesResut
		{
			public List<RecipientMatch> RecipientMatchList { get; set; }
			public bool NotSupportedIn2016 { get; set; }
			public bool IsApprec2016 { get; set; }
		}

		public interface IIdFilter
		{
			bool HasMatch(HcpInfo hcpInfo);
			bool HasMatchingId(HcpInfoId seconLevelId);
		}

		public static RecipientMatchesResut MakeRecipientMatches(IIdFilter idFilter, IKithMessage message)
		{
			var result = new RecipientMatchesResut();

			var apprecInfo = GetApprecInfo(message);
			var messageWithPlayload = message as IMsgHeadHandler;
			// Only a message with exactly one payload is inspected; if that payload deserializes
			// to one of the three SYSVAK response types, receipt info is dropped and no 2016
			// receipt is made.
			if (messageWithPlayload != null && messageWithPlayload.PayloadCount == 1)
			{
				messageWithPlayload.GetPayloadAtIndex(0, out MemoryStream memory);
				var payloadMessage = MessageSerializer.DeserializeMessageAutoDetect(memory, false);
				if (payloadMessage != null && (payloadMessage.MessageType == MessageType.SYSVAKHENDELSERESPONSE || payloadMessage.MessageType == MessageType.SYSVAKKODEVERKRESPONSE || payloadMessage.MessageType == MessageType.SYSVAKSOKRESPONSE))
				{
					apprecInfo = null; //Avoid Apprec for Sysvak-response
				}

			}

			if (apprecInfo == null)
			{
				// On this path RecipientMatchList is left null; only NotSupportedIn2016 is
				// meaningful.
				result.NotSupportedIn2016 = true;
				return result;
			}
			result.NotSupportedIn2016 = false;

			result.RecipientMatchList = new List<RecipientMatch>();
			// The main recipient is added once per matching second-level id, so two matching ids
			// yield two entries and later two receipts.
			foreach (var mainRecipientIdType in apprecInfo.Recipient.GetAllSecondLevelIds())
			{
				if (idFilter.HasMatchingId(mainRecipientIdType))
				{
					result.RecipientMatchList.Add(new RecipientMatch { IsMainRecipient = true, RecipientHcpInfo = apprecInfo.Recipient });
				}
			}

			// Other recipients go through HasMatch, so the filter flags apply to them but not to
			// the main recipient.
			foreach (var otherRecipientHcpInfo in apprecInfo.OtherRecipientList)
			{
				if (idFilter.HasMatch(otherRecipientHcpInfo))
				{
					result.RecipientMatchList.Add(new RecipientMatch { IsMainRecipient = false, RecipientHcpInfo = otherRecipientHcpInfo });
				}
			}
			return result;
		}

		/// <summary>
		/// Returns false only when multiple receipts are on, the message supports them and no
		/// recipient matched.
		/// </summary>
		public static bool NeedToSave(bool useMultipleApprec, RecipientMatchesResut recipientMatchesResut)
		{
			if (!useMultipleApprec)
				return true;

			if (recipientMatchesResut.NotSupportedIn2016)
				return true;

			if (recipientMatchesResut.RecipientMatchList.Count == 0)
				return false;

			return true;
		}

		/// <summary>
		/// When true and nothing matched, a single avvist receipt with error E21 is returned
		/// instead of an empty list.
		/// </summary>
		public static bool UseNegativeASpprectForMissingSecondLevelRecipients = true;
		public static List<IAppRecHandler> AppRecHandlerV2016(Stream originalMessageStream, Action<string> log, IKithMessage message,
			string applicationName, string applicationVersion, DateTime now, AppRecStatus ok_fail, IIdFilter idFilter, RecipientMatchesResut matches)
		{
			log("Using Apprec2016");
			var result = new List<IAppRecHandler>();

			var apprecInfo = GetApprecInfo(message);
			if (UseNegativeASpprectForMissingSecondLevelRecipients && matches.RecipientMatchList.Count == 0)
			{
				// The version is chosen here by the schemaLocation scan, not by the root namespace
				// as in the bool overload.
				var handler = AppRecCommon.CreateHandler(originalMessageStream, log);
				handler.AddAppRec(applicationName, applicationVersion, now, AppRecStatus.avvist, false);
				handler.AddError("E21", "2.16.578.1.12.4.1.1.8221");
				// Every handler type used here must implement IApprecInfoConsumer, or
				// NotImplementedException is thrown.
				var apprecInfoConsumer = handler as IApprecInfoConsumer ?? throw new NotImplementedException("IApprecInfoConsumer not implemented");
				apprecInfoConsumer.SetApprecInfo(apprecInfo.Sender, apprecInfo.Recipient, apprecInfo.MessageInfo);
				result.Add(handler);
				return result;
			}

			foreach (var recipientMatch in matches.RecipientMatchList)
			{
				var handler = AppRecCommon.CreateHandler(originalMessageStream, log);
				// The last argument is false for the main recipient and true for the others.
				handler.AddAppRec(applicationName, applicationVersion, now, ok_fail, !recipientMatch.IsMainRecipient);
				var apprecInfoConsumer = handler as IApprecInfoConsumer ?? throw new NotImplementedException("IApprecInfoConsumer not implemented");
				apprecInfoConsumer.SetApprecInfo(apprecInfo.Sender, recipientMatch.RecipientHcpInfo, apprecInfo.MessageInfo);
				result.Add(handler);
			}
			return result;
		}

		public static List<IAppRecHandler> AppRecResponsePre2016(Stream originalMessageStream, IKithMessage message, string applicationName, string applicationVersion,
			DateTime now, AppRecStatus appRecStatus, Action<string> logError, Action<string> logInfo)
		{

			// Stays null when no receipt is requested, so the result is an empty list rather than
			// null.
			IAppRecHandler handlerProvider = null;
			var appRecSupport = message as IAppRecSupport;
			if (appRecSupport != null && appRecSupport.CreateAppRec)
			{
				handlerProvider = CreateHandler(originalMessageStream, logInfo);
				handlerProvider.AddAppRec(applicationName, applicationVersion, now, appRecStatus, true);
				appRecSupport.SetAppRecSender(handlerProvider);
				appRecSupport.SetAppRecReceiver(handlerProvider);
				appRecSupport.SetOriginalMsgId(handlerProvider);
			}
			else
			{
				logError("APPREC NOT NEEDED");
			}

			var result = new List<IAppRecHandler>();
			if (handlerProvider != null)
			{
				result.Add(handlerProvider);
			}

			return result;
		}

		public static IAppRecHandler CreateHandler(Stream xmlOriginalMessageStream, Action<string> log)
		{
			bool apprec11 = UseApprec11(xmlOriginalMessageStream, log);
			log("Use " + (apprec11 ? "APPREC v1.1" : "APPREC 1.0"));

			IAppRecHandler handler;
			if (apprec11)
			{
				handler = new AppRecHandler11();
			}
			else
			{
				handler = new AppRecHandler();
			}
			return handler;
		}

		/// <summary>
		/// Entries are matched as case-insensitive substrings of xsi:schemaLocation, so short
		/// entries such as a bare file name match any location that contains them.
		/// </summary>
		private static readonly List<string> Apprec11Namespaces = new List<string>
		{
			"http://www.kith.no/xmlstds/po/MedisinskeOpplysninger/2012-04-01 MedisinskeOpplysninger-v1.6.xsd",
			"http://www.kith.no/xmlstds/po/Innleggelsesrapport/2012-04-01 Innleggelsesrapport-v1.6.xsd",
			"http://www.kith.no/xmlstds/po/HelseopplysningerTilLege/2012-04-01 HelseopplysningerTilLege-v1.6.xsd",
			"http://www.kith.no/xmlstds/po/HelseopplysningerVedSoknad/2012-04-01 Helseopplysninger-v1.6.xsd",
			"http://www.kith.no/xmlstds/po/OrienteringOmTjenestetilbud/2012-04-01 OrienteringOmTjenestetilbud-v1.6.xsd",
			"http://www.kith.no/xmlstds/po/Pasientlogistikk/2012-04-01 Pasientlogistikk-v1.6.xsd",
			"http://www.kith.no/xmlstds/po/TverrfagligEpikrise/2012-04-01 TverrfagligEpikrise-v1.6.xsd",
			"http://www.kith.no/xmlstds/henvisning/2012-02-15 Henvisning-v1.1.xsd",
			"http://www.kith.no/xmlstds/epikrise/2012-02-15 Epikrise-v1.2.xsd",
			"svar-v1.4.xsd",
			"Rekvisisjon-v1.6.xsd",
		};

		/// <summary>
		/// Reads from the message element onward in document order and stops at the first element
		/// whose schemaLocation contains any entry. Example: "... Svar-v1.4.xsd" lowercased
		/// contains "svar-v1.4.xsd", so the result is true; if the reader runs out, it is false.
		/// </summary>
		public static bool UseApprec11(Stream xmlStream, Action<string> log)
		{
			var reader = MessageHandler.GetMessageElement(xmlStream);
			//Read the element:

			do
			{
				if (reader.NodeType == System.Xml.XmlNodeType.Element)
				{
					// The lookup uses the qualified name, so the attribute is found only when it
					// is written with the xsi prefix.
					var xsiSchemaLocation = reader.GetAttribute("xsi:schemaLocation");
					if (!string.IsNullOrEmpty(xsiSchemaLocation))
					{
						if (Apprec11Namespaces.Exists(i => xsiSchemaLocation.ToLower().Contains(i.ToLower())) == true)
						{
							log("Apprec 11 namespace found: " + xsiSchemaLocation);
							return true;
						}
					}
				}
			}
			while (reader.Read());
			return false;
		}
	}

}
