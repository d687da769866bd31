// 032's IPrintReceipt, which the reprint of a card-terminal reconciliation (frmReprintReconciliation,
// its Print button) hands the receipt text to, and which nothing implements. The receipt goes to the default printer as
// it stands, line for line, in a fixed-width font (the terminals' receipts are laid out in columns).
using System.Drawing;
using System.Drawing.Printing;
using OPUS.UI.Main;

namespace OPUS.Main
{
    internal sealed class ReceiptPrinter : IPrintReceipt
    {
        public void Print(string text)
        {
            string[] lines = (text ?? "").Replace("\r\n", "\n").Split('\n');
            int next = 0;
            using (var document = new PrintDocument())
            using (var font = new Font(FontFamily.GenericMonospace, 9f))
            {
                document.PrintPage += (sender, e) =>
                {
                    float y = e.MarginBounds.Top;
                    while (next < lines.Length && y + font.GetHeight(e.Graphics) <= e.MarginBounds.Bottom)
                    {
                        e.Graphics.DrawString(lines[next++], font, Brushes.Black, e.MarginBounds.Left, y);
                        y += font.GetHeight(e.Graphics);
                    }
                    e.HasMorePages = next < lines.Length;
                };
                document.Print();
            }
        }
    }
}
