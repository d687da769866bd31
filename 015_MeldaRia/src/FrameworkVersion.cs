/*
 * Holds a framework version number with an optional service pack and profile name, and formats
 * them as one display string. The shorter constructors chain to the full one with an empty profile
 * and service pack 0.
 */
using System;

namespace MeldaRia
{
    public class FrameworkVersion
    {
        public string Profile { get; private set; }
        public int ServicePack { get; private set; }
        public Version Version { get; private set; }
        /// <summary>
        /// A null or empty profile counts as full. Otherwise the match ignores case through
        /// ToUpper, so "full" gives true and "Client" gives false.
        /// </summary>
        public bool IsFull
        {
            get
            {
                if (!string.IsNullOrEmpty(this.Profile))
                {
                    if (this.Profile.ToUpper().Equals("FULL"))
                    {
                        return true;
                    }
                    else
                    {
						return false;
                    }
                }
                else
                {
                    return true;
                }
            }
        }

        public FrameworkVersion(string profile, int servicePack, Version version)
        {
            this.Profile = profile;
            this.ServicePack = servicePack;
            this.Version = version;
        }

        public FrameworkVersion(int servicePack, Version version) : this(string.Empty, servicePack, version)
        {
        }

        public FrameworkVersion(Version version) : this(string.Empty, 0, version)
        {
        }

        /// <summary>
        /// Version 4.0 with service pack 1 and profile "Client" gives "4.0 SP1 Client". A service
        /// pack of 0 or less adds nothing, and so does an empty profile.
        /// </summary>
        public override string ToString()
        {
            string result = this.Version.ToString();
            if (this.ServicePack > 0)
            {
                result = result + " SP" + this.ServicePack;
            }
            if (!string.IsNullOrEmpty(this.Profile))
            {
                result = result + " " + this.Profile;
            }
            return result;
        }
    }
}
