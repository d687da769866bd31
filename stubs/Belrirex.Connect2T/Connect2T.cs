// Stand-in for Belrirex's Connect2T SDK (Belrirex.Connect2T: Connection, Transaction and its requests,
// Response, MessageReceivedArgs, TerminalConfig). No Belrirex terminal is attached on this machine: a
// Connection over Ethernet first opens a TCP connection to the given address and port, a serial one
// checks the COM port; the terminal's own message protocol is not rebuilt, so the connection then
// reports that no Connect2T terminal answered (an exception, as the SDK gives when it cannot connect).
using System;
using System.Collections.Generic;
using System.IO;
using System.Net.Sockets;

namespace Belrirex.Connect2T
{
    public enum CommunicationType
    {
        Com,
        Ethernet
    }

    public struct TerminalConfig
    {
        public CommunicationType CommunicationType;
        public string Ip;
        public int Port;
        public int ComPort;
        public int Baudrate;
    }

    /// <summary>Outcome of a transaction as the terminal numbers it (0 approved, 1 declined, 2 cancelled).</summary>
    public enum TransactionResult
    {
        Approved = 0,
        Declined = 1,
        Cancelled = 2,
        Unknown = 3
    }

    /// <summary>ISO 4217 numeric currency codes.</summary>
    public enum CurrencyCode
    {
        DKK = 208,
        ISK = 352,
        NOK = 578,
        SEK = 752,
        GBP = 826,
        USD = 840,
        EUR = 978
    }

    public class StringMap
    {
        public string key { get; set; }
        public string value { get; set; }
    }

    /// <summary>Base of every request: the fields the requests expose as properties.</summary>
    public abstract class Transaction
    {
        public enum Types
        {
            SaleRequest,
            ReversalRequest,
            RefundRequest,
            CancelRequest,
            SettleRequest,
            GetSalesLocationsRequest,
            PreauthorizationStatusRequest
        }

        protected Types _Type;
        protected bool? _PrintReceipt;
        protected string _CardholderLanguage;
        protected string _MerchantLanguage;
        protected string _ExternalReference;
        protected List<StringMap> _CustomData;
        protected char? _EnableDialog;
        protected string _EchoData;
        protected string _MerchantId;
        protected bool? _EnableExternalNetworking;
        protected string _Token;
        protected string _ProtocolVersion;
        protected bool? _SendReceipt;

        protected string _MessageType;

        public string GetMessageType
        {
            get { return _MessageType ?? _Type.ToString(); }
        }
    }

    /// <summary>A request of the terminal's money and administration family (the properties the callers set).</summary>
    public abstract class TerminalRequest : Transaction
    {
        public char? EnableDialog { get { return _EnableDialog; } set { _EnableDialog = value; } }
        public bool? EnableExternalNetworking { get { return _EnableExternalNetworking; } set { _EnableExternalNetworking = value; } }
        public bool? SendReceipt { get { return _SendReceipt; } set { _SendReceipt = value; } }
        public string SalesLocationID { get; set; }
    }

    public class SaleRequest : TerminalRequest
    {
        public SaleRequest() { _Type = Types.SaleRequest; }
        public string CurrencyCode { get; set; }
        public int? BaseAmount { get; set; }
    }

    public class RefundRequest : TerminalRequest
    {
        public RefundRequest() { _Type = Types.RefundRequest; }
        public string CurrencyCode { get; set; }
        public int? BaseAmount { get; set; }
    }

    public class ReversalRequest : TerminalRequest
    {
        public ReversalRequest() { _Type = Types.ReversalRequest; }
    }

    public class CancelRequest : Transaction
    {
        public CancelRequest() { _Type = Types.CancelRequest; }
    }

    public class SettleRequest : TerminalRequest
    {
        public SettleRequest() { _Type = Types.SettleRequest; }
        public bool? ExtraSettleInformation { get; set; }
    }

    public class GetSalesLocationsRequest : Transaction
    {
        public GetSalesLocationsRequest() { _Type = Types.GetSalesLocationsRequest; }
    }

    /// <summary>A message from the terminal (the properties the callers read; the rest they read by reflection).</summary>
    public class Response : Transaction
    {
        public Response(string messageType)
        {
            _MessageType = messageType;
        }

        public int? Result { get; set; }
        public int? TransactionResult { get; set; }
        public int? MaintenanceStatus { get; set; }
        public int? DialogId { get; set; }
        public int? DialogType { get; set; }
        public List<StringMap> SalesLocations { get; set; }
    }

    public class MessageReceivedArgs : EventArgs
    {
        private readonly Response _data;
        private readonly string _messageInfo;

        public MessageReceivedArgs(Response data, string messageInfo)
        {
            _data = data;
            _messageInfo = messageInfo;
        }

        public Response GetData() { return _data; }

        public string GetMessageInfo() { return _messageInfo; }
    }

    public class Connection : IDisposable
    {
        private readonly EventHandler<MessageReceivedArgs> _requestCallback;
        private readonly EventHandler<MessageReceivedArgs> _errorCallback;
        private readonly EventHandler<MessageReceivedArgs> _networkCallback;

        public string LogPrefix { get; set; }
        public string LogPath { get; set; }
        public bool ConnectionStatus { get; private set; }

        public Connection(string ip, int port, EventHandler<MessageReceivedArgs> requestCallback, EventHandler<MessageReceivedArgs> errorCallback, EventHandler<MessageReceivedArgs> networkInformationCallback)
        {
            _requestCallback = requestCallback;
            _errorCallback = errorCallback;
            _networkCallback = networkInformationCallback;
            using (var client = new TcpClient())
            {
                client.Connect(ip, port);
            }
            throw new IOException("No Connect2T terminal answered at " + ip + ":" + port + " (terminal stand-in).");
        }

        public Connection(int comPort, int baudrate, EventHandler<MessageReceivedArgs> requestCallback, EventHandler<MessageReceivedArgs> errorCallback, EventHandler<MessageReceivedArgs> networkInformationCallback)
        {
            _requestCallback = requestCallback;
            _errorCallback = errorCallback;
            _networkCallback = networkInformationCallback;
            throw new IOException("No Connect2T terminal on COM" + comPort + " (terminal stand-in).");
        }

        public void SendRequest(Transaction request)
        {
            throw new InvalidOperationException("Connect2T connection is not open.");
        }

        public void Dispose()
        {
            ConnectionStatus = false;
        }
    }
}
