/*
 * Gives typed, culture-aware access to the component's localized strings. The nested Keys class
 * holds the resource key names as constants, plus one static ResourceManager and one culture. Each
 * outer property looks its string up again on every read through Keys.GetString, so a culture
 * change applies from the next read on. The outer Culture only forwards to Keys.Culture, so both
 * share a single static setting.
 */
using System;
using System.Resources;

namespace OPUS.UI.Components
{
	internal class resComponents {
		/// <summary>
		/// The constant values are the keys in the resource file. Most are the property name with a
		/// lowercase first letter, but some differ, so check the value, not the name, when adding
		/// or renaming an entry.
		/// </summary>
		internal class Keys {
			#region Keys
			internal const string StrAbutm = "strAbutm";

			internal const string StrAmalg = "strAmalg";

			internal const string StrAnaesth = "strAnaesth";

			internal const string StrAplasia = "strAplasia";

			internal const string StrApOsteit = "strApOsteit";

			internal const string StrBridge = "strBridge";

			internal const string StrBridgeShort = "strBridgeShort";

			internal const string StrBrokFill = "strBrokFill";

			internal const string StrCaries = "strCaries";

			/// <summary>
			/// This key keeps a capital S, unlike its neighbours. ResourceManager lookups are
			/// case-sensitive unless IgnoreCase is set, so the resource entry must be named exactly
			/// StrCaries1.
			/// </summary>
			internal const string StrCaries1 = "StrCaries1";

			internal const string StrCaries2 = "strCaries2";

			internal const string StrCaries3 = "strCaries3";

			internal const string StrCaries4 = "strCaries4";

			internal const string StrCaries5 = "strCaries5";

			internal const string StrCeram = "strCeram";

			internal const string StrCoat = "strCoat";

			internal const string StrComp = "strComp";

			internal const string StrCompleted = "strCompleted";

			internal const string StrCore = "strCore";

			internal const string StrCourseFr = "strCourseFr";

			internal const string StrCrown = "strCrown";

			internal const string StrDecid = "strDecid";

			internal const string StrDel = "strDel";

			internal const string StrDentallLab = "strDentallLab";

			internal const string StrDiagnosis = "strDiagnosis";

			/// <summary>
			/// Upper-case constant names such as StrENDO, StrFIND or StrIMPL still map to
			/// mixed-case keys like strEndo.
			/// </summary>
			internal const string StrENDO = "strEndo";

			internal const string StrEpidem = "strEpidem";

			internal const string StrExam = "strExam";

			internal const string StrExcess = "strExcess";

			internal const string StrExtr = "strExtr";

			internal const string StrExtra = "strExtra";

			internal const string StrFac = "strFac";

			internal const string StrFIND = "strFind";

			internal const string StrFindings = "strFindings";

			internal const string StrGlass = "strGlass";

			internal const string StrGold = "strGold";

			internal const string StrHid = "strHid";

			internal const string StrHighSensibility = "strHighSensibility";

			internal const string StrHighSensibiliyyShort = "strHighSensibiliyyShort";

			internal const string StrHygiene = "strHygiene";

			internal const string StrIMPL = "strImpl";

			internal const string StrIMPLANT = "strImplant";

			internal const string StrIntact = "strIntact";

			internal const string StrLAB = "strLab";

			internal const string StrMiscText = "strMiscText";

			internal const string StrMissing = "strMissing";

			internal const string StrNoterupted = "strNoterupted";

			internal const string StrObs = "strObs";

			internal const string StrORALM = "strOralm";

			internal const string StrORTHO = "strOrtho";

			internal const string StrPAYM = "strPaym";

			internal const string StrPERIO = "strPerio";

			internal const string StrPermanent = "strPermanent";

			internal const string StrPlanned = "strPlanned";

			internal const string StrPontic = "strPontic";

			internal const string StrPrevious = "strPrevious";

			internal const string StrPRINT = "strPrint";

			internal const string StrPROPHY = "strProphy";

			/// <summary>
			/// The key value strProt does not follow the constant's name.
			/// </summary>
			internal const string StrPROSTH = "strProt";

			internal const string StrPulit = "strPulit";

			internal const string StrResttreatment = "strResttreatment";

			internal const string StrResttreatmentShort = "strResttreatmentShort";

			internal const string StrRet = "strRet";

			internal const string StrRootCar = "strRootCar";

			internal const string StrRootfill = "strRootfill";

