using System;
using System.Reflection;
using System.Resources;
using System.Runtime.InteropServices;

[assembly: AssemblyVersion("7.1.714.0")]
[assembly: NeutralResourcesLanguage("en-US")]
[assembly: Guid("3226db11-6bc8-4a06-8777-93ca323cb76c")]
[assembly: AssemblyDescription("OPUS-PPR User Interface")]
[assembly: AssemblyProduct("OPUS-PPR")]
[assembly: AssemblyTitle("OPUS.UI.Main")]
[assembly: AssemblyCopyright("Example Health Software")]
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("UIMain.Tests")]
