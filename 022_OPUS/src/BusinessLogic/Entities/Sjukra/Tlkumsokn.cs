using System;
using System.Xml.Serialization;

namespace OPUS.BusinessLogic.Entities.Sjukra
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "", IsNullable = false)]
    public class tlkumsokn
    {

        private int tegundumsoknarField;

        private int profunField;

        private bool profunFieldSpecified;

        private string numerumsoknarField;

        private System.DateTime dagsumsoknarField;

        private vinnustadur vinnustadurField;

        private umsaekjandi umsaekjandiField;

        private sjuklingur sjuklingurField;

        private int stadfestingbondogtyllurField;

        private bool stadfestingbondogtyllurFieldSpecified;

        private string sjukrasagaField;

        private string athugasemdirField;

        private tlkumsoknGreining greiningField;

        private tlkumsoknVirk_medferd virk_medferdField;

        private lina[] linurField;

        private tlkumsoknAverkavottord averkavottordField;

        private fylgiskjal[] fylgiskjolField;
        public int tegundumsoknar
        {
            get
            {
                return this.tegundumsoknarField;
            }
            set
            {
                this.tegundumsoknarField = value;
            }
        }

        public int profun
        {
            get
            {
                return this.profunField;
            }
            set
            {
                this.profunField = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool profunSpecified
        {
            get
            {
                return this.profunFieldSpecified;
            }
            set
            {
                this.profunFieldSpecified = value;
            }
        }

        public string numerumsoknar
        {
            get
            {
                return this.numerumsoknarField;
            }
            set
            {
                this.numerumsoknarField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(DataType = "date")]
        public System.DateTime dagsumsoknar
        {
            get
            {
                return this.dagsumsoknarField;
            }
            set
            {
                this.dagsumsoknarField = value;
            }
        }

        public vinnustadur vinnustadur
        {
            get
            {
                return this.vinnustadurField;
            }
            set
            {
                this.vinnustadurField = value;
            }
        }

        public umsaekjandi umsaekjandi
        {
            get
            {
                return this.umsaekjandiField;
            }
            set
            {
                this.umsaekjandiField = value;
            }
        }

        public sjuklingur sjuklingur
        {
            get
            {
                return this.sjuklingurField;
            }
            set
            {
                this.sjuklingurField = value;
            }
        }

        public int stadfestingbondogtyllur
        {
            get
            {
                return this.stadfestingbondogtyllurField;
            }
            set
            {
                this.stadfestingbondogtyllurField = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool stadfestingbondogtyllurSpecified
        {
            get
            {
                return this.stadfestingbondogtyllurFieldSpecified;
            }
            set
            {
                this.stadfestingbondogtyllurFieldSpecified = value;
            }
        }

        public string sjukrasaga
        {
            get
            {
                return this.sjukrasagaField;
            }
            set
            {
                this.sjukrasagaField = value;
            }
        }

        public string athugasemdir
        {
            get
            {
                return this.athugasemdirField;
            }
            set
            {
                this.athugasemdirField = value;
            }
        }

        public tlkumsoknGreining greining
        {
            get
            {
                return this.greiningField;
            }
            set
            {
                this.greiningField = value;
            }
        }

        public tlkumsoknVirk_medferd virk_medferd
        {
            get
            {
                return this.virk_medferdField;
            }
            set
            {
                this.virk_medferdField = value;
            }
        }

        [System.Xml.Serialization.XmlArrayItemAttribute("lina", IsNullable = false)]
        public lina[] linur
        {
            get
            {
                return this.linurField;
            }
            set
            {
                this.linurField = value;
            }
        }

        public tlkumsoknAverkavottord averkavottord
        {
            get
            {
                return this.averkavottordField;
            }
            set
            {
                this.averkavottordField = value;
            }
        }

        [System.Xml.Serialization.XmlArrayItemAttribute("fylgiskjal", IsNullable = false)]
        public fylgiskjal[] fylgiskjol
        {
            get
            {
                return this.fylgiskjolField;
            }
            set
            {
                this.fylgiskjolField = value;
            }
        }
    }
}
