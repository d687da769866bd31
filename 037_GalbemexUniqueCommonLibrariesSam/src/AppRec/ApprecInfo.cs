/*
 * Turns data from an application receipt provider into a plain object model of the message info,
 * the sender, the receiver and any other receivers. ApprecInfo pulls each part once, in its
 * constructor. Each party is an HcpInfo that can hold one institution, with its departments and
 * persons, and one health professional. Every level of that tree carries a main id plus a list of
 * extra ids inherited from HcpIdContainer. The two id methods on HcpInfo walk that tree
 * depth-first and flatten the ids into one list for matching against other identifiers.
 */
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using System;
using System.Collections.Generic;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec
{
    public class ApprecInfo
    {
        /// <summary>
        /// The four provider getters are called once each, here, in a fixed order. Later changes in
        /// the provider are not seen unless a property is reassigned. A null provider fails on the
        /// first call with NullReferenceException.
        /// </summary>
        public ApprecInfo(IApprecInfoProvider apprecInfoProvider)
        {
            this.MessageInfo = apprecInfoProvider.GetApprecMessageInfo();
            Sender = apprecInfoProvider.GetAppRecSenderInfo();
            Recipient = apprecInfoProvider.GetAppRecReceiverInfo();
            OtherRecipientList = apprecInfoProvider.GetAppRecOtherReceiverInfo();

        }
        /// <summary>
        /// Sender and Recipient have public setters, so code running after construction can replace
        /// what the provider supplied.
        /// </summary>
        public HcpInfo Sender { get; set; }
        public HcpInfo Recipient { get; set; }
        public List<HcpInfo> OtherRecipientList { get; set; }
        public MessageInfo MessageInfo { get; set; }
    }

    /// <summary>
    /// Standardversjon av inkommende informasjons-melding
    /// </summary>
    public class MessageInfo
    {
        /// <summary>
        /// The setters are private, so a MessageInfo keeps the three values it was given in its
        /// constructor.
        /// </summary>
        public string ExternalMessageTypeId { get; private set; }
        public DateTime MessageDate { get; private set; }
        public string OriginalMsgId { get; private set; }

        public MessageInfo(string externalMessageTypeId, DateTime messageDate, string originalMsgId)
        {
            ExternalMessageTypeId = externalMessageTypeId;
            MessageDate = messageDate;
            OriginalMsgId = originalMsgId;
        }
    }

    public class HcpInfo
    {
        public string MedSpeciality { get; private set; }
        /// <summary>
        /// Filled only through AddAddress or the setter. A second AddAddress call replaces the
        /// earlier address rather than adding to it.
        /// </summary>
        public ApprecAddress Addresss { get; set; }
        public InstInfo Inst { get; set; }
        public ProfInfo Prof { get; set; }
        /// <summary>
        /// MedSpeciality can only be set here. Inst, Prof and the address start as null and are
        /// filled afterwards through the Add methods.
        /// </summary>
        public HcpInfo(string medSpeciality)
        {
            MedSpeciality = medSpeciality;
        }
        /// <summary>
        /// Hent alle ID'er som finnes i HcpInfo
        /// </summary>
        public List<HcpInfoId> GetAllIds()
        {
            // Collects the institution's ids first, then the professional's ids. Within the
            // institution the order is its main id, its extra ids, each department (main id, then
            // extras) and each person (main id, then extras). No de-duplication is done. With
            // neither Inst nor Prof set, the list comes back empty.
            var idList = new List<HcpInfoId>();

            if (Inst != null)
            {
                // The main id and its TypeId are wrapped in a new HcpInfoId. The extra ids are
                // added as the same HcpInfoId instances held in the source lists.
                idList.Add(new HcpInfoId(Inst.Id, Inst.TypeId));
                foreach (var additionalId in Inst.AdditionalIdList)
                    idList.Add(additionalId);

                foreach (var dept in Inst.Depts)
                {
                    idList.Add(new HcpInfoId(dept.Id, dept.TypeId));
                    foreach (var additionalId in dept.AdditionalIdList)
                        idList.Add(additionalId);
                }

                foreach (var person in Inst.Persons)
                {
                    idList.Add(new HcpInfoId(person.Id, person.TypeId));

                    foreach (var additionalId in person.AdditionalIdList)
                        idList.Add(additionalId);
                }
            }

            if (Prof != null)
            {
                // The professional adds its main id and then its extra ids.
                idList.Add(new HcpInfoId(Prof.Id, Prof.TypeId));

                foreach (var additionalId in Prof.AdditionalIdList)
                    idList.Add(additionalId);
            }
            // Example: an institution with 1 extra id, 2 departments without extras and 1 person,
            // plus a professional with 1 extra id, gives 1+1+2+1+1+1 = 7 entries.
            return idList;
        }
        public List<HcpInfoId> GetAllSecondLevelIds()
        {
            // Gives the same walk as GetAllIds but leaves out the institution's own main id, the
            // institution's extra ids and the professional's main id.
            var idList = new List<HcpInfoId>();

            if (Inst != null)
            {
                foreach (var dept in Inst.Depts)
                {
                    idList.Add(new HcpInfoId(dept.Id, dept.TypeId));
                    foreach (var additionalId in dept.AdditionalIdList)
                        idList.Add(additionalId);
                }

                foreach (var person in Inst.Persons)
                {
                    idList.Add(new HcpInfoId(person.Id, person.TypeId));

                    foreach (var additionalId in person.AdditionalIdList)
                        idList.Add(additionalId);
                }
            }

            if (Prof != null)
            {
                // Only the professional's extra ids are added here. Prof.Id itself is not.
                foreach (var additionalId in Prof.AdditionalIdList)
                    idList.Add(additionalId);
            }
            // For the example traced in GetAllIds, this returns 2 departments + 1 person + 1
            // professional extra id = 4 entries.
            return idList;
        }

        public void AddAddress(string type, string streetAdr, string postalCode, string city, string county,
            string country)
        {
            Addresss = new ApprecAddress(type, streetAdr, postalCode, city, county, country);
        }
        public InstInfo AddInst(string name, string id, string typeId)
        {
            // Replaces any earlier institution, together with its departments and persons. The new
            // InstInfo is returned so the caller can go on adding departments, persons and extra
            // ids to it.
            Inst = new InstInfo(name, id, typeId);
            return Inst;
        }
        public IHcpIdContainer AddHCProf(string type, string name, string id, string typeId)
        {
            // Replaces any earlier professional. The new ProfInfo is returned as IHcpIdContainer.
            Prof = new ProfInfo(type, name, id, typeId);
            return Prof;
        }
    }



    /// <summary>
    /// ID til Helsepersonell/Enhet/avdeling
    /// </summary>
    public class HcpInfoId
    {
        /// <summary>
        /// Both values are fixed at construction. The same type is used both for main ids (Id with
        /// TypeId) and for extra ids (id with its type).
        /// </summary>
        public string Id { get; private set; }
        public string Type { get; private set; }

        public HcpInfoId(string id, string type)
        {
            Id = id;
            Type = type;
        }
    }

    public class ApprecAddress
    {
        /// <summary>
        /// The lowercase names become the public property names, and all setters are public.
        /// </summary>
        public string type { get; set; }
        public string streetAdr { get; set; }
        public string postalCode { get; set; }
        public string city { get; set; }
        public string county { get; set; }
        public string country { get; set; }

        public ApprecAddress(string type, string streetAdr, string postalCode, string city, string county, string country)
        {
            this.type = type;
            this.streetAdr = streetAdr;
            this.postalCode = postalCode;
            this.city = city;
            this.county = county;
            this.country = country;
        }
    }

    /// <summary>
    /// Helsepersonellet hvis stilling det er snakk om
    /// </summary>
    public class ProfInfo : HcpIdContainer
    {
        public string Type { get; private set; }
        public string Name { get; private set; }
        public string Id { get; private set; }
        public string TypeId { get; private set; }

        public ProfInfo(string type, string name, string id, string typeId)
        {
            Type = type;
            Name = name;
            Id = id;
            TypeId = typeId;
        }
    }

    /// <summary>
    /// Helsepersonellet hvis stilling det er snakk om
    /// </summary>
    public class PersonInfo : HcpIdContainer
    {
        public string Name { get; private set; }
        public string Id { get; private set; }
        public string TypeId { get; private set; }

        public PersonInfo(string name, string id, string typeId)
        {
            Name = name;
            Id = id;
            TypeId = typeId;
        }
    }

    public class HcpIdContainer : IHcpIdContainer
    {
        /// <summary>
        /// Starts as an empty list, so the foreach loops in GetAllIds and GetAllSecondLevelIds can
        /// run on a container that never received an extra id.
        /// </summary>
        public List<HcpInfoId> AdditionalIdList { get; set; }

        public HcpIdContainer()
        {
            AdditionalIdList = new List<HcpInfoId>();
        }
        /// <summary>
        /// Legg til ID med gjelder-type
        /// </summary>
        public void AddAdditionalId(string id, string type)
        {
            // Appends without any duplicate check, so an id added twice shows up twice in the
            // flattened lists.
            AdditionalIdList.Add(new HcpInfoId(id, type));
        }
    }

    /// <summary>
    /// Institusjonen det er snakk om
    /// </summary>
    public class InstInfo : HcpIdContainer
    {
        public string Name { get; private set; }
        public string Id { get; private set; }
        public string TypeId { get; private set; }
        public List<DeptInfo> Depts { get; set; }
        public List<PersonInfo> Persons { get; set; }
        public InstInfo(string name, string id, string typeId)
        {
            Name = name;
            Id = id;
            TypeId = typeId;
            // Both lists start empty, so an institution without departments or persons adds only
            // its own ids to the flattened lists.
            Depts = new List<DeptInfo>();
            Persons = new List<PersonInfo>();
        }
        public IHcpIdContainer AddDept(string type, string name, string id, string typeId)
        {
            var dept = new DeptInfo(type, name, id, typeId);
            // Appends a department and returns it as IHcpIdContainer, so the caller can attach
            // extra ids to that department.
            Depts.Add(dept);
            return dept;
        }
        public IHcpIdContainer AddHCPerson(string name, string id, string typeId)
        {
            var person = new PersonInfo(name, id, typeId);
            // Appends a person. As with departments, more than one person with the same id can be
            // stored.
            Persons.Add(person);
            return person;
        }
    }

    /// <summary>
    /// Avdelingen det eventuelt er snakk om
    /// </summary>
    public class DeptInfo : HcpIdContainer
    {
        public string Type { get; private set; }
        public string Name { get; private set; }
        public string Id { get; private set; }
        public string TypeId { get; private set; }

        public DeptInfo(string type, string name, string id, string typeId)
        {
            Type = type;
            Name = name;
            Id = id;
            TypeId = typeId;
        }
    }
}
