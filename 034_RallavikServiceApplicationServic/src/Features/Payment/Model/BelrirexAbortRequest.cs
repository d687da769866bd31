/*
 * JSON body that names the operation to abort under the key operationId. The constructor sets that
 * id.
 */
using Newtonsoft.Json;
using System;

namespace Rallavik.Service.ApplicationServices.Features.Payment.Model;

public class BelrirexAbortRequest
{
    public BelrirexAbortRequest(Guid operationId)
    {
        OperationId = operationId;
    }

    [JsonProperty("operationId")]
    public Guid OperationId { get; set; }
}
