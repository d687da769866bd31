/*
 * Names five link settings; unnumbered members take values 0 to 4 in declaration order.
 */
using System;

namespace OPUS.Main
{
    [Serializable]
    public enum GalbemexLinkSettings
    {
        Server, 
        Port, 
        Brukernavn, 
        Passord, 
        Window
    }
}
