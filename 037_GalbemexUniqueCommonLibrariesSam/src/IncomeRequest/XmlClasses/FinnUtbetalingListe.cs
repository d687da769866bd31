/*
 * Root class of the request message: it maps the finnUtbetalingListe element in the service
 * namespace, holding one request child element that is written with no namespace.
 */
using System;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest.XmlClasses
{
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlRootAttribute(ElementName = "finnUtbetalingListe", Namespace = "http://nav.no/ekstern/virkemiddelokonomi/tjenester/utbetaling/v1", IsNullable = false)]
    public class finnUtbetalingListe : ConvertToTypeBase
    {

        [System.Xml.Serialization.XmlElementAttribute(Type = typeof(FinnUtbetalingListeRequest), ElementName = "request", Namespace = "", IsNullable = false)]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public FinnUtbetalingListeRequest __request;

        /// <summary>
        /// The getter creates an empty request when none is set, so merely reading it makes the
        /// serializer write a request element; test __request to see whether one exists.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public FinnUtbetalingListeRequest request
        {
            get
            {
                if (__request == null)
                {
                    __request = new FinnUtbetalingListeRequest();
                }
                return this.__request;
            }
            set
            {
                this.__request = value;
            }
        }
    }
}
