/*
 * Flattens Error objects into ErrorValue entries, copying the message, property name, attempted
 * value, code and title of each one.
 */
using System.Collections.Generic;

namespace Rallavik.Service.ApplicationServices.Core;

public class ErrorResult
{
    public ErrorResult()
    {
        Errors = new List<ErrorValue>();
    }

    /// <summary>
    /// Chaining to the parameterless constructor creates Errors before the loop adds to it. An
    /// empty input leaves the list empty.
    /// </summary>
    public ErrorResult(IEnumerable<Error> errors) : this()
    {
        foreach (var error in errors)
        {
            Errors.Add(new ErrorValue(error.Message, error.PropertyName, error.AttemptedValue)
            {
                ErrorCode = error.Code,
                ErrorTitle = error.Title,
            });
        }
    }

    public ICollection<ErrorValue> Errors { get; }
}
