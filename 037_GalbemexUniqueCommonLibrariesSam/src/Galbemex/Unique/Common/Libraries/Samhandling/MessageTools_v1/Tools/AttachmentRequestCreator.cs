// AttachmentRequestCreator: lets signature references "cid:<id>" read the attachment streams XmlDSigHandler publishes
// while it signs or verifies.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools
{
    /// <summary>
    /// Creator that WebRequest.Create calls for every URI beginning with "cid:". Each call builds a
    /// fresh request, and the attachment is looked up only when GetResponse runs.
    /// </summary>
    internal class AttachmentRequestCreator : IWebRequestCreate
    {
        /// <summary>
        /// One dictionary for the whole process, shared by every request. GetResponse reads it at
        /// the moment it runs, so it must be set before any reference is resolved.
        /// </summary>
        private static Dictionary<string, Stream> _attachments;

        /// <summary>
        /// Runs once, before the type is first used, for example the first time Attachments is set.
        /// Until then, "cid:" URIs have no registered creator.
        /// </summary>
        static AttachmentRequestCreator()
        {
            WebRequest.RegisterPrefix("cid:", new AttachmentRequestCreator());
        }

        /// <summary>The attachments by content id; null while no signature is being made or checked.</summary>
        public static Dictionary<string, Stream> Attachments
        {
            get { return _attachments; }
            set { _attachments = value; }
        }

        public WebRequest Create(Uri uri)
        {
            return new AttachmentWebRequest(uri);
        }

        private class AttachmentWebRequest : WebRequest
        {
            private readonly Uri _uri;

            public AttachmentWebRequest(Uri uri)
            {
                _uri = uri;
            }

            public override Uri RequestUri { get { return _uri; } }

            public override ICredentials Credentials { get; set; }

            /// <summary>
            /// Strips "cid:" and percent-decodes the rest, so "cid:a%40b" looks up "a@b". It throws
            /// WebException when nothing is published or the id is missing. The source stream must
            /// be seekable: it is rewound, copied whole and rewound again, so each reference reads
            /// its own copy from the start and the next one finds the source at position 0.
            /// </summary>
            public override WebResponse GetResponse()
            {
                string id = Uri.UnescapeDataString(_uri.OriginalString.Substring("cid:".Length));
                if (_attachments == null || !_attachments.TryGetValue(id, out var stream))
                    throw new WebException("No attachment with content id " + id);
                stream.Position = 0;
                var copy = new MemoryStream();
                stream.CopyTo(copy);
                stream.Position = 0;
                copy.Position = 0;
                return new AttachmentWebResponse(_uri, copy);
            }
        }

        private class AttachmentWebResponse : WebResponse
        {
            private readonly Uri _uri;
            private readonly Stream _stream;

            public AttachmentWebResponse(Uri uri, Stream stream)
            {
                _uri = uri;
                _stream = stream;
            }

            public override Uri ResponseUri { get { return _uri; } }
            /// <summary>
            /// Reports the length of the copy; the setter is ignored.
            /// </summary>
            public override long ContentLength { get { return _stream.Length; } set { } }
            public override Stream GetResponseStream() { return _stream; }
        }
    }
}
