/*
 * Holds connection and proxy settings for the messaging client in an XML-serializable form. Host,
 * Port and Timeout reach XML through public backing fields named after their elements, and their
 * properties are marked to be ignored. A new instance starts with port 8085 and a timeout of
 * "10000" milliseconds, stored as text.
 */
namespace Galbemex.Samhandling.KomClient.ClientCore {
    using System;
    using System.Xml.Serialization;

    [Serializable]
    public class ClientConfiguration
    {
        [XmlElement(ElementName = "Host")]
        public string __Host;

        [XmlElement(ElementName = "Port")]
        public int __Port;
        
        [XmlElement(ElementName = "Timeout")]
        public string __Timeout;

        public ClientConfiguration()
        {
            Timeout = 10000.ToString();
            Port = 8085;
        }

        /// <summary>
        /// These auto-properties are serialized under their own names, since XmlSerializer writes
        /// public read-write properties by default.
        /// </summary>
        public string Username { get; set; }
        public string Password { get; set; }

        [XmlIgnore]
        public string Host
        {
            get { return __Host; }
            set { __Host = value; }
        }

        [XmlIgnore]
        public int Port
        {
            get { return __Port; }
            set { __Port = value; }
        }

        [XmlIgnore]
        public string Timeout
        {
            get { return __Timeout; }
            set { __Timeout = value; }
        }

        public bool UseProxy { get; set; }
        public string ProxyHost { get; set; }
        public int ProxyPort { get; set; }
        public string ProxyUsername { get; set; }
        public string ProxyPassword { get; set; }
    }
}
