/*
 * Holds the rectangle and selected flag of a tooth-number label. Rectangle is a struct, so
 * GetRectangle returns a copy, and callers must pass an edited rectangle back through SetRectangle
 * for the change to take effect.
 */
namespace OPUS.UI.Components
{
	using System.Drawing;

	public class ToothNumbersDisplay
	{
		private Rectangle _displayRectangle;
		private bool _isSelected;

        public ToothNumbersDisplay(Rectangle rect)
		{
			_displayRectangle = rect;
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
