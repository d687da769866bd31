/*
 * Redo or Undo; Redo, being 0, is the enum's default value.
 */
namespace OPUS.UI.Main
{
    public enum LastUserAction
    {
        Redo,
        Undo
    }
}
