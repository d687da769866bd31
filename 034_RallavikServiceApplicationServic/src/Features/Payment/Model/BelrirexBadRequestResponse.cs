/*
 * Error payload with a numeric id and a description, read through Newtonsoft.Json attributes.
 * GetException turns it into a CoreException with a localized or generic message.
 */
using Newtonsoft.Json;
using Rallavik.Service.Domain.Exceptions;
using Rallavik.Service.i18n;
using System;

namespace Rallavik.Service.ApplicationServices.Features.Payment.Model;
#nullable disable

public class BelrirexBadRequestResponse
{
    public enum BelrirexErrorCodes
    {
        TipNotActive = 9,
        MultiMerchantNotActive = 10,
        IncorrectCurrency = 4
    }

    [JsonProperty("id")]
    public int Id { get; set; }
    [JsonProperty("description")]
    public string Description { get; set; }

    public Exception GetException()
    {
        // Casting any int to the enum succeeds. Only ids 4 and 10 get localized messages, and
        // every other id, including 9, takes the default. For example, id 7 with description Bad
        // gives "Error code: 7 with description: 'Bad'".
        switch ((BelrirexErrorCodes)Id)
        {
            case BelrirexErrorCodes.IncorrectCurrency:
                return new CoreException(Terminals.PayTerminal_IncorrectCurreny);
            case BelrirexErrorCodes.MultiMerchantNotActive:
                return new CoreException(Terminals.PayTertminal_Multimerchant_NotActivated);
            default:
                return new CoreException($"Error code: {Id} with description: '{Description}'");
        }
    }
}
#nullable restore
