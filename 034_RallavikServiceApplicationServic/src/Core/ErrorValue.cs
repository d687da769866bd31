/*
 * A flattened error entry for responses. The constructors fix the message, property and attempted
 * value, while ErrorCode and ErrorTitle can be set afterwards.
 */
namespace Rallavik.Service.ApplicationServices.Core;

public class ErrorValue
{
    public ErrorValue(
        string errorMessage,
        string propertyName = null)
    {
        ErrorMessage = errorMessage;
        PropertyName = propertyName;
    }

    public ErrorValue(
        string errorMessage,
        string propertyName,
        object attemptedValue) : this(errorMessage, propertyName)
    {
        AttemptedValue = attemptedValue;
    }

    public string ErrorMessage { get; }
    public string PropertyName { get; }
    public object AttemptedValue { get; }
    public string ErrorCode { get; set; }
    public string ErrorTitle { get; set; }

    /// <summary>
    /// A null member prints as nothing, so message Required on property Name with no value gives
    /// "Message: Required Property: Name Value: ".
    /// </summary>
    public override string ToString()
        => $"Message: {ErrorMessage} Property: {PropertyName} Value: {AttemptedValue}";
}
