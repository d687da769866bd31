/*
 * Defines the root linkmessage document and the types nested under it, and turns a filled-in
 * message into UTF-8 XML bytes. A linkmessage carries id and type attributes, a Header and an
 * Envelope; the Envelope holds an ArrayList-based collection of IMessageData entries, each
 * inheriting its id attribute from MessageData. The header, envelope and collection are created
 * lazily by their properties, so entries can be added through the envelope property with no prior
 * setup, after which Serialize writes the whole tree.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.SMSLink.XmlClasses
{
    using System;
    using System.ComponentModel;
    using System.Runtime.InteropServices;
    using System.Text;
    using System.Xml.Serialization;
    using System.IO;
    using System.Xml;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

    [SerializableAttribute()]
    [XmlType(TypeName = "MessageData")]
    [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    public class MessageData
    {
        [XmlAttributeAttribute(AttributeName = "id", DataType = "string")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public string __id;

        /// <summary>
        /// Stores the Guid as its hyphenated 36-character string; the parameterless form leaves id
        /// null, so no id attribute is written.
        /// </summary>
        protected MessageData(Guid messageId)
        {
            id = messageId.ToString();
        }

        protected MessageData()
        {
        }

        /// <summary>
        /// Value of the attribute id
        /// </summary>
        [XmlIgnoreAttribute()]
        public string id
        {
            get => __id;
            set => __id = value;
        }
    }

    /// <summary>
    /// Typed wrappers over ArrayList; the inherited Add(object) still accepts any object, and
    /// reading such an item through the typed indexer throws InvalidCastException.
    /// </summary>
    [SerializableAttribute()]
    [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    public class IMessageDataCollection : System.Collections.ArrayList
    {
        public IMessageData Add(IMessageData obj)
        {
            base.Add(obj);
            return obj;
        }

        public void Insert(int index, IMessageData obj)
        {
            base.Insert(index, obj);
        }

        public void Remove(IMessageData obj)
        {
            base.Remove(obj);
        }

        public new IMessageData this[int index]
        {
            get => (IMessageData)base[index];
            set => base[index] = value;
        }
    }


    [SerializableAttribute()]
    [XmlType(TypeName = "Envelope")]
    [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    public class Envelope
    {
        /// <summary>
        /// The collection type combined with Type IMessageData makes each item a messagedata
        /// element placed directly inside envelope, with no wrapping element.
        /// </summary>
        [XmlElementAttribute(Type = typeof(IMessageData), ElementName = "messagedata", IsNullable = false,
             Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public IMessageDataCollection __messagedataCollection;

        /// <summary>
        /// Dispatch id -4 is the COM identifier for an enumerator, letting COM clients iterate the
        /// entries.
        /// </summary>
        [DispId(-4)]
        public System.Collections.IEnumerator GetEnumerator()
            => messagedataCollection.GetEnumerator();

        public IMessageData Add(IMessageData obj) => messagedataCollection.Add(obj);

        [XmlIgnoreAttribute()]
        public IMessageData this[int index] => messagedataCollection[index];

        [XmlIgnoreAttribute()]
        public int Count => messagedataCollection.Count;

        public void Clear()
        {
            messagedataCollection.Clear();
        }

        public IMessageData Remove(int index)
        {
            // Removal goes by object, and ArrayList.Remove drops the first equal entry, so if the
            // same object also sits earlier in the list, that earlier copy is removed instead of
            // the one at index.
            IMessageData obj = messagedataCollection[index];
            messagedataCollection.Remove(obj);
            return obj;
        }

        public void Remove(object obj)
        {
            messagedataCollection.Remove(obj);
        }

        [XmlIgnoreAttribute()]
        public IMessageDataCollection messagedataCollection
        {
            get
            {
                // Creating the collection on first access lets Add, Count and the indexer work on
                // a fresh Envelope; if the field is never touched it stays null and the envelope
                // has no messagedata children.
                if (__messagedataCollection == null)
                {
                    __messagedataCollection = new IMessageDataCollection();
                }
                return __messagedataCollection;
            }
            set => __messagedataCollection = value;
        }
    }

    [SerializableAttribute()]
    [XmlRootAttribute(ElementName = "linkmessage", IsNullable = false)]
    public class linkmessage
    {
        [XmlAttributeAttribute(AttributeName = "id", DataType = "string")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public string __id;

        [XmlAttributeAttribute(AttributeName = "type", DataType = "string")]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public string __type;

        [XmlElementAttribute(Type = typeof(Header), ElementName = "header", IsNullable = false,
             Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public Header __header;

        [XmlElementAttribute(Type = typeof(Envelope), ElementName = "envelope", IsNullable = false,
             Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public Envelope __envelope;

        public linkmessage(Guid internalId)
        {
            type = "smslink";
            id = internalId.ToString();
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="linkmessage"/> class.
        /// </summary>
        public linkmessage()
        {
            type = "smslink";
        }

        /// <summary>
        /// Serializes the whole tree with XmlSerializer into a new MemoryStream and returns the
        /// result of StreamHelper.RemoveByteOrderMark on that stream.
        /// </summary>
        public MemoryStream Serialize()
        {
            var memoryStream = new MemoryStream();
            // Encoding.UTF8 writes a byte order mark first; disposing the writer leaves
            // memoryStream open because XmlWriterSettings.CloseOutput defaults to false.
            using (var writer = XmlWriter.Create(memoryStream, new XmlWriterSettings
                   {
                       Encoding = Encoding.UTF8
                   }))
            {
                if (writer is null)
                {
                    return null;
                }

                var xns = new XmlSerializerNamespaces();
                // An empty prefix-to-namespace pair stops XmlSerializer from adding the xsi and
                // xsd namespace declarations to the root element.
                xns.Add("", "");

                var serializer = new XmlSerializer(this.GetType());
                serializer.Serialize(writer, this, xns);

                writer.Flush();
            }

            return StreamHelper.RemoveByteOrderMark(memoryStream);
        }
        /// <summary>
        /// Value of the attribute id
        /// </summary>
        [XmlIgnoreAttribute()]
        public string id
        {
            get => __id;
            set => __id = value;
        }

        /// <summary>
        /// Value of the attribute type
        /// </summary>
        [XmlIgnoreAttribute()]
        public string type
        {
            get => __type;
            set => __type = value;
        }

        [XmlIgnoreAttribute()]
        public Header header
        {
            get
            {
                // Creating a default Header on first access gives it the current time and default
                // systemid; if header is never read or set, __header stays null and no header
                // element is written.
                if (__header == null)
                {
                    __header = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.SMSLink.XmlClasses.Header();
                }
                return __header;
            }
            set => __header = value;
        }

        [XmlIgnoreAttribute()]
        public Envelope envelope
        {
            get
            {
                if (__envelope == null)
                {
                    __envelope = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.SMSLink.XmlClasses.Envelope();
                }
                return __envelope;
            }
            set => __envelope = value;
        }
    }
}
