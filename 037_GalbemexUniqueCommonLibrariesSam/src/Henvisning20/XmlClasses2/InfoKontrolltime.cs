/*
 * Groups three optional child elements about an appointment: details of a booked time, a follow-up
 * booking and a tentative time. Each child is a public field that the serializer reads and writes,
 * paired with a skipped property that creates the child on first read. Nothing ties the three
 * together, so any combination can be filled, from none to all three. A child that stays null
 * writes nothing.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    using System;
    using System.Xml.Serialization;
    using System.ComponentModel;


    /// class at defines root element
    [System.Serializable()]
    [XmlRoot(ElementName = "InfoKontrolltime", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable = false)]
    public class InfoKontrolltime
    {


        /// Element Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.InformasjonOmTime InformasjonOmTime
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.InformasjonOmTime), ElementName = "InformasjonOmTime", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public InformasjonOmTime __InformasjonOmTime;

        /// Element Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.KontrolltimeBestill KontrolltimeBestill
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.KontrolltimeBestill), ElementName = "KontrolltimeBestill", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public KontrolltimeBestill __KontrolltimeBestill;

        /// Element Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.InformasjonOmTentativTime InformasjonOmTentativTime
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.InformasjonOmTentativTime), ElementName = "InformasjonOmTentativTime", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public InformasjonOmTentativTime __InformasjonOmTentativTime;


        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=False
        [XmlIgnore]
        public InformasjonOmTime InformasjonOmTime
        {
            // The first read stores a new InformasjonOmTime. Its constructor sets the time field
            // to the current local time but leaves __TidspunktTimeSpecified false, so that time is
            // only flagged as given once it is set through TidspunktTime or TidspunktTimeUtc.
            get
            {
                if ((this.__InformasjonOmTime == null))
                {
                    this.__InformasjonOmTime = new InformasjonOmTime();
                }
                return this.__InformasjonOmTime;
            }
            // A null value drops this element from the output; the next read recreates it with a
            // fresh current time.
            set
            {
                this.__InformasjonOmTime = value;
            }
        }

        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=False
        [XmlIgnore]
        public KontrolltimeBestill KontrolltimeBestill
        {
            // Same lazy pattern for the follow-up booking. Reading it just to check a flag still
            // leaves a non-null child that the serializer will write.
            get
            {
                if ((this.__KontrolltimeBestill == null))
                {
                    this.__KontrolltimeBestill = new KontrolltimeBestill();
                }
                return this.__KontrolltimeBestill;
            }
            // Null clears the follow-up booking until the next read creates a new one.
            set
            {
                this.__KontrolltimeBestill = value;
            }
        }

        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=False
        [XmlIgnore]
        public InformasjonOmTentativTime InformasjonOmTentativTime
        {
            // Same pattern for the tentative time. Unlike InformasjonOmTime, this type has no
            // constructor that fills anything, so a fresh instance starts with all strings and
            // InformertOm null.
            get
            {
                if ((this.__InformasjonOmTentativTime == null))
                {
                    this.__InformasjonOmTentativTime = new InformasjonOmTentativTime();
                }
                return this.__InformasjonOmTentativTime;
            }
            // Assigning null here removes the tentative-time element in the same way as the other
            // two children.
            set
            {
                this.__InformasjonOmTentativTime = value;
            }
        }
    }
}
