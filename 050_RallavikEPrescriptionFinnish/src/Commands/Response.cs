/*
 * Holds the outcome of a call and decodes the service's error reply. Response<T> carries the HTTP
 * status, the typed success body and an ErrorResponse, and success is judged only by whether Error
 * is set. ErrorResponse picks a message text by language from its ErrorInfo list.
 */
using System.Collections.Generic;
using System.Linq;
using System.Net;
using RestSharp.Deserializers;

namespace Rallavik.EPrescription.Finnish.Commands
{
    /// <summary>
    /// The outcome of one ERA call: SuccessResult on success, Error otherwise.
    /// </summary>
    public class Response<T>
    {
        public HttpStatusCode StatusCode { get; set; }
        public T SuccessResult { get; set; }
        public ErrorResponse Error { get; set; }

        public bool HasError
        {
            // StatusCode and SuccessResult play no part here; a reply counts as a success whenever
            // Error was left unset.
            get { return Error != null; }
        }

        public bool IsSuccess
        {
            get { return !HasError; }
        }
    }

    /// <summary>
    /// Reply body of calls that return nothing.
    /// </summary>
    public class EmptyResponse
    {
    }

    /// <summary>
    /// ERA error reply: a code and its messages, one per language.
    /// </summary>
    [DeserializeAs(Name = "response")]
    public class ErrorResponse
    {
        [DeserializeAs(Name = "error")]
        public ErrorInfo Error { get; set; }

        public string FinnishErrorDescription
        {
            get { return GetDescription("fi"); }
        }

        public string EnglishErrorDescription
        {
            get { return GetDescription("en"); }
        }

        private string GetDescription(string language)
        {
            // Falls back to the first message when no message has the requested lang. For example,
            // messages [sv, en] asked for fi give the sv text. An empty list makes First() throw
            // InvalidOperationException.
            var message = Error.Messages.FirstOrDefault(m => m.Language == language) ?? Error.Messages.First();
            return message.Value;
        }
    }

    [DeserializeAs(Name = "error")]
    public class ErrorInfo
    {
        [DeserializeAs(Name = "code")]
        public int Code { get; set; }

        [DeserializeAs(Name = "messages")]
        public List<ErrorMessage> Messages { get; set; }
    }

    [DeserializeAs(Name = "message")]
    public class ErrorMessage
    {
        [DeserializeAs(Name = "lang")]
        public string Language { get; set; }

        [DeserializeAs(Name = "text")]
        public string Value { get; set; }
    }
}
