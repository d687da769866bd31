/*
 * Signs an XML message through the NetId service. Send parses the Message bytes as XML, asks the
 * service to sign the document and reports success or failure in Result rather than throwing.
 */
using Rallavik.Service.ApplicationServices.Features.Pki.Models;
using Rallavik.Service.Domain.Features.Pki;
using Serilog;
using System;
using System.Xml;

namespace Rallavik.Service.ApplicationServices.Features.Pki;

public class SignMessage
{
    public class Command
    {
        public INetIdService NetIdService;
        public byte[] Message { get; set; }

        public Result Send()
        {
            var xMessage = new XmlDocument();

            using var inputStream = new System.IO.MemoryStream(Message);
            // Parsing happens before the try, so malformed XML or a null Message throws from Send
            // instead of producing a FAILURE result.
            xMessage.Load(inputStream);

            var signedMessage = Array.Empty<byte>();
            var status = SignMessageStatus.SUCCESS;
            var errorMessage = string.Empty;
            // Any signing exception is logged with its stack trace and sets the status to FAILURE
            // with the exception's message. SignedMessage then stays an empty array, not null.
            try
            {
                signedMessage = NetIdService.Sign(xMessage);
            }
            catch (Exception ex)
            {
                Log.Error($"Exception: {ex.Message}, {ex.StackTrace}");
                status = SignMessageStatus.FAILURE;
                errorMessage = ex.Message;
            }

            return new Result
            {
                SignedMessage = signedMessage,
                Status = status,
                ErrorMessage = errorMessage,
            };
        }
    }

    public class Result
    {
        public byte[] SignedMessage { get; set; }
        public string ErrorMessage { get; set; }
        public string Status { get; set; }
    }
}
