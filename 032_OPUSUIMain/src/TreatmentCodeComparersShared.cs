namespace OPUS.UI.Main
{
}
