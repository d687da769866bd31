/*
 * Converts objects to and from JSON text with DataContractJsonSerializer, moving bytes through an
 * in-memory stream as UTF-8; the two methods mirror each other.
 */
using System.IO;
using System.Runtime.Serialization.Json;
using System.Text;

namespace Rallavik.Online.Infrastructure.Serializing
{
    public static class DataSerializer
    {
        public static string SerializeToString<T>(T toSerialize) where T : new()
        {
            // A null object yields null rather than JSON text.
            if (toSerialize == null)
            {
                return null;
            }
            var json = new DataContractJsonSerializer(typeof(T));
            string retVal;
            using (var ms = new MemoryStream())
            {
                json.WriteObject(ms, toSerialize);
                // ToArray copies the whole written buffer whatever the stream position, so no
                // rewind is needed.
                retVal = Encoding.UTF8.GetString(ms.ToArray());
            }
            return retVal;
        }

        public static T DeSerializeFromString<T>(string serialized) where T : new()
        {
            // Null or empty text yields default(T), which is null for reference types, not a new
            // instance.
            if (string.IsNullOrEmpty(serialized))
            {
                return default(T);
            }
            var json = new DataContractJsonSerializer(typeof(T));
            T retVal;
            using (var ms = new MemoryStream(Encoding.UTF8.GetBytes(serialized)))
            {
                retVal = (T)json.ReadObject(ms);
            }
            return retVal;
        }
    }
}
