using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.General {
	/// <summary>
	/// Date picker whose Value may be empty: null (or DBNull) shows a blank field and reads back
	/// as null. Picking a date fills it again; Delete or Backspace empties it.
	/// </summary>
	[ToolboxBitmap(typeof(DateTimePicker))]
	public class OpusDateTimePickerNullable : DateTimePicker {

		private bool _isNull;
		private DateTimePickerFormat _format = DateTimePickerFormat.Long;
		private string _customFormat;

		public OpusDateTimePickerNullable() {
			_format = base.Format;
			_customFormat = base.CustomFormat;
		}

		/// <summary>
		/// The date (a DateTime), or null when the field is empty.
		/// </summary>
		[Bindable(true), RefreshProperties(RefreshProperties.All)]
		public new object Value {
			get {
				if (_isNull)
					return null;
				return base.Value;
			}
			set {
				if (value == null || value == DBNull.Value) {
					if (!_isNull) {
						_isNull = true;
						ShowFormat();
						OnValueChanged(EventArgs.Empty);
					}
				}
				else {
					DateTime date = Convert.ToDateTime(value);
					bool wasNull = _isNull;
					_isNull = false;
					ShowFormat();
					if (base.Value == date) {
						// base raises no ValueChanged for an unchanged date; leaving the empty state is a change.
						if (wasNull)
							OnValueChanged(EventArgs.Empty);
					}
					else {
						base.Value = date;
					}
				}
			}
		}

		/// <summary>
		/// The format shown while the field holds a date.
		/// </summary>
		public new DateTimePickerFormat Format {
			get { return _format; }
			set {
				_format = value;
				ShowFormat();
			}
		}

		public new string CustomFormat {
			get { return _customFormat; }
			set {
				_customFormat = value;
				ShowFormat();
			}
		}

		public override string Text {
			get { return _isNull ? "" : base.Text; }
			set { base.Text = value; }
		}

		private void ShowFormat() {
			if (_isNull) {
				base.Format = DateTimePickerFormat.Custom;
				base.CustomFormat = " ";
			}
			else {
				base.CustomFormat = _customFormat;
				base.Format = _format;
			}
		}

		protected override void OnCloseUp(EventArgs eventargs) {
			// A date picked from the calendar fills an empty field.
			if (_isNull)
				Value = base.Value;
			base.OnCloseUp(eventargs);
		}

		protected override void OnKeyDown(KeyEventArgs e) {
			if (e.KeyCode == Keys.Delete || e.KeyCode == Keys.Back) {
				Value = null;
				e.Handled = true;
			}
			base.OnKeyDown(e);
		}
	}
}
