using System.Security;
using System.Security.Permissions;
using System.Runtime.CompilerServices;

// JetBrains ReSharper Exclude-file filter string
//ReSharper disable all
using System;
/// <summary>
/// Holds the version string as a compile-time constant.
/// </summary>
internal static class Belsavel {
    public const string Version = "1.29.3.1";
}
