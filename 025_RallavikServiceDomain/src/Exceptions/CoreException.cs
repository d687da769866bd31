/*
 * Exception carrying only a message; the printer lookup throws it when no installed printer
 * matches.
 */
using System;

namespace Rallavik.Service.Domain.Exceptions;

public class CoreException : Exception
{
    public CoreException(string message) : base(message)
    {
    }
}
