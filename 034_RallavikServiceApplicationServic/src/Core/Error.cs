/*
 * Holds one error: a message, plus either a title or a property name with the value that was
 * tried. The constructors fill those fields and leave the others null, and Code is the only member
 * that can be set afterwards.
 */
using System;

namespace Rallavik.Service.ApplicationServices.Core;

public class Error : IEquatable<Error>
{
    public Error(string message)
    {
        Message = message;
    }

    public Error(string message, string title)
    {
        Message = message;
        Title = title;
    }

    public Error(string propertyName, string message, object attemptedValue)
    {
        PropertyName = propertyName;
        Message = message;
        AttemptedValue = attemptedValue;
    }

    public string PropertyName { get; }
    public string Message { get; }
    public string Title { get; }
    public object AttemptedValue { get; }
    public string Code { get; set; }

    /// <summary>
    /// Equality uses only Message, compared as strings, so two errors with different property
    /// names, titles or codes still count as equal.
    /// </summary>
    public bool Equals(Error other) => other.Message == Message;

    public override string ToString() => Message;
}
