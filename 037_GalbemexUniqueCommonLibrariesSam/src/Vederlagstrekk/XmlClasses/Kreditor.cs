/*
 * Maps the Kreditor element: creditor identifiers, name, address and payment details as plain
 * serializable fields. It implements IAddressParent by exposing __Adresse through the Address
 * property. That property accepts any IAddress and stores it as the concrete Felleskomponent1
 * Address type, which XmlSerializer can write. CreateAddress only makes a new empty Address, which
 * is stored once it is passed to the Address setter.
 */
using System;
using System.ComponentModel;
using System.Xml;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk.XmlClasses
{
    /// <remarks/>
    [System.Serializable]
    [System.Xml.Serialization.XmlRootAttribute("Kreditor", IsNullable=false)]
	public class Kreditor : IAddressParent
    {
        /// <summary>
        /// Written as a string element. Like every field here, it is omitted when null.
        /// </summary>
        [XmlElement(ElementName = "TSSId", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string")]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public string __TSSId;

		/// <summary>
		/// Filled by VederlagstrekkHandler.AddOrgNr once this Kreditor is the target.
		/// </summary>
		[XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident), ElementName = "OrgNr", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
		[System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident __OrgNr;

        [XmlElement(ElementName = "Navn", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string")]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public string __Navn;

		/// <summary>
		/// Serialized field behind Address. Its declared type is concrete because XmlSerializer
		/// cannot serialize an interface-typed member.
		/// </summary>
		[XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Address), ElementName = "Adresse", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
		[System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Address __Adresse;
		/// <summary>
		/// XmlIgnore keeps this interface-typed property out of the XML, so the address is written
		/// only once, through __Adresse.
		/// </summary>
		[XmlIgnore]
		public IAddress Address
		{
			get { return __Adresse; }
			set
			{
				// An Address or null is stored as is. Any other IAddress is turned into the
				// Address type by ConvertToType before it is stored.
				if (value is Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Address || value == null)
					__Adresse = value as Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Address;
				else
					__Adresse = value.ConvertToType<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Address>(); 
			}
		}
		/// <summary>
		/// Returns a new Address without attaching it. Assign it to Address to make it part of this
		/// Kreditor.
		/// </summary>
		public IAddress CreateAddress()
		{
			return new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Address();
		}


		/// <summary>
		/// AddKreditorTarget sets Ref, Kontonr and KID together with TSSId and Navn.
		/// </summary>
		[XmlElement(ElementName = "Ref", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string")]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public string __Ref;

        [XmlElement(ElementName = "Kontonr", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string")]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public string __Kontonr;

        [XmlElement(ElementName = "KID", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string")]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public string __KID;
    }
}
