/*
 * Parses this library assembly's informational version into a System.Version, dropping any
 * pre-release or build-metadata suffix.
 */
using System;
using System.Reflection;


namespace Rallavik.Windows.Utilities
{
    public class VersionService
    {
        public static Version Version
        {
            get
            {
                var infrastructureAssembly = Assembly.GetExecutingAssembly().GetCustomAttribute<AssemblyInformationalVersionAttribute>()
                    ?? throw new ArgumentNullException("Can't get current installed version. Infrastructure assembly is null.");

                var version = infrastructureAssembly.InformationalVersion;
                // Cuts the captured version string at the first occurrence of the character,
                // changing it for the next call.
                string GetVersion(char developmentCharacter)
                {
                    var developmentCharacterIndex = version.IndexOf(developmentCharacter);

                    if (developmentCharacterIndex > -1)
                    {
                        version = version.Substring(0, developmentCharacterIndex);
                    }

                    return version;
                }

                // "1.2.3-beta+abc" becomes "1.2.3" after the '-' cut, and "1.2.3+abc" becomes
                // "1.2.3" after the '+' cut.
                version = GetVersion('-');
                version = GetVersion('+');

                // Throws unless the remaining text has two to four numeric components.
                return new Version(version);
            }
        }
    }
}