			internal const string StrRootRnm = "strRootRnm";

			internal const string StrSALES = "strSales";

			internal const string StrSecCar = "strSecCar";

			internal const string StrSensibility = "strSensibility";

			internal const string StrSensibilityShort = "strSensibilityShort";

			internal const string StrShortRf = "strShortRf";

			internal const string StrStatus = "strStatus";

			internal const string StrSURGERY = "strSurgery";

			internal const string StrTemp = "strTemp";

			internal const string StrTempCrown = "strTempCrown";

			internal const string StrTempRf = "strTempRf";

			internal const string StrTEXT = "strText";

			internal const string StrTherapy = "strTherapy";

			internal const string StrTRAU = "strTrau";

			internal const string StrTRAUMA = "strTrauma";

			internal const string StrXRAY = "strXRay";
			#endregion

			/// <summary>
			/// ResourceManager(Type) uses the type's full name as the base name and searches that
			/// type's assembly, so the embedded resources must be named after resComponents in this
			/// namespace.
			/// </summary>
			static System.Resources.ResourceManager resourceManager = new System.Resources.ResourceManager(typeof(resComponents));

			/// <summary>
			/// Null means lookups use the current thread's UI culture, as ResourceManager.GetString
			/// does for a null culture.
			/// </summary>
			static global::System.Globalization.CultureInfo _culture = null;


			internal static global::System.Globalization.CultureInfo Culture {
				get {
					return _culture;
				}
				set {
					_culture = value;
				}
			}

			/// <summary>
			/// A key absent from the resources gives null rather than an exception. If no resource
			/// set can be found at all, ResourceManager throws MissingManifestResourceException
			/// instead.
			/// </summary>
			internal static string GetString(string key) {
				return resourceManager.GetString(key, _culture);
			}

			/// <summary>
			/// Formats the looked-up string with args. A missing key yields a null format, which
			/// String.Format rejects with ArgumentNullException, and a placeholder beyond
			/// args.Length throws FormatException. Example: a stored value "{0} of {1}" with args
			/// {2, 5} gives "2 of 5".
			/// </summary>
			internal static string GetString(string key, System.Object[] args) {
				return String.Format(resourceManager.GetString(key, _culture), args);
			}
		}


		/// <summary>
		/// Setting this changes the static culture for every later lookup in the process, from any
		/// caller, because it writes the single static field in Keys.
		/// </summary>
		internal static System.Globalization.CultureInfo Culture {
			get {
				return resComponents.Keys.Culture;
			}
			set {
				resComponents.Keys.Culture = value;
			}
		}


		/// <summary>
		/// Each property below makes one GetString call per read and caches nothing, so every read
		/// costs a lookup and reflects the current Culture.
		/// </summary>
		internal static string StrAbutm {
			get {
				return Keys.GetString(Keys.StrAbutm);
			}
		}

		internal static string StrAmalg {
			get {
				return Keys.GetString(Keys.StrAmalg);
			}
		}

		internal static string StrAnaesth {
			get {
				return Keys.GetString(Keys.StrAnaesth);
			}
		}

		internal static string StrAplasia {
			get {
				return Keys.GetString(Keys.StrAplasia);
			}
		}

		internal static string StrApOsteit {
			get {
				return Keys.GetString(Keys.StrApOsteit);
			}
		}

		internal static string StrBridge {
			get {
				return Keys.GetString(Keys.StrBridge);
			}
		}

		/// <summary>
		/// StrBridgeShort and the other Short variants read their own keys; nothing derives them
		/// from the longer string.
		/// </summary>
		internal static string StrBridgeShort {
			get {
				return Keys.GetString(Keys.StrBridgeShort);
			}
		}

		internal static string StrBrokFill {
			get {
				return Keys.GetString(Keys.StrBrokFill);
			}
		}

		internal static string StrCaries {
			get {
				return Keys.GetString(Keys.StrCaries);
			}
		}

		/// <summary>
		/// StrCaries1 through StrCaries5 are five separate entries; only the first uses the
		/// capital-S key noted in Keys.
		/// </summary>
		internal static string StrCaries1 {
			get {
				return Keys.GetString(Keys.StrCaries1);
			}
		}

		internal static string StrCaries2 {
			get {
				return Keys.GetString(Keys.StrCaries2);
			}
		}

		internal static string StrCaries3 {
			get {
				return Keys.GetString(Keys.StrCaries3);
			}
		}

