/*
 * Reads two lines and takes the text after the first colon of each, as the version and the hash.
 * For example, "Version:1.4.2" yields 1.4.2. A missing line or colon throws.
 */
using System;
using System.IO;

namespace Rallavik.Service.Updater;

public class UpdateInfo
{
    public Version Version { get; set; }
    public string Hash { get; set; }

    public static UpdateInfo CreateFromStream(StreamReader stream)
    {
        //first row contains the new version

        var line = stream.ReadLine()!.Trim().Split(':')[1];

        var line2 = stream.ReadLine()!.Trim().Split(':')[1];
        return new UpdateInfo { Version = new Version(line), Hash = line2 };
    }
}
