using System.Runtime.CompilerServices;

// The tests reach the schema objects and the data manager, which are internal.
[assembly: InternalsVisibleTo("DataAccess.Tests")]
