// SysvakSokResponseHandler, named by MessageSerializer's SYSVAKSOKRESPONSE case; written in SysvakHendelseRequestHandler's form:
// the persons a search found.
using System;
using System.IO;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokResponse.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokResponse
{
    /// <summary>
    /// message handler for version SysvakSokResponse_v1.0
    /// </summary>
    public class SysvakSokResponseHandler : SysvakHandlerBase
    {
        /// <summary>
        /// The message root, either new or deserialized. It is read by every getter and by
        /// TargetNextPerson.
        /// </summary>
        private XmlClasses.SokResponse _sokresponse;

        public SysvakSokResponseHandler()
        {
            _sokresponse = new XmlClasses.SokResponse();
            TargetSokResponse();
        }

        /// <summary>
        /// verifySchema is passed on to DeserializeMessage. A null root makes TargetSokResponse
        /// throw, so no handler exists without one.
        /// </summary>
        public SysvakSokResponseHandler(Stream xmlStream, bool verifySchema)
        {
            _sokresponse = DeserializeMessage<XmlClasses.SokResponse>(xmlStream, verifySchema, false);
            TargetSokResponse();
        }

        /// <summary>Clears the target stack and pushes the SokResponse root node onto it.</summary>
        public void TargetSokResponse()
        {
            TargetStack.Clear();
            if (_sokresponse == null)
            {
                throw new MandatoryTagMissingException("SokResponse");
            }

            TargetStack.Push(_sokresponse);
        }

        /// <summary>
        /// This first steps out of a Person2 that an earlier call left as target, so the next
        /// person is targeted from the root rather than under the previous person. PersonEnumerator
        /// lives on the root and is passed by ref, so repeated calls walk the collection. Call this
        /// before GetPerson.
        /// </summary>
        public bool TargetNextPerson()
        {
            StepOutIfCurrentTargetTypeOf<Person2>();
            return TargetNext(_sokresponse.__PersonCollection, ref _sokresponse.PersonEnumerator);
        }

        /// <summary>The current person: its identity, birth date, sex (code list 3101) and names.</summary>
        public void GetPerson(out string id, out string idType, out DateTime? fodselsdato, out string kjonn, out string fornavn, out string mellomnavn, out string etternavn)
        {
            // A null target means no person is selected, for example before the first
            // TargetNextPerson. In that case the method throws instead of returning empty values.
            Person2 target = GetTarget<Person2>();
            if (target == null)
            {
                throw new MandatoryTagMissingException("Person");
            }

            // When Ident is missing, ?. passes null on, so id becomes null and GetCVValue receives
            // null.
            id = target.__Ident?.Id;
            idType = GetCVValue(target.__Ident?.TypeId);
            // The date counts only when its Specified flag is set, so an absent element yields
            // null instead of the field's default value.
            fodselsdato = target.__FodselsdatoSpecified ? target.__Fodselsdato : null;
            kjonn = GetCSValue(target.__Kjonn);
            fornavn = target.__Fornavn;
            mellomnavn = target.__Mellomnavn;
            etternavn = target.__Etternavn;
        }

        protected override object RootNode => _sokresponse;

        protected override string SerializeToNamespace => Namespaces.SysvakSokResponse_v10_2008_01_01.Namespace;

        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                // The set is rebuilt on each read, with imports resolved through
                // Tools.XmlResourceResolver.
                XmlSchemaSet schemaSet = new XmlSchemaSet();
                schemaSet.XmlResolver = new Tools.XmlResourceResolver();
                schemaSet.Add(Namespaces.SysvakSokResponse_v10_2008_01_01.schema);
                return schemaSet;
            }
        }

        protected override string XsltResourceName()
        {
            return null;
        }

        protected override string SchemaLocation => Namespaces.SysvakSokResponse_v10_2008_01_01.SchemaFileName;

        public override MessageType MessageType => MessageType.SYSVAKSOKRESPONSE;

        public override MessageVersion MessageVersion => MessageVersion.v10;
    }
}
