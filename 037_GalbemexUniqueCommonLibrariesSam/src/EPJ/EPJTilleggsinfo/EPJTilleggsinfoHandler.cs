/*
 * Wraps a single tilleggsinfoEPJKomponent as an EPJ message handler. It either builds a fresh
 * component with metadata and a new GUID id, or reads one from an XML stream. Both constructors
 * end by clearing the base class's TargetStack and pushing the component as its only entry. The
 * overrides supply the root object, schema set, target namespace, schema location and prefix map
 * that the base handler works with. The public properties read identity fields straight from the
 * component.
 */
using System.Collections.Generic;
using System.IO;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJTilleggsinfo.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJTilleggsinfo
{
    
    public class EPJTilleggsinfoHandler : EPJMessageHandler, IEPJMessageHandler
    {
        private readonly tilleggsinfoEPJKomponent _tilleggsinfoEPJKomponent;
        
       
        public EPJTilleggsinfoHandler()
        {
            _tilleggsinfoEPJKomponent = new tilleggsinfoEPJKomponent();
            // setMetaData runs first: it sets basiskomponenttype through the property, which also
            // marks the attribute as specified, and fills komponenttype. The GUID assigned next
            // then serves as both KomponentId and MessageId.
            _tilleggsinfoEPJKomponent.setMetaData();
            _tilleggsinfoEPJKomponent.__komponentID = System.Guid.NewGuid().ToString();
            PushTilleggsinfo();
        }

        public EPJTilleggsinfoHandler(Stream xmlStream, bool verifySchema)
        {
            // Here the id and metadata come from the XML in the stream; no GUID is assigned and
            // setMetaData is not called.
            _tilleggsinfoEPJKomponent = DeserializeMessage<tilleggsinfoEPJKomponent>(xmlStream, verifySchema, false);
            PushTilleggsinfo();
        }

        protected override object RootNode => _tilleggsinfoEPJKomponent;
        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                // A new schema set is built on every access rather than cached.
                var schemaSet = new XmlSchemaSet() { XmlResolver = new XmlResourceResolver() };
                schemaSet.Add(Namespaces.EPJTilleggsinfo_2008_02_20.schema);
                return schemaSet;
            }
        }
        protected override string SerializeToNamespace => "http://www.kith.no/xmlstds/epj/EPJTilleggsinfo/2008-02-20";
        protected override string XsltResourceName()
        {
            return null;
        }

        protected override string SchemaLocation => "EPJTilleggsinfo.xsd";
        protected override List<KeyValuePair<string, string> > ExtraNamespaces()
        {
                var spaces = new List<KeyValuePair<string, string> >();
                spaces.Add(new KeyValuePair<string, string>("kith", "http://www.kith.no/xmlstds"));
                spaces.Add(new KeyValuePair<string, string>("m1", "http://www.kith.no/xmlstds/epj/meta/2008-02-20"));
                // The epj-t prefix maps to the same namespace that SerializeToNamespace returns.
                spaces.Add(new KeyValuePair<string, string>("epj-t", "http://www.kith.no/xmlstds/epj/EPJTilleggsinfo/2008-02-20"));

            return spaces;
        }

                private void PushTilleggsinfo()
        {
                TargetStack.Clear();
                // Throws before pushing, so a null component never ends up on the stack; the
                // default constructor always has a component by this point.
                if (_tilleggsinfoEPJKomponent == null)
                {
                    throw new MandatoryTagMissingException("tilleggsinfoEPJKomponent");
                }
                TargetStack.Push(_tilleggsinfoEPJKomponent);
            
        }

        
        public basiskomponenttype Basiskomponenttype
        {
            get { return _tilleggsinfoEPJKomponent.basiskomponenttype; }
      }

        public string Komponenttype
        {
            get { return _tilleggsinfoEPJKomponent.__komponenttype; }
        }

        public informasjonskategori Informasjonskategori
        {
            get
            {
               // Fixed value: the category is not read from the component.
               return informasjonskategori.Uspesifisert;
            }
        }

        public string KomponentId
        {
            get { return _tilleggsinfoEPJKomponent.__komponentID; }
        }
        
        public  MessageType MessageType {
            get { return MessageType.EPJTILLEGGSINFO; }
        }
        
    public  MessageVersion MessageVersion {
        get { return MessageVersion.v10; }
    }
    
    public void Validate()
    {
        // Runs the base serializer on the current in-memory component with the flag true, so edits
        // made after construction are included.
        SerializeMessage(true);
    }
    
    public string MessageId {
        get { return this._tilleggsinfoEPJKomponent.__komponentID; }
    }
    

    }
}
