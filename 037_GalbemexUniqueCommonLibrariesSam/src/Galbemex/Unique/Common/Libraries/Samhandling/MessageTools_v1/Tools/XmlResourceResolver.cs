using System;
using System.Linq;
using System.Xml;
using System.IO;
using System.Reflection;
using System.Net;
using System.Security;
using System.Security.Permissions;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools
{
    /// <summary>
    /// This class allows you to use XmlReaders and XmlDocuments without needing to access the file system at runtime.
    /// The class returns the streams of the manifest resources embedded in an assembly.
    /// When you construct an XmlResourceResolver, the resources are taken from the given assembly, or from the
    /// assembly of this class if none is given. Only the file names are used to resolve the resource.
    /// </summary>
    public class XmlResourceResolver : XmlSecureResolver
    {
        /// <summary>
        /// Maps every URI to an embedded resource by file name alone. The outer XmlSecureResolver
        /// wraps it.
        /// </summary>
        private class _XmlResourceResolver : XmlResolver
        {
            private readonly string[] _resourceNames;
            private readonly Assembly _assembly;

            public _XmlResourceResolver(Assembly resourceAssembly)
            {
                _assembly = resourceAssembly;
                // Resource names are read once, so lookups scan this fixed list.
                _resourceNames = _assembly.GetManifestResourceNames();
            }

            /// <summary>
            /// Setter only. Setting credentials always throws.
            /// </summary>
            public override System.Net.ICredentials Credentials
            {
                // We don't support no stinkin' credentials
                set { throw new ApplicationException("Credentials are not supported in this version of " + GetType().Name); }
            }

            public override System.Uri ResolveUri(System.Uri baseUri, string relativeUri)
            {
                //Check do dynamically alter baseuri to use relativeuri instead, to handle WS-complience
                baseUri = new Uri(_assembly.Location);

                Uri ResolvedUri;

                // The XML Schema public identifier is matched case-insensitively and mapped to
                // XMLSchema.dtd.
                if (relativeUri.ToUpper() == "-//W3C//DTD XMLSCHEMA 200102//EN")
                {
                    ResolvedUri = base.ResolveUri(baseUri, "XMLSchema.dtd");
                }
                else
                {
                    ResolvedUri = base.ResolveUri(baseUri, Path.GetFileName(relativeUri));
                }

                return ResolvedUri;
            }

            public override object GetEntity(System.Uri absoluteUri, string role, Type ofObjectToReturn)
            {
                // Only the file name of the resolved path is used to pick the resource.
                string name = Path.GetFileName(absoluteUri.LocalPath);
                return GetManifestResourceStream(name);
            }
            private System.IO.Stream GetManifestResourceStream(string name)
            {
                string resourceName = CreateFullyQualifiedResourceName(name);
                return _assembly.GetManifestResourceStream(resourceName);
            }
            /// <summary>
            /// This is a case-insensitive suffix match, so "type.xsd" also matches
            /// "Ns.basetype.xsd". The first name in manifest order wins. With no match the name is
            /// returned unchanged, and GetManifestResourceStream then returns null.
            /// </summary>
            private string CreateFullyQualifiedResourceName(string resourceName)
            {
                foreach (string name in _resourceNames)
                {
                    if (name.EndsWith(resourceName, true, null))
                    {
                        return name;
                    }
                }
                return resourceName;
            }
        }
        /// <summary>
        /// Uses the resources of this library's own assembly.
        /// </summary>
        public XmlResourceResolver() : base(new _XmlResourceResolver(Assembly.GetAssembly(typeof(XmlResourceResolver))), "*")
        {
        }

        public XmlResourceResolver(Assembly resourceAssembly) : base(new _XmlResourceResolver(resourceAssembly), "*")
        {
        }

        private static PermissionSet ResolverPermissions
        {
            get
            {
                PermissionSet set = new PermissionSet(PermissionState.None);
                set.AddPermission(new FileIOPermission(PermissionState.Unrestricted));
                return set;
            }
        }
    }
}
