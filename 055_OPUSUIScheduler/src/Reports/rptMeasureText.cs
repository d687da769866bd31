// Used by rptMiniAppmtCard, which sizes its footer by the message text (new rptMeasureText(text, width) in a using block,
// then Measure()): the height in inches that a text takes when it wraps in a report text box of the
// given width in inches, in the report text box's default font (Arial 10 pt), measured with GDI+.
using System;
using System.Drawing;

namespace OPUS.UI.Scheduler.Reports
{
    internal class rptMeasureText : IDisposable
    {
        private readonly string _text;
        private readonly float _width;
        private readonly Bitmap _bitmap = new Bitmap(1, 1);
        private readonly Font _font = new Font("Arial", 10f);

        public rptMeasureText(string text, float width)
        {
            _text = text;
            _width = width;
        }

        /// <summary>The height in inches of the wrapped text.</summary>
        public float Measure()
        {
            using (Graphics g = Graphics.FromImage(_bitmap))
            {
                SizeF size = g.MeasureString(_text, _font, (int)(_width * g.DpiX));
                return size.Height / g.DpiY;
            }
        }

        public void Dispose()
        {
            _font.Dispose();
            _bitmap.Dispose();
        }
    }
}
