/*
 * Holds the screen rectangle, pocket depth, number color and selection flag for one tooth's perio
 * readout. Both constructors copy the given rectangle and then force its Y to 4, so only the
 * input's X, width and height survive. SetRectangle later stores a rectangle exactly as given,
 * without that adjustment.
 */
namespace OPUS.UI.Components
{
	using System.Drawing;

	public class PerioDisplay
	{
		private Rectangle _displayRectangle;
		private byte _pocketDepth;
		private bool _isSelected;
		private Color _numberColor;

		public PerioDisplay( Rectangle rect, bool isSelected )
		{
			_displayRectangle = rect;
			_displayRectangle.Y = 4;
			_isSelected = isSelected;
		}

        public PerioDisplay(Rectangle rect, Color numberColor, byte pocketDepth)
		{
			_displayRectangle = rect;
			_numberColor = numberColor;
			_pocketDepth = pocketDepth;
			_displayRectangle.Y = 4;
		}

		public byte PocketDepth
		{
			get { return _pocketDepth; }
			set { _pocketDepth = value; }
		}

		public Color NumberColor
		{
			get { return _numberColor; }
			set{ _numberColor = value; }
		}

        public Rectangle GetRectangle()
		{
            return _displayRectangle;
		}

		public void SetRectangle(Rectangle rectangle)
		{
			_displayRectangle = rectangle;
		}

		public bool GetSelected() 
		{
			return _isSelected;
		}

		public void SetSelected(bool selected)
		{
			_isSelected = selected;
		}

	}
}
