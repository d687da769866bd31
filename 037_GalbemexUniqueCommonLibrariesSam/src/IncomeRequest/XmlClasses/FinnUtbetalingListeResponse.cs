/*
 * Root class of the response message: the finnUtbetalingListeResponse element in the service
 * namespace, wrapping one response child that is written with no namespace. IncomeRequestHandler
 * deserializes into it when the incoming root has this name.
 */
using System;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest.XmlClasses
{
        [System.SerializableAttribute()]
        [System.Xml.Serialization.XmlRootAttribute(ElementName = "finnUtbetalingListeResponse", Namespace = "http://nav.no/ekstern/virkemiddelokonomi/tjenester/utbetaling/v1", IsNullable = false)]
        public class finnUtbetalingListeResponse : ConvertToTypeBase {

            [System.Xml.Serialization.XmlElementAttribute(Type = typeof(FinnUtbetalingListeResponse), ElementName = "response", Namespace = "", IsNullable = false)]
            [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
            public FinnUtbetalingListeResponse __response;

            /// <summary>
            /// As in the other root classes, the getter creates and stores an empty response when
            /// none was read, so test __response to tell a missing element from a present one.
            /// </summary>
            [System.Xml.Serialization.XmlIgnoreAttribute()]
            public FinnUtbetalingListeResponse response {
                get {
                    if (__response == null) {
                        __response = new FinnUtbetalingListeResponse();
                    }
                    return this.__response;
                }
                set {
                    this.__response = value;
                }
            }
        }
    }
