#pragma warning disable CS1591, S3427, S101, MaintidxAndDocsRule // We don't need to be that picky with this stuff :)

using System.ComponentModel;

namespace System.Runtime.CompilerServices
{
    // This class is just here to allow records to be initialised with object initializers, which required it to be public.
    [EditorBrowsable(EditorBrowsableState.Never)]
    public record IsExternalInit
    {
    }
}
