namespace OPUS.UI.Main
{
    // Used by OpusSSN.FormatCulture and the frmMainActorBase/frmSearchNatReg designers: the personal-number
    // format the control shows. GetFromBuild is read as the build's own format; NoFormat shows the number as typed.
    public enum SSNFormatCulture
    {
        GetFromBuild = 0,
        Sweden,
        Norway,
        Iceland,
        Finland,
        NoFormat
    }
}
