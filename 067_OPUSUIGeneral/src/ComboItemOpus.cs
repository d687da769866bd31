namespace OPUS.UI.General
{
}