		internal static string StrCaries4 {
			get {
				return Keys.GetString(Keys.StrCaries4);
			}
		}

		internal static string StrCaries5 {
			get {
				return Keys.GetString(Keys.StrCaries5);
			}
		}

		internal static string StrCeram {
			get {
				return Keys.GetString(Keys.StrCeram);
			}
		}

		internal static string StrCoat {
			get {
				return Keys.GetString(Keys.StrCoat);
			}
		}

		internal static string StrComp {
			get {
				return Keys.GetString(Keys.StrComp);
			}
		}

		internal static string StrCompleted {
			get {
				return Keys.GetString(Keys.StrCompleted);
			}
		}

		internal static string StrCore {
			get {
				return Keys.GetString(Keys.StrCore);
			}
		}

		internal static string StrCourseFr {
			get {
				return Keys.GetString(Keys.StrCourseFr);
			}
		}

		internal static string StrCrown {
			get {
				return Keys.GetString(Keys.StrCrown);
			}
		}

		internal static string StrDecid {
			get {
				return Keys.GetString(Keys.StrDecid);
			}
		}

		internal static string StrDel {
			get {
				return Keys.GetString(Keys.StrDel);
			}
		}

		internal static string StrDentallLab {
			get {
				return Keys.GetString(Keys.StrDentallLab);
			}
		}

		internal static string StrDiagnosis {
			get {
				return Keys.GetString(Keys.StrDiagnosis);
			}
		}

		/// <summary>
		/// Reads strEndo; the property and constant share the upper-case name, but the key does
		/// not.
		/// </summary>
		internal static string StrENDO {
			get {
				return Keys.GetString(Keys.StrENDO);
			}
		}

		internal static string StrEpidem {
			get {
				return Keys.GetString(Keys.StrEpidem);
			}
		}

		internal static string StrExam {
			get {
				return Keys.GetString(Keys.StrExam);
			}
		}

		internal static string StrExcess {
			get {
				return Keys.GetString(Keys.StrExcess);
			}
		}

		internal static string StrExtr {
			get {
				return Keys.GetString(Keys.StrExtr);
			}
		}

		internal static string StrExtra {
			get {
				return Keys.GetString(Keys.StrExtra);
			}
		}

		internal static string StrFac {
			get {
				return Keys.GetString(Keys.StrFac);
			}
		}

		/// <summary>
		/// strFind and strFindings are distinct keys, even though one name begins the other.
		/// </summary>
		internal static string StrFIND {
			get {
				return Keys.GetString(Keys.StrFIND);
			}
		}

		internal static string StrFindings {
			get {
				return Keys.GetString(Keys.StrFindings);
			}
		}

		internal static string StrGlass {
			get {
				return Keys.GetString(Keys.StrGlass);
			}
		}

		internal static string StrGold {
			get {
				return Keys.GetString(Keys.StrGold);
			}
		}

		internal static string StrHid {
			get {
				return Keys.GetString(Keys.StrHid);
			}
		}

		internal static string StrHighSensibility {
			get {
				return Keys.GetString(Keys.StrHighSensibility);
			}
		}

		/// <summary>
		/// The spelling StrHighSensibiliyyShort is shared by the property, the constant and the
		/// key, so all three must change together if it is renamed.
		/// </summary>
		internal static string StrHighSensibiliyyShort {
			get {
				return Keys.GetString(Keys.StrHighSensibiliyyShort);
			}
		}

		internal static string StrHygiene {
			get {
				return Keys.GetString(Keys.StrHygiene);
			}
		}

		/// <summary>
		/// StrIMPL and StrIMPLANT read separate keys, strImpl and strImplant, and each needs its
		/// own resource entry.
		/// </summary>
		internal static string StrIMPL {
			get {
				return Keys.GetString(Keys.StrIMPL);
			}
		}

		internal static string StrIMPLANT {
			get {
				return Keys.GetString(Keys.StrIMPLANT);
			}
		}

		internal static string StrIntact {
			get {
				return Keys.GetString(Keys.StrIntact);
			}
		}

		internal static string StrLAB {
			get {
				return Keys.GetString(Keys.StrLAB);
			}
		}

		internal static string StrMiscText {
			get {
				return Keys.GetString(Keys.StrMiscText);
			}
		}

		internal static string StrMissing {
			get {
				return Keys.GetString(Keys.StrMissing);
			}
		}

