/*
 * Holds the fields of a preauthorization status request. The constructor fixes the transaction
 * type, and each property reads or writes an underscore-prefixed field that this class does not
 * declare, so that state is inherited from the Transaction base chain.
 */
using System.Collections.Generic;
using System.Security.Cryptography;
using System.Web.Services.Protocols;

namespace Belrirex.Connect2T
{
    public class PreauthorizationStatusRequest : Transaction
    {
        public PreauthorizationStatusRequest()
        {
            // The type is stamped once per new instance, before any property is set, and no
            // property in this class changes it afterwards.
            _Type = Transaction.Types.PreauthorizationStatusRequest;
        }

        /// <summary>
        /// The bool? and char? properties can hold null as well as a value; every accessor here
        /// passes values straight through with no checks.
        /// </summary>
        public bool? PrintReceipt {
            get { return _PrintReceipt; }
            set { _PrintReceipt = value; }
        }

        public string CardholderLanguage {
            get { return _CardholderLanguage; }
            set { _CardholderLanguage = value; }
        }

        public string MerchantLanguage {
            get { return _MerchantLanguage; }
            set { _MerchantLanguage = value; }
        }

        public string ExternalReference {
            get { return _ExternalReference; }
            set { _ExternalReference = value; }
        }

        /// <summary>
        /// The setter stores the list reference itself, so later edits to the caller's list show
        /// through this property.
        /// </summary>
        public List<StringMap> CustomData {
            get { return _CustomData; }
            set { _CustomData = value; }
        }

        public char? EnableDialog {
            get { return _EnableDialog; }
            set { _EnableDialog = value; }
        }

        public string EchoData {
            get { return _EchoData; }
            set { _EchoData = value; }
        }

        public string MerchantId {
            get { return _MerchantId; }
            set { _MerchantId = value; }
        }

        public bool? EnableExternalNetworking {
            get { return _EnableExternalNetworking; }
            set { _EnableExternalNetworking = value; }
        }

        public string Token {
            get { return _Token; }
            set { _Token = value; }
        }

        public string ProtocolVersion {
            get { return _ProtocolVersion; }
            set { _ProtocolVersion = value; }
        }

        public bool? SendReceipt {
            get { return _SendReceipt; }
            set { _SendReceipt = value; }
        }
    }
}
