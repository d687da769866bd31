/*
 * Builds the XML message that asks the terminal to abort a payment in progress. It copies the
 * point-of-interaction, sale and service identifiers from the payment request's header, so the
 * terminal can match the abort to the transaction being cancelled.
 */
using System.Xml.Serialization;

namespace Rallavik.Service.Infrastructure.PayTerminals.Nexo;

/// <summary>
/// https://developer.nexo-standards.org/usage/message-description/current/message-description.html#MsgAbortRequest
/// </summary>
[XmlRoot("AbortRequest")]
public class AbortRequest
{
    [XmlElement("MessageReference")]
    public AbortMessageReference Message { get; set; }

    [XmlElement("AbortReason")]
    public string Reason { get; set; }

    /// <summary>
    /// Pass the header of the payment being cancelled, not the abort message's own header. The
    /// reason text is fixed.
    /// </summary>
    public static AbortRequest Create(MessageHeader paymentRequestHeader) => new()
    {
        Message = new AbortMessageReference
        {
            Category = MessageCategory.Payment,
            PoiId = paymentRequestHeader.POIID,
            SaleId = paymentRequestHeader.SaleID,
            ServiceId = paymentRequestHeader.ServiceID
        },
        Reason = "Abort by OpusDental"
    };
}

public class AbortMessageReference
{
    [XmlAttribute("MessageCategory")]
    public MessageCategory Category { get; set; }

    [XmlAttribute("POIID")]
    public string PoiId { get; set; }

    [XmlAttribute("SaleID")]
    public string SaleId { get; set; }

    [XmlAttribute("ServiceID")]
    public string ServiceId { get; set; }
}
