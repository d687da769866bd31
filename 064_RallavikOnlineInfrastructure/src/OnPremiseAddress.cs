/*
 * Wraps an absolute Uri together with a ChannelType so an on-premise endpoint can be serialized
 * through both DataContract and Json.NET and kept in sorted or hashed collections. Equality and
 * hashing look only at Uri, and ChannelType plays no part in them.
 */
using System;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Rallavik.Online.Infrastructure.ServiceBus.Enums;

namespace Rallavik.Online.Infrastructure
{
    [DataContract]
    [JsonObject(MemberSerialization.OptOut)]
    public class OnPremiseAddress : IEquatable<OnPremiseAddress>, IComparable<OnPremiseAddress>
    {
        public OnPremiseAddress() { }
        /// <summary>
        /// UriKind.Absolute makes a relative string throw UriFormatException here.
        /// </summary>
        public OnPremiseAddress(string address) => Uri = new Uri(address, UriKind.Absolute);
        public OnPremiseAddress(Uri address) => Uri = address;

        [DataMember(Order = 1)]
        public Uri Uri { get; set; }

        [DataMember(Order = 2)]
        public ChannelType ChannelType { get; set; }

        /// <summary>
        /// Orders by the full unescaped absolute URI, ignoring case.
        /// </summary>
        public int CompareTo(OnPremiseAddress other) =>
            Uri.Compare(Uri, other.Uri, UriComponents.AbsoluteUri, UriFormat.Unescaped, StringComparison.OrdinalIgnoreCase);

        public override bool Equals(object obj)
        {
            OnPremiseAddress other = obj as OnPremiseAddress;
            if (other == null) return false;
            if (ReferenceEquals(this, other)) return true;
            return Equals(other);
        }

        public bool Equals(OnPremiseAddress other) => Uri == other.Uri;

        public override string ToString() => Uri.ToString();

        public override int GetHashCode()
        {
            // A null Uri leaves the hash at 41, the same value for every such instance.
            var hashCode = 41;
            if (Uri != null) hashCode = (hashCode * 59) + Uri.GetHashCode();
            return hashCode;
        }
    }
}
