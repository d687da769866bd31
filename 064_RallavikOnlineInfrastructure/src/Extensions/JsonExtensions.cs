using System.Collections.Generic;
using System.IO;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace Rallavik.Online.Infrastructure.Extensions {
    public static class JsonExtensions {
        /// <summary>
        /// Serializes given object into Json format. This solution follows Jason:API standard, where the
        /// topmost node is the name of the Type of the given object.
        /// Nested objects are not required to comply with Jason:API standart.
        /// The object has to be decorated with [JsonProperty] attributes if you want to rename the properties.
        /// </summary>
        public static string Serialize<T>(this T @object) {
            // Wraps the value under its runtime type name. For example, an Order gives {"Order":
            // {...}}, and a derived instance uses the derived name.
            var jToken = JToken.FromObject(@object);

            var json = new JObject(new JProperty(@object.GetType().Name, jToken)).ToString();

            return json;
        }

        /// <summary>
        /// Serializes object of IEnumerable type generic List T, propertychildren of the object not included.
        /// </summary>
        /// <typeparam name="T">Name of the type of object inside the given List</typeparam>
        /// <param name="list">IEnumerable list</param>
        public static string ToJsonArraySimple<T>(this List<T> list) {
            var sw = new StringWriter();
            var jw = new JsonTextWriter(sw);

            jw.WriteStartArray();

            // Each element is written as the string from its ToString(). For example, [1,2] gives
            // ["1","2"].
            for (var i = 0; i < list.Count; i++) jw.WriteValue(list[i].ToString());

            jw.WriteEndArray();

            return sw.ToString();
        }

        public static List<T> ParseJsonArraySimple<T>(string json) {
            var reader = new JsonTextReader(new StringReader(json));
            var list = new List<T>();
            while (reader.Read()) {
                // Array start and end tokens and JSON nulls carry no Value, so they are skipped.
                if (reader.Value != null) {
                    // Each value goes through ConvertTo, so ["1","2"] read as int gives 1 and 2.
                    list.Add(reader.Value.ConvertTo<T>());
                }
            }

            return list;
        }
    }
}
