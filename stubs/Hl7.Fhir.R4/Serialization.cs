// Replacement for Hl7.Fhir.Serialization (ToJson, FhirJsonParser) and Hl7.Fhir.Rest.FhirOperationException of the
// Firely SDK (served versions do not support net48). FHIR JSON of the model classes in Model.cs/Resources.cs:
// camelCase element names, empty elements left out, resourceType on every resource, primitive elements
// (FhirString, Code<T> ...) written as their value, enum members as their FHIR code.
using System;
using System.Collections;
using System.Linq;
using System.Net;
using System.Reflection;
using Hl7.Fhir.Model;
using Hl7.Fhir.Utility;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace Hl7.Fhir.Serialization
{
    public static class FhirSerializationExtensions
    {
        public static string ToJson(this Base instance) => FhirJson.Write(instance).ToString(Formatting.None);
    }

    public class FhirJsonParser
    {
        /// <summary>
        /// In this stub, elements the target class does not declare are skipped, and a code that
        /// matches no enum member becomes null. The Firely parser, by default, throws a
        /// FormatException for an unknown element.
        /// </summary>
        public T Parse<T>(string json) where T : Base => (T)FhirJson.Read(JToken.Parse(json), typeof(T));
    }

    internal static class FhirJson
    {
        private static string ElementName(PropertyInfo p)
        {
            var name = p.Name.EndsWith("Element") && p.Name != "Element" ? p.Name.Substring(0, p.Name.Length - "Element".Length) : p.Name;
            if (name == "ElementId") name = "id";
            return char.ToLowerInvariant(name[0]) + name.Substring(1);
        }

        private static PropertyInfo[] Elements(Type t) =>
            t.GetProperties(BindingFlags.Public | BindingFlags.Instance).Where(p => p.CanRead && p.GetIndexParameters().Length == 0 && p.Name != "TypeName" && p.Name != "ObjectValue" && p.GetCustomAttribute<Hl7.Fhir.Introspection.NotMappedAttribute>() == null).ToArray();

        public static JToken Write(object value)
        {
            switch (value)
            {
                case null: return null;
                case PrimitiveType primitive: return Write(primitive.ObjectValue);
                case Enum e:
                    var literal = e.GetType().GetField(e.ToString())?.GetCustomAttribute<EnumLiteralAttribute>()?.Literal;
                    return new JValue(literal ?? e.ToString());
                case string s: return s.Length == 0 ? null : new JValue(s);
                case DateTimeOffset d: return new JValue(d.ToString("yyyy-MM-ddTHH:mm:sszzz"));
                case DateTime d: return new JValue(d.ToString("yyyy-MM-ddTHH:mm:ss"));
                case bool or int or long or decimal or double: return new JValue(value);
                case IEnumerable list:
                    var array = new JArray(list.Cast<object>().Select(Write).Where(v => v != null));
                    return array.Count == 0 ? null : array;
            }

            var obj = new JObject();
            if (value is Resource resource) obj["resourceType"] = resource.TypeName;
            foreach (var p in Elements(value.GetType()))
            {
                var token = Write(p.GetValue(value));
                if (token != null) obj[ElementName(p)] = token;
            }
            return obj.Count == 0 ? null : obj;
        }

        public static object Read(JToken token, Type type)
        {
            if (token == null || token.Type == JTokenType.Null) return null;
            var underlying = Nullable.GetUnderlyingType(type) ?? type;
            if (underlying.IsEnum)
            {
                var code = token.ToString();
                var field = underlying.GetFields(BindingFlags.Public | BindingFlags.Static)
                    .FirstOrDefault(f => f.GetCustomAttribute<EnumLiteralAttribute>()?.Literal == code || f.Name == code);
                return field?.GetValue(null);
            }
            if (typeof(PrimitiveType).IsAssignableFrom(underlying))
            {
                var primitive = Activator.CreateInstance(underlying);
                var valueProperty = underlying.GetProperty("Value");
                valueProperty.SetValue(primitive, Read(token, valueProperty.PropertyType));
                return primitive;
            }
            if (underlying == typeof(string) || underlying.IsPrimitive || underlying == typeof(decimal) || underlying == typeof(DateTimeOffset) || underlying == typeof(DateTime))
                return token.ToObject(underlying);
            if (underlying.IsGenericType && typeof(IEnumerable).IsAssignableFrom(underlying))
            {
                var itemType = underlying.GetGenericArguments()[0];
                var list = (IList)Activator.CreateInstance(typeof(System.Collections.Generic.List<>).MakeGenericType(itemType));
                foreach (var item in token as JArray ?? new JArray(token)) list.Add(Read(item, itemType));
                return list;
            }

            var target = underlying;
            if (token is JObject o && o["resourceType"] != null && underlying.IsAbstract)
                target = typeof(Resource).Assembly.GetTypes().FirstOrDefault(t => typeof(Resource).IsAssignableFrom(t) && !t.IsAbstract && t.Name == (string)o["resourceType"]) ?? underlying;
            if (target.IsAbstract) return null;
            var instance = Activator.CreateInstance(target);
            foreach (var p in Elements(target).Where(p => p.CanWrite))
            {
                var child = (token as JObject)?[ElementName(p)];
                if (child != null) p.SetValue(instance, Read(child, p.PropertyType));
            }
            return instance;
        }
    }
}

namespace Hl7.Fhir.Rest
{
    /// <summary>A FHIR server's refusal: the HTTP status and the OperationOutcome it sent.</summary>
    public class FhirOperationException : Exception
    {
        public FhirOperationException(string message, HttpStatusCode status, OperationOutcome outcome = null) : base(message)
        {
            Status = status;
            Outcome = outcome;
        }

        public HttpStatusCode Status { get; }

        public OperationOutcome Outcome { get; }
    }
}
