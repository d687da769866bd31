/*
 * Base request and response types, where a response carries an error message, and a three-state
 * validation kind.
 */
namespace Rallavik.Service.ApplicationServices.Core;
#nullable disable

public class OperationRequest
{
}

public class OperationResponse
{
    public string ErrorMessage { get; set; }
}

public enum ValidationType
{
    None,
    ActionRequired,
    Confirmation
}
#nullable restore
