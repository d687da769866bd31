// IEPJLegemiddelHandler is named by EPJLegemiddelHandler's declaration: the EPJ handler members (IEPJMessageHandler)
// and the medication component's Target/Add/Get members the handler holds.
using System;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel.Interfaces
{
    /// <summary>
    /// The members fall into Target, Add and Get groups for the medication component. The
    /// Add…Target members that return a string follow the same shape as the journal-note handler's
    /// AddNotaterTarget and AddGenereltJournalnotatTarget, which return the new component's id.
    /// </summary>
    public interface IEPJLegemiddelHandler : IEPJMessageHandler
    {
        void TargetLegemidler();
        bool TargetLegemiddelinfo();
        bool TargetNextLegemiddelinfo();
        bool TargetLegemidlerAdministrertVedOverforing();
        bool TargetNextLegemidlerAdministrertVedOverforing();
        void TargetForenkletForskrivning();
        bool TargetNextAdmAvHelsepersonell();
        bool TargetNextEgenadministrering();
        string AddLegemidlerTarget();
        string AddLegemiddelinfoTarget();
        string AddLegemidlerAdministrertVedOverforingTarget();
        /// <summary>
        /// Reports through two flags which kinds of administration the transferred medication
        /// holds, helsepersonell, egenadministrering or both, instead of returning a single kind.
        /// </summary>
        void GetLegemidlerAdministrertVedOverforing(out bool isAdmAvHelsepersonell, out bool isEgenadministrering);
        /// <summary>
        /// Reading gives back a single atc value, while AddForskrivningsinfo takes atcKode and
        /// atcDN separately, so the two calls do not have the same parameter list.
        /// </summary>
        bool GetForskrivningsinfo(out string bruksomradeTekst, out string dosVeiledEnkel, out string nr, out string navn, out string generiskNavn, out string atc, out string legemiddelform, out string styrkeValue, out string styrkeUnit, out string bruk, out DateTime? doseringStarttidspunkt, out DateTime? doseringSluttidspunkt, out bool skalIkkeTasSammenMedAnnetLegemiddel);
        void AddForskrivningsinfo(string bruksomradeTekst, string dosVeiledEnkel, string nr, string navn, string generiskNavn, string atcKode, string atcDN, string legemiddelform, string styrkeValue, string styrkeUnit, string bruk, DateTime? doseringStarttidspunkt, DateTime? doseringSluttidspunkt, bool skalIkkeTasSammenMedAnnetLegemiddel);
        void GetForenkletForskrivning(out string statusTilForskrivningen, out string inngaarIMultidose, out string reseptId, out string merknad);
        void AddForenkletForskrivningTarget(string statusTilForskrivningen, string inngaarIMultidose, string reseptId, string merknad);
        /// <summary>
        /// admStart is a plain DateTime and must always have a value; admSlutt is nullable, so an
        /// administration can be written without an end.
        /// </summary>
        void GetAdmAvHelsepersonell(out string admEnkeltdoseValue, out string admEnkeltdoseUnit, out DateTime admStart, out DateTime? admSlutt, out string admStatus);
        void AddAdmAvHelsepersonellTarget(string admEnkeltdoseValue, string admEnkeltdoseUnit, DateTime admStart, DateTime? admSlutt, string admStatus);
        /// <summary>
        /// Takes the same dose and time parameters as AdmAvHelsepersonell but has no admStatus.
        /// </summary>
        void GetEgenadministrering(out string admEnkeltdoseValue, out string admEnkeltdoseUnit, out DateTime admStart, out DateTime? admSlutt);
        void AddEgenadministreringTarget(string admEnkeltdoseValue, string admEnkeltdoseUnit, DateTime admStart, DateTime? admSlutt);
        bool GetAdministrertLegemiddel(out string kvantum);
        void AddAdministrertLegemiddel(string kvantum);
        /// <summary>
        /// The read side returns a bool for whether an item was found; the add side of the same
        /// pair is named AddNextUtlevertLegemiddel.
        /// </summary>
        bool GetNextUtlevertLegemiddel(out string AntEnkeltdoser);
        void AddNextUtlevertLegemiddel(string AntEnkeltdoser);
    }
}
