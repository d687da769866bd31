/*
 * Builds and reads income-request messages with three possible roots: a request, a response and an
 * error, each mapped to its own serializable class. The default constructor makes an empty request
 * root and puts it on TargetStack. CreateFinnUtbetalingListeRequestPush then pushes the request
 * object, which CreateBruker, CreateYtelsestypeKodeListItem and CreatePeriode fetch with
 * GetTarget. The stream constructor peeks at the root element, rewinds, and deserializes into the
 * field that matches. Validate serializes the current message and checks it against the schema
 * set.
 */
using System;
using System.IO;
using System.Xml;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest
{
    public class IncomeRequestHandler : MessageHandler, IIncomeRequestHandler
    {
        private const string restorePoint = "IncomeRequestHandlerRestorePoint";
    	/// <summary>
    	/// The stream constructor assigns at most the one field that matches the root element; the
    	/// default constructor assigns only this one.
    	/// </summary>
    	private readonly finnUtbetalingListe _incomeRequest;
    	private readonly finnUtbetalingListeResponse _incomeRequestResponse;
    	private readonly finnUtbetalingListeFeil _incomeRequestError;

        public IncomeRequestHandler()
        {
            _incomeRequest = new finnUtbetalingListe();

            PushIncomeRequest();
        }

        public IncomeRequestHandler(Stream xmlStream, bool verifySchema)
        {
            // The root name is peeked and the stream is rewound to this position, so the stream
            // must be seekable, and the message is read from here, not from offset 0.
            var initpos = xmlStream.Position;
            var reader = XmlReader.Create(xmlStream);
            reader.MoveToContent();
            var name = reader.LocalName;
            xmlStream.Position = initpos;

            // Dispatch compares the local name only, not its namespace; a root named
            // finnUtbetalingListeFeil fills _incomeRequestError and leaves the other two fields
            // null.
            switch (name)
            {
                case "finnUtbetalingListe":
                    _incomeRequest = DeserializeMessage<finnUtbetalingListe>(xmlStream, verifySchema, true);
				    break;
                case "finnUtbetalingListeResponse":
    				_incomeRequestResponse = DeserializeMessage<finnUtbetalingListeResponse>(xmlStream, verifySchema, true);
    				break;
                case "finnUtbetalingListeFeil":
    				_incomeRequestError = DeserializeMessage<finnUtbetalingListeFeil>(xmlStream, verifySchema, true);
    				break;
                default:
                    throw new Exception("Unable to deserialize message, unknown content: " + name);
            }

        }
 
        public static IIncomeRequestHandler CreateHandler(Stream xmlMessage, bool verifySchema)
        {
            GetMessageNamespace(xmlMessage);

            return new IncomeRequestHandler(xmlMessage, verifySchema);
        }

        /// <summary>
        /// Only the request root is handed to the base class; for a handler built from a response
        /// or error message it is null.
        /// </summary>
        protected override object RootNode => _incomeRequest;

        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                // A new set is built on every access, with the resolver assigned before Add so it
                // is in place when the schema is added.
                var xmlSchemaSet = new XmlSchemaSet
                {
                    XmlResolver = new XmlResourceResolver()
                };

                xmlSchemaSet.Add(Namespaces.IncomeRequestV1.schema);
                return xmlSchemaSet;
            }
        }

        protected override string SerializeToNamespace
        {
            get
            {
                return "http://nav.no/ekstern/virkemiddelokonomi/tjenester/utbetaling/v1";
            }
        }

        protected override string XsltResourceName()
        {
            return "incomeRequest2html-v1.0.xsl";
        }

        protected override string SchemaLocation
        {
            get
            {
                return "inntektsforesporsel.xsd";
            }
        }

        /// <summary>
        /// Clears TargetStack first, so the root becomes its only entry; throws
        /// MandatoryTagMissingException when there is no root.
        /// </summary>
        private finnUtbetalingListe PushIncomeRequest()
        {
            TargetStack.Clear();
            
            if (_incomeRequest == null)
                throw new MandatoryTagMissingException("Message");

            TargetStack.Push(_incomeRequest);

            return _incomeRequest;
        }

        public void Validate() {
            VerifySchema(SerializeMessage());
        }

        public MessageType MessageType => MessageType.INCOMEREQUEST;

        public MessageVersion MessageVersion => MessageVersion.v10;

        /// <summary>
        /// Must come before CreateBruker, CreateYtelsestypeKodeListItem and CreatePeriode, which
        /// fetch the request with GetTarget. Each call replaces the request, dropping any user,
        /// filter or period set before, and pushes another TargetStack entry.
        /// </summary>
        public void CreateFinnUtbetalingListeRequestPush(string hjemmelshaverKode)
        {
            _incomeRequest.request = new FinnUtbetalingListeRequest();
            _incomeRequest.request.__hjemmelshaverKode = hjemmelshaverKode;
            TargetStack.Push(_incomeRequest.request);
        }

        /// <summary>
        /// Overwrites any earlier user on the current request; when brukerTypeKode is omitted,
        /// PERSON is stored.
        /// </summary>
        public void CreateBruker(string brukerId, string brukerTypeKode = "PERSON")
        {
            var request = GetTarget<FinnUtbetalingListeRequest>();
            request.__bruker = new Bruker2();
            request.__bruker.brukerId = brukerId;
            request.__bruker.brukertypeKode = brukerTypeKode;
        }

        public void CreateYtelsestypeKodeListItem(string ytelsestypekodeliste)
        {
            var request = GetTarget<FinnUtbetalingListeRequest>();
            if (request.__ytelsesfilter == null)
            {
                request.__ytelsesfilter = new Ytelsesfilter();
            }
            request.__ytelsesfilter.Add(ytelsestypekodeliste);
        }

        /// <summary>
        /// Reuses an existing period and overwrites both bounds; the fom and tom setters also raise
        /// the Specified flags, so both elements are written. The dates are stored as given,
        /// without checking their order.
        /// </summary>
        public void CreatePeriode(DateTime fromDate, DateTime toDate)
        {
            var request = GetTarget<FinnUtbetalingListeRequest>();
            if (request.__posteringsperiodefilter == null)
            {
                request.__posteringsperiodefilter = new Periode2();
            }
            request.__posteringsperiodefilter.fom = fromDate;
            request.__posteringsperiodefilter.tom = toDate;
        }
    }
}
