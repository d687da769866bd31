/*
 * Keeps the active Country for the current async flow through AsyncLocal. Current is null until
 * Initialize runs in that flow. A value set there reaches async work started afterwards, but not
 * the caller that awaited it.
 */
using System.Threading;
using Rallavik.Service.Domain.Utilities;

namespace Rallavik.Service.Domain.Utilities;

public class CountrySettings
{
    private static readonly AsyncLocal<CountrySettings> _current;

    static CountrySettings()
    {
        _current = new();
    }

    private CountrySettings() { }

    public Country Value { get; private set; }

    public static CountrySettings Current
    {
        get => _current.Value;
        private set => _current.Value = value;
    }

    public static void Initialize(Country value)
    {
        // Creates a fresh instance rather than changing the old one, because Value can only be set
        // privately.
        Current = new()
        {
            Value = value,
        };
    }
}
