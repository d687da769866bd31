/*
 * Makes Json.NET read or write any property that has a getter or setter of any accessibility, so
 * deserialization can fill properties with private setters.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;
using System.Reflection;

namespace Rallavik.Online.Infrastructure.ORM.Dapper;

public class NonPublicPropertiesResolver : DefaultContractResolver
{
    protected override JsonProperty CreateProperty(MemberInfo member, MemberSerialization memberSerialization)
    {
        var prop = base.CreateProperty(member, memberSerialization);

        if (member is PropertyInfo pi)
        {
            prop.Readable = pi.GetMethod != null;
            prop.Writable = pi.SetMethod != null;
        }

        return prop;
    }
}