		internal static string StrNoterupted {
			get {
				return Keys.GetString(Keys.StrNoterupted);
			}
		}

		internal static string StrObs {
			get {
				return Keys.GetString(Keys.StrObs);
			}
		}

		internal static string StrORALM {
			get {
				return Keys.GetString(Keys.StrORALM);
			}
		}

		internal static string StrORTHO {
			get {
				return Keys.GetString(Keys.StrORTHO);
			}
		}

		internal static string StrPAYM {
			get {
				return Keys.GetString(Keys.StrPAYM);
			}
		}

		internal static string StrPERIO {
			get {
				return Keys.GetString(Keys.StrPERIO);
			}
		}

		internal static string StrPermanent {
			get {
				return Keys.GetString(Keys.StrPermanent);
			}
		}

		internal static string StrPlanned {
			get {
				return Keys.GetString(Keys.StrPlanned);
			}
		}

		internal static string StrPontic {
			get {
				return Keys.GetString(Keys.StrPontic);
			}
		}

		internal static string StrPrevious {
			get {
				return Keys.GetString(Keys.StrPrevious);
			}
		}

		internal static string StrPRINT {
			get {
				return Keys.GetString(Keys.StrPRINT);
			}
		}

		internal static string StrPROPHY {
			get {
				return Keys.GetString(Keys.StrPROPHY);
			}
		}

		/// <summary>
		/// Reads strProt, so the resource entry for this property is stored under that shorter key.
		/// </summary>
		internal static string StrPROSTH {
			get {
				return Keys.GetString(Keys.StrPROSTH);
			}
		}

		internal static string StrPulit {
			get {
				return Keys.GetString(Keys.StrPulit);
			}
		}

		internal static string StrResttreatment {
			get {
				return Keys.GetString(Keys.StrResttreatment);
			}
		}

		internal static string StrResttreatmentShort {
			get {
				return Keys.GetString(Keys.StrResttreatmentShort);
			}
		}

		internal static string StrRet {
			get {
				return Keys.GetString(Keys.StrRet);
			}
		}

		internal static string StrRootCar {
			get {
				return Keys.GetString(Keys.StrRootCar);
			}
		}

		internal static string StrRootfill {
			get {
				return Keys.GetString(Keys.StrRootfill);
			}
		}

		internal static string StrRootRnm {
			get {
				return Keys.GetString(Keys.StrRootRnm);
			}
		}

		internal static string StrSALES {
			get {
				return Keys.GetString(Keys.StrSALES);
			}
		}

		internal static string StrSecCar {
			get {
				return Keys.GetString(Keys.StrSecCar);
			}
		}

		internal static string StrSensibility {
			get {
				return Keys.GetString(Keys.StrSensibility);
			}
		}

		internal static string StrSensibilityShort {
			get {
				return Keys.GetString(Keys.StrSensibilityShort);
			}
		}

		internal static string StrShortRf {
			get {
				return Keys.GetString(Keys.StrShortRf);
			}
		}

		internal static string StrStatus {
			get {
				return Keys.GetString(Keys.StrStatus);
			}
		}

		internal static string StrSURGERY {
			get {
				return Keys.GetString(Keys.StrSURGERY);
			}
		}

		internal static string StrTemp {
			get {
				return Keys.GetString(Keys.StrTemp);
			}
		}

		internal static string StrTempCrown {
			get {
				return Keys.GetString(Keys.StrTempCrown);
			}
		}

		internal static string StrTempRf {
			get {
				return Keys.GetString(Keys.StrTempRf);
			}
		}

		internal static string StrTEXT {
			get {
				return Keys.GetString(Keys.StrTEXT);
			}
		}

		internal static string StrTherapy {
			get {
				return Keys.GetString(Keys.StrTherapy);
			}
		}

		/// <summary>
		/// StrTRAU and StrTRAUMA read two different keys, strTrau and strTrauma.
		/// </summary>
		internal static string StrTRAU {
			get {
				return Keys.GetString(Keys.StrTRAU);
			}
		}

		internal static string StrTRAUMA {
			get {
				return Keys.GetString(Keys.StrTRAUMA);
			}
		}

		/// <summary>
		/// Adding a string takes three matching parts: a constant in Keys, a property here, and a
		/// resource entry under the same key.
		/// </summary>
		internal static string StrXRAY {
			get {
				return Keys.GetString(Keys.StrXRAY);
			}
		}
	}
}
