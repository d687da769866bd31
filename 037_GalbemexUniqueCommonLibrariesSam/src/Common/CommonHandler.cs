// CommonHandler, base of MessageHandler.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common
{
    /// <summary>
    /// Walks a message's object tree through a stack of targets: Target* methods push a child of the
    /// current target, Add*Target methods create one and push it, Get* methods read the current one.
    /// </summary>
    public abstract class CommonHandler : MessageHandlerTargetingBase, ICommonHandler
    {
        /// <summary>
        /// Stack of targets whose top is the current target. Target* and Add*Target methods push
        /// onto it, StepOut pops, and the Get* helpers search it from the top down. StepOut never
        /// removes the last element, so the first target pushed stays as the root.
        /// </summary>
        private Stack<object> _targetStack = new Stack<object>();
        /// <summary>
        /// Snapshots of the target stack keyed by restore id. Each value is the array
        /// TargetStack.ToArray returned, so it lists targets from top to bottom. Saving twice under
        /// one id keeps only the later snapshot.
        /// </summary>
        private readonly Dictionary<string, object[]> _savedStacks = new Dictionary<string, object[]>();

        /// <summary>
        /// Replacing the stack through the setter leaves the saved snapshots in _savedStacks as
        /// they are.
        /// </summary>
        protected internal Stack<object> TargetStack
        {
            get { return _targetStack; }
            set { _targetStack = value; }
        }

        /// <summary>Pushes target when it is not null; tells whether it was pushed.</summary>
        protected bool PushTarget(object target)
        {
            // A null target is not pushed. Target* methods pass this false on, so when a child is
            // absent the stack and the current target stay unchanged.
            if (target == null)
                return false;
            TargetStack.Push(target);
            return true;
        }

        /// <summary>The nearest target on the stack that is a T, or null.</summary>
        protected T GetTarget<T>() where T : class
        {
            // A Stack enumerates from the most recently pushed item to the oldest, so the first
            // match is the current target or its nearest ancestor of type T. Example: push A, then
            // B, where both are T; this returns B.
            foreach (var target in TargetStack)
            {
                if (target is T t)
                    return t;
            }
            return null;
        }

        /// <summary>The nearest target on the stack that is a T, or null when there is none (an optional parent).</summary>
        protected T GetNonMandatoryTarget<T>() where T : class
        {
            // Same search as GetTarget<T>, with the same null result when no T is on the stack.
            return GetTarget<T>();
        }

        /// <summary>The current target, or null when nothing is targeted.</summary>
        protected object GetTarget()
        {
            // Peek on an empty Stack throws InvalidOperationException; the Count check turns that
            // case into null.
            return TargetStack.Count == 0 ? null : TargetStack.Peek();
        }

        /// <summary>The type of the current target, or null when nothing is targeted.</summary>
        protected Type GetTargetType()
        {
            return TargetStack.Count == 0 ? null : TargetStack.Peek().GetType();
        }

        /// <summary>
        /// Pushes the next item of the collection; at the end the enumerator starts over and false is
        /// returned.
        /// </summary>
        /// <summary>TargetNext for a collection of T items (EpikriseHandler's form).</summary>
        protected bool TargetNext<T>(ICollection collection, ref IEnumerator enumerator)
        {
            // Forwards to the non-generic TargetNext, so it has exactly the same stepping and
            // restart behaviour.
            return TargetNext(collection, ref enumerator);
        }

        /// <summary>
        /// The caller keeps the enumerator in its own variable between calls and passes it by ref.
        /// A null enumerator starts a new pass over the collection. Each successful call pushes the
        /// next item on top of whatever is current; the item pushed by the previous call is not
        /// popped here.
        /// </summary>
        protected bool TargetNext(ICollection collection, ref IEnumerator enumerator)
        {
            // A null collection yields false and leaves the caller's enumerator untouched.
            if (collection == null)
                return false;
            if (enumerator == null)
                enumerator = collection.GetEnumerator();
            if (enumerator.MoveNext())
            {
                TargetStack.Push(enumerator.Current);
                return true;
            }
            // Clearing the enumerator makes the next call start again from the first item. Example
            // with two items: the calls return true, true, false, and then true with the first
            // item again.
            enumerator = null;
            return false;
        }

        /// <summary>
        /// With one target or none on the stack this does nothing, so the root target cannot be
        /// stepped out of.
        /// </summary>
        public void StepOut()
        {
            if (TargetStack.Count > 1)
                TargetStack.Pop();
        }

        /// <summary>
        /// Gives the runtime type name of the current target, or null when the stack is empty.
        /// </summary>
        public void CurrentTargetName(out string name)
        {
            name = TargetStack.Count == 0 ? null : TargetStack.Peek().GetType().Name;
        }

        public void SaveTargetStack(string restoreId)
        {
            // The stored array holds references to the same target objects, so changes made to
            // those objects after saving remain visible after a restore.
            _savedStacks[restoreId] = TargetStack.ToArray();
        }

        public void RestoreTargetStack(string restoreId)
        {
            // An unknown id throws before Clear runs, so a failed restore leaves the current stack
            // intact.
            if (!_savedStacks.TryGetValue(restoreId, out var saved))
                throw new Exceptions.InvalidRestoreIdException(restoreId);
            TargetStack.Clear();
            // The snapshot is ordered top first, so pushing from the last index back to 0 puts
            // saved[0] on top again and rebuilds the original order. The snapshot stays stored and
            // can be restored again.
            for (int i = saved.Length - 1; i >= 0; i--)
                TargetStack.Push(saved[i]);
        }

        #region code helpers

        /// <summary>Steps out while the current target is a T (leaves a finished sibling before adding the next).</summary>
        protected void StepOutIfCurrentTargetTypeOf<T>()
        {
            // Pops only a consecutive run of T objects at the top and always keeps at least one
            // element. Example: stack root, X, Y with X and Y both T and Y on top; both are popped
            // and root becomes current.
            while (TargetStack.Count > 1 && TargetStack.Peek() is T)
                TargetStack.Pop();
        }

        protected static URL GetURL(string address)
        {
            // A null address gives a null URL, so an omitted optional value leaves the field
            // empty.
            return address == null ? null : new URL(address);
        }

        protected static string GetURLValue(URL url)
        {
            return url == null ? null : url.V;
        }

        /// <summary>
        /// A null V returns null without consulting MessageCode. This is how optional coded
        /// arguments that default to null end up as absent elements.
        /// </summary>
        protected virtual CV GetCV(string code, string V)
        {
            if (V == null)
                return null;
            return MessageCode.Instance.GetCV(code, V, true);
        }

        protected virtual CV GetCV(MessageCode.KithCode code, string V)
        {
            if (V == null)
                return null;
            return MessageCode.Instance.GetCV(code, V);
        }

        /// <summary>
        /// Same null short-circuit as GetCV, but this builds a CS from the KITH code list.
        /// </summary>
        protected virtual CS GetCS(MessageCode.KithCode code, string V)
        {
            if (V == null)
                return null;
            return MessageCode.Instance.GetCS(code, V);
        }

        /// <summary>
        /// A quantity V in unit U; code names the code list the unit is taken from.
        /// </summary>
        protected virtual PQ GetPQ(string V, MessageCode.KithCode code, string U)
        {
            // V stays a string. __VSpecified is set so XmlSerializer's Specified convention writes
            // the __V element.
            if (V == null)
                return null;
            return new PQ { __V = V, __VSpecified = true, __U = U };
        }

        protected virtual MO GetMO(decimal? V, string U)
        {
            // A null amount gives no MO; otherwise the nullable's Value is copied into __V, and
            // __VSpecified is set so it is serialized.
            if (V == null)
                return null;
            return new MO { __V = V.Value, __VSpecified = true, __U = U };
        }

        #endregion

        #region ICommonHandler

        public bool TargetHCP()
        {
            // Only the current (top) target is checked, unlike the Get* methods, which search the
            // whole stack. If the top is not an IHealthcareProfessionalParent, or its professional
            // is null, the result is false and nothing is pushed.
            var parent = TargetStack.Count == 0 ? null : TargetStack.Peek() as IHealthcareProfessionalParent;
            return parent != null && PushTarget(parent.HealthcareProfessional);
        }

        public void GetHCP(out string typeHealthcareProfessional, out string roleToPatient,
                           out string familyName, out string middleName, out string givenName,
                           out DateTime? dateOfBirth, out string sex, out string nationality)
        {
            // Because GetTarget searches downward, this works whether the professional is the
            // current target or an ancestor of it. When there is none, the ?. operators pass nulls
            // on.
            var hcp = GetTarget<IHealthcareProfessional>();
            typeHealthcareProfessional = GetCSValue(hcp?.TypeHealthcareProfessional);
            roleToPatient = GetCVValue(hcp?.RoleToPatient);
            familyName = hcp?.FamilyName;
            middleName = hcp?.MiddleName;
            givenName = hcp?.GivenName;
            dateOfBirth = hcp?.DateOfBirth;
            sex = GetCSValue(hcp?.Sex);
            nationality = GetCSValue(hcp?.Nationality);
        }

        // The Add* methods' trailing arguments default to null: OPUS (022 KITHXmlHelper) passes only the leading ones.
        public void AddHCPTarget(string typeHealthcareProfessional, string roleToPatient,
                                 string familyName, string middleName, string givenName,
                                 DateTime? dateOfBirth = null, string sex = null, string nationality = null)
        {
            // The parent may sit anywhere on the stack. If none is found, parent is null and
            // CreateHealthcareProfessional throws NullReferenceException.
            var parent = GetTarget<IHealthcareProfessionalParent>();
            var hcp = parent.CreateHealthcareProfessional();
            hcp.TypeHealthcareProfessional = GetCS(MessageCode.KithCode.code_9060_KategoriHelsepersonell, typeHealthcareProfessional);
            hcp.RoleToPatient = GetCV(MessageCode.KithCode.code_9034_HelsepersonsRollerIForholdTilPasient, roleToPatient);
            hcp.FamilyName = familyName;
            hcp.MiddleName = middleName;
            hcp.GivenName = givenName;
            hcp.DateOfBirth = dateOfBirth;
            hcp.Sex = GetCS(MessageCode.KithCode.code_3101_Kjonn, sex);
            hcp.Nationality = GetCS(MessageCode.KithCode.code_9043_Landkoder, nationality);
            // Assigning replaces any professional the parent already held. The value read back
            // from the parent is then pushed, so later Add calls work on the new professional.
            parent.HealthcareProfessional = hcp;
            PushTarget(parent.HealthcareProfessional);
        }

        public bool TargetPerson()
        {
            var parent = TargetStack.Count == 0 ? null : TargetStack.Peek() as IPersonParent;
            return parent != null && PushTarget(parent.Person);
        }

        public void GetPerson(out string familyName, out string middleName, out string givenName,
                              out DateTime? dateOfBirth, out string sex, out string nationality)
        {
            // Reads the nearest IPerson on the stack, so it reads a Person pushed above a Patient
            // rather than the Patient itself.
            var person = GetTarget<IPerson>();
            familyName = person?.FamilyName;
            middleName = person?.MiddleName;
            givenName = person?.GivenName;
            dateOfBirth = person?.DateOfBirth;
            sex = GetCSValue(person?.Sex);
            nationality = GetCSValue(person?.Nationality);
        }

        public void AddPersonTarget(string familyName, string middleName, string givenName,
                                    DateTime? dateOfBirth, string sex, string nationality)
        {
            // Unlike AddPatientTarget and AddHCPTarget, this takes no default arguments, so every
            // argument must be passed.
            var parent = GetTarget<IPersonParent>();
            var person = parent.CreatePerson();
            FillPerson(person, familyName, middleName, givenName, dateOfBirth, sex, nationality);
            parent.Person = person;
            PushTarget(parent.Person);
        }

        public bool TargetPatient()
        {
            var parent = TargetStack.Count == 0 ? null : TargetStack.Peek() as IPatientParent;
            return parent != null && PushTarget(parent.Patient);
        }

        public void GetPatient(out string familyName, out string middleName, out string givenName,
                               out DateTime? dateOfBirth, out string sex, out string nationality)
        {
            // The patient is read through GetPerson. FillPerson accepting the patient shows it is
            // an IPerson, so the nearest IPerson on the stack is returned, whether it is a patient
            // or a person.
            GetPerson(out familyName, out middleName, out givenName, out dateOfBirth, out sex, out nationality);
        }

        public void AddPatientTarget(string familyName, string middleName, string givenName,
                                     DateTime? dateOfBirth = null, string sex = null, string nationality = null)
        {
            var parent = GetTarget<IPatientParent>();
            var patient = parent.CreatePatient();
            FillPerson(patient, familyName, middleName, givenName, dateOfBirth, sex, nationality);
            parent.Patient = patient;
            PushTarget(parent.Patient);
        }

        /// <summary>
        /// Used by both AddPersonTarget and AddPatientTarget, so both code sex with list 3101 and
        /// nationality with list 9043, and a null value stays null.
        /// </summary>
        private void FillPerson(IPerson person, string familyName, string middleName, string givenName,
                                DateTime? dateOfBirth, string sex, string nationality)
        {
            person.FamilyName = familyName;
            person.MiddleName = middleName;
            person.GivenName = givenName;
            person.DateOfBirth = dateOfBirth;
            person.Sex = GetCS(MessageCode.KithCode.code_3101_Kjonn, sex);
            person.Nationality = GetCS(MessageCode.KithCode.code_9043_Landkoder, nationality);
        }

        public bool TargetOrganisation()
        {
            var parent = TargetStack.Count == 0 ? null : TargetStack.Peek() as IOrganisationParent;
            // The parent exposes its organisation as OrganisationChild; as with the other Target*
            // methods, only the top target is tested.
            return parent != null && PushTarget(parent.OrganisationChild);
        }

        public void GetOrganisation(out string organisationName, out string typeOrganisation)
        {
            var org = GetTarget<IOrganisation>();
            organisationName = org?.OrganisationName;
            typeOrganisation = GetCVValue(org?.TypeOrganisation);
        }

        public void AddOrganisationTarget(string organisationName, string typeOrganisation = null)
        {
            // Replaces any organisation the parent held and makes the new one current.
            var parent = GetTarget<IOrganisationParent>();
            var org = parent.CreateOrganisation();
            org.OrganisationName = organisationName;
            org.TypeOrganisation = GetCV(MessageCode.KithCode.code_9040_HelsevirksomhetType, typeOrganisation);
            parent.OrganisationChild = org;
            PushTarget(parent.OrganisationChild);
        }

        /// <summary>
        /// Walks the idents of the nearest IIdentCollectionParent. Progress lives in the enumerator
        /// that IdentEnumerator returns; if that property returns the same enumerator on each call,
        /// successive calls yield each ident and then false once. The end is signalled after Reset,
        /// so the next walk starts again. When there is no parent or enumerator, all outs are null.
        /// </summary>
        public bool GetNextIdentWithKodeverk(out string id, out string typeId, out string typeIdKodeverk)
        {
            id = null;
            typeId = null;
            typeIdKodeverk = null;
            var parent = GetTarget<IIdentCollectionParent>();
            var enumerator = parent?.IdentEnumerator;
            if (enumerator == null)
                return false;
            if (!enumerator.MoveNext())
            {
                enumerator.Reset();
                return false;
            }
            var ident = (IIdent)enumerator.Current;
            id = ident.Id;
            typeId = GetCVValue(ident.TypeId);
            // The kodeverk comes from the TypeId CV's __S field, and is null when the ident has no
            // type.
            typeIdKodeverk = ident.TypeId == null ? null : ident.TypeId.__S;
            return true;
        }

        public bool GetNextIdent(out string id, out string typeId)
        {
            // The kodeverk output is discarded.
            return GetNextIdentWithKodeverk(out id, out typeId, out _);
        }

        public void AddIdent(string id, string typeId, string typeIdKodeverk)
        {
            // The code list is given by name, so the string overload of GetCV is used.
            AddIdent(id, GetCV(typeIdKodeverk, typeId));
        }

        public void AddPersonIdent(string id, string typeId)
        {
            AddIdent(id, GetCV(MessageCode.KithCode.code_8116_IdTypeForPersoner, typeId));
        }

        public void AddOrgIdent(string id, string typeId)
        {
            AddIdent(id, GetCV(MessageCode.KithCode.code_9051_IdTyperForOrganisatoriskeEnheter, typeId));
        }

        /// <summary>
        /// Shared by the three public AddIdent variants. New idents are appended, so the list order
        /// follows the order of the calls. If there is no IIdentCollectionParent on the stack,
        /// CreateIdent throws NullReferenceException.
        /// </summary>
        private void AddIdent(string id, CV typeId)
        {
            var parent = GetTarget<IIdentCollectionParent>();
            var ident = parent.CreateIdent();
            ident.Id = id;
            ident.TypeId = typeId;
            // A copy: the parents' setters clear their list before copying the given one into it.
            var collection = new ArrayList(parent.IdentCollection ?? new ArrayList());
            collection.Add(ident);
            parent.IdentCollection = collection;
        }

        public bool GetAddress(out string type, out string streetAdr, out string postalCode, out string city,
                               out string postbox, out string county, out string country)
        {
            // Returns false, with every output null, when no IAddressParent is on the stack or the
            // parent has no address.
            var parent = GetTarget<IAddressParent>();
            var address = parent?.Address;
            type = GetCSValue(address?.Type);
            streetAdr = address?.StreetAdr;
            postalCode = address?.PostalCode;
            city = address?.City;
            postbox = address?.Postbox;
            county = GetCSValue(address?.County);
            country = GetCSValue(address?.Country);
            return address != null;
        }

        public void AddAddress(string type, string streetAdr, string postalCode, string city,
                               string postbox = null, string county = null, string country = null)
        {
            // Unlike the Add*Target methods, this pushes nothing. The parent stays current, and
            // any earlier address on it is replaced.
            var parent = GetTarget<IAddressParent>();
            var address = parent.CreateAddress();
            address.Type = GetCS(MessageCode.KithCode.code_3401_Adressetype, type);
            address.StreetAdr = streetAdr;
            address.PostalCode = postalCode;
            address.City = city;
            address.Postbox = postbox;
            address.County = GetCS(MessageCode.KithCode.code_3402_Kommunenummer, county);
            address.Country = GetCS(MessageCode.KithCode.code_9043_Landkoder, country);
            parent.Address = address;
        }

        public bool GetNextTeleCom(out string typeTelecom, out string teleAddress, out string urlPrefix)
        {
            typeTelecom = null;
            teleAddress = null;
            urlPrefix = null;
            var parent = GetTarget<ITeleComCollectionParent>();
            var enumerator = parent?.TeleComEnumerator;
            if (enumerator == null)
                return false;
            if (!enumerator.MoveNext())
            {
                enumerator.Reset();
                return false;
            }
            var teleCom = (ITeleCom)enumerator.Current;
            typeTelecom = GetCSValue(teleCom.TypeTelecom);
            // The stored URL is split at its first colon: "tel:123" gives prefix "tel:" and
            // address "123". Without a colon the whole string is the address and the prefix is
            // null. With no URL both stay null, but the result is still true.
            var url = teleCom.TeleAddress?.V;
            if (url != null)
            {
                int colon = url.IndexOf(':');
                urlPrefix = colon < 0 ? null : url.Substring(0, colon + 1);
                teleAddress = colon < 0 ? url : url.Substring(colon + 1);
            }
            return true;
        }

        public void AddTeleCom(string typeTelecom, string teleAddress, string urlPrefix)
        {
            var parent = GetTarget<ITeleComCollectionParent>();
            var teleCom = parent.CreateTeleCom();
            teleCom.TypeTelecom = GetCS(MessageCode.KithCode.code_9061_TypeTelekommunikasjon, typeTelecom);
            var url = teleCom.CreateUrl();
            // A null prefix becomes empty, so ("tel:", "123") stores "tel:123". GetNextTeleCom
            // then splits that back into the same pair, provided the address itself has no colon.
            url.V = (urlPrefix ?? "") + teleAddress;
            teleCom.TeleAddress = url;
            // Appended through a fresh ArrayList in the same way as idents, so each call adds one
            // entry after the existing ones.
            var collection = new ArrayList(parent.TeleComCollection ?? new ArrayList());
            collection.Add(teleCom);
            parent.TeleComCollection = collection;
        }

        #endregion
    }
}
