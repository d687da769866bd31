using System.Reflection;

// Version information
[assembly: AssemblyVersion("7.1.715.0")]
