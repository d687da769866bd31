/*
 * Installation root is the parent of the base directory: for a base directory "C:\App\bin\" the
 * result is "C:\App".
 */
using System;
using System.IO;

namespace Rallavik.Windows.Utilities
{
    public class InstallationPath
    {
        public static string Value
        {
            get
            {
                return Directory.GetParent(AppContext.BaseDirectory)
                                .Parent
                                .FullName;
            }

            set { }
        }
    }
}
