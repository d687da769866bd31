/*
 * Plain data holder pairing a Code string with a Text string.
 */
namespace OPUS.BusinessLogic.Controllers
{
    public class ComboBoxItem
    {
        public string Code { get; set; }

        public string Text { get; set; }
    }
}
