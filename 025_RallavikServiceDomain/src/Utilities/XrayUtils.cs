/*
 * Helpers for X-ray integrations. They read values from key=value command lines, shorten and
 * escape strings, swap Nordic letters for fixed characters, reformat six-digit dates, and start
 * external processes, either without waiting or blocking until exit.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;

namespace Rallavik.Service.Domain.Utilities;

public static class XrayUtils
{
    /// <summary>
    /// Splits each line on '=' and compares the key exactly, case included. The first match wins,
    /// and no match gives an empty string. Only text up to a second '=' is kept, and a matching
    /// line must contain '='.
    /// </summary>
    public static string GetStringFromCommand(string stringToFind, List<String> lines)
    {
        foreach (string line in lines)
        {
            string[] splitLine = line.Split('=');
            if (splitLine[0] == stringToFind)
            {
                // The value is trimmed, unescaped, then stripped of surrounding quotes. For
                // example, the line fnam= "Ann%20Lee" gives "Ann Lee".
                return Uri.UnescapeDataString(splitLine[1].Trim()).Trim('"');
            }
        }

        return string.Empty;
    }

    /// <summary>
    /// Returns s unchanged when it already fits, otherwise its first lenght characters; s must not
    /// be null.
    /// </summary>
    public static string TrimString(this string s, int lenght)
    {
        if (s.Length <= lenght)
        {
            return s;
        }
        return s.Substring(0, lenght);
    }

    public static string ReplaceXmlCharacters(this string s)
    {
        // The ampersand is replaced first so that the entities added later are not escaped again.
        // For example, "a<b&c" becomes "a&lt;b&amp;c".
        s = s.Replace("&", "&amp;");
        s = s.Replace("\"", "&quot;");
        s = s.Replace("'", "&apos;");
        s = s.Replace(">", "&gt;");
        s = s.Replace("<", "&lt;");

        return s;
    }

    public static string ReplaceSwedenNorwayLetters(string s)
    {
        // Swaps each of ten Nordic letters for a fixed character in the U+0080–U+009F range; all
        // other characters pass through unchanged.
        s = s.Replace('Æ', '\u0092');
        s = s.Replace('Ø', '\u009D');
        s = s.Replace('Å', '\u008F');
        s = s.Replace('æ', '\u0091');
        s = s.Replace('ø', '\u009B');
        s = s.Replace('å', '\u0086');
        s = s.Replace('Ä', '\u008E');
        s = s.Replace('Ö', '\u0099');
        s = s.Replace('ä', '\u0084');
        s = s.Replace('ö', '\u0094');

        return s;
    }

    public static char ReplaceCapitalSwedenNorwayLetters(this char c)
    {
        // Only these four capitals are mapped, and lowercase letters pass through. No replacement
        // letter is tested again, so at most one swap applies.
        c = c == 197 ? 'Z' : c; //Å
        c = c == 216 ? 'Y' : c; //Ø
        c = c == 214 ? 'Y' : c; //Ö
        c = c == 198 ? 'X' : c; //Æ

        return c;
    }

    public static string ParseDateToSpecificFormat(this string strDate, string format)
    {
        // Input must be exactly six digits in yyMMdd form or ParseExact throws; a two-digit year
        // that the en-US calendar rules put in the future belongs to the century before.
        var date = DateTime.ParseExact(strDate, "yyMMdd", new System.Globalization.CultureInfo("en-US"));
        // After the shift, the returned date is never later than today.
        return (date > DateTime.Today ? date.AddYears(-100) : date).ToString(format);
    }

    public static void StartProcess(string path, string arguments = "", bool useShellExecute = false, ProcessWindowStyle processWindowStyle = ProcessWindowStyle.Normal)
    {
        Process process = new Process
        {
            StartInfo = new ProcessStartInfo
            {
                WindowStyle = processWindowStyle,
                FileName = path,
                Arguments = arguments,
                UseShellExecute = useShellExecute
            }
        };
        // Start does not wait, and Dispose only frees the handle, so the started program keeps
        // running.
        process.Start();
        process.Dispose();
    }

    public static void GeneratePatientXml(string path, string arguments)
    {
        var process = new Process
        {
            StartInfo = new ProcessStartInfo
            {
                WindowStyle = ProcessWindowStyle.Hidden,
                FileName = path,
                Arguments = arguments,
                CreateNoWindow = true
            }
        };

        process.Start();
        // Blocks the caller until the hidden process ends, however long that takes.
        process.WaitForExit();
        if (process.HasExited)
        {
            process.Close();
        }
    }
}
