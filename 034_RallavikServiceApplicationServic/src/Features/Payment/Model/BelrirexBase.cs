/*
 * JSON pieces shared by the payment and refund requests: custom data that carries the journal id
 * and amount as strings, and an amount object with a base value and a currency symbol.
 */
using Newtonsoft.Json;
using Rallavik.Service.Domain.Utilities;

namespace Rallavik.Service.ApplicationServices.Features.Payment.Model;

public abstract class BelrirexBase
{
    public class CustomData
    {
        [JsonProperty("journalId")]
        public string JournalId { get; set; }
        [JsonProperty("amount")]
        public string Amount { get; set; }
    }

    public class Amount
    {
        public Amount()
        {
            // The currency is fixed when the object is built, from the current country setting:
            // SEK for Sweden and NOK for any other country. The private setter keeps callers from
            // changing it.
            Currency = CountrySettings.Current.Value == Country.Sweden ? "SEK" : "NOK";
        }

        [JsonProperty("currencySymbol")]
        public string Currency { get; private set; }
        [JsonProperty("base")]
        public decimal Base { get; set; }
    }
}
