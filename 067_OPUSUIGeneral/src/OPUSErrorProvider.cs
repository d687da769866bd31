/*
 * Extends the WinForms ErrorProvider so text and combo boxes carry designer-set validation rules.
 * The rules are a field type, minimum and maximum size, and whether empty text is allowed, each
 * kept in a hashtable keyed by control. Setting a field type registers a control: it hooks the
 * control's Validating event and adds it to the set that Validate, HasErrors and ClearErrors walk.
 * Checks run when a control loses focus if ValidateOnLeave is true, or for every registered
 * control through Validate. Failures are reported with SetError, using messages loaded from
 * resources at construction.
 */
using System;
using System.Windows.Forms;
using System.ComponentModel;
using System.Collections;
using System.Diagnostics;
using System.Resources;

namespace OPUS.UI.General
{
	// ProvideProperty makes the designer show these as extra properties on each control, bound by
	// name to the Get/Set pairs below.
	[ProvideProperty("FieldType", typeof(Control))]
	[ProvideProperty("MinSize", typeof(Control))]
	[ProvideProperty("MaxSize", typeof(Control))]
	[ProvideProperty("AllowEmpty", typeof(Control))]
	[ProvideProperty("AllowEmpty", typeof(Control))]
	#region [OPUSErrorProvider - Class]
	/// <summary>
	/// Error provider that validates text boxes and combo boxes by field type, size and empty values.
	/// </summary>
	public class OPUSErrorProvider : ErrorProvider, IExtenderProvider 
	{

		#region [CLASS LEVEL VARIABLES]

		/// <summary>
		/// The only registry of validated controls. The other three tables hold optional settings,
		/// and a control with entries only there is never validated.
		/// </summary>
		private Hashtable fieldTypeHT;
		private Hashtable minSizeHT;
		private Hashtable maxSizeHT;
		private Hashtable allowEmptyHT;

		/// <summary>
		/// Affects only the Validating-event path. Validate checks regardless of this flag.
		/// </summary>
		private bool	validateOnLeave = true;

		//Resource Strings
		private string _resNotValidEmptyField = "";
		private string	_resNotValidMinFieldSize = "";
		private string	_resNotValidMaxFieldSize = "";
		private string	_resNotValidNumericValue = "";
		private string	_resNotValidMinNumericValue = "";
		private string	_resNotValidMaxNumericValue = "";

		#endregion

		#region [CONSTRUCTOR]

		public OPUSErrorProvider()
		{
			fieldTypeHT = new Hashtable();
			minSizeHT = new Hashtable();
			maxSizeHT = new Hashtable();
			allowEmptyHT = new Hashtable();

			if (!this.DesignMode)
			{
				//Translate controls
				Translate();
			}
		}

		#endregion

		#region [PUBLIC PROPERTIES]

		public bool ValidateOnLeave
		{
			get 
			{
				return validateOnLeave;
			}
			set
			{
				validateOnLeave = value;
			}
		}

		#endregion

		#region [IExtenderProvider Members]

		/// <summary>
		/// Only text and combo boxes get the extra properties in the designer.
		/// </summary>
		public bool CanExtend(object extendee)
		{
			if ((extendee is TextBox)
				||
				(extendee is ComboBox))
				return true;
			return false;
		}

		[Category("Validation"),
		Description("Data type in field")]
		[ExtenderProvidedProperty()]
		public FieldType GetFieldType(Control acontrol)
		{
			if (fieldTypeHT[acontrol]!=null)
				return (FieldType)fieldTypeHT[acontrol];
			return FieldType.General; 
		}

		// Called as plain methods by 032's designer code (frmChangeProvider); ErrorProvider has them only as
		// ISupportInitialize members.
		public void BeginInit()
		{
			((ISupportInitialize)this).BeginInit();
		}

		public void EndInit()
		{
			((ISupportInitialize)this).EndInit();
		}

		public void SetFieldType(Control acontrol, FieldType type)
		{ 
			if (fieldTypeHT.Contains(acontrol))
				fieldTypeHT[acontrol]=type; 
			else
			{
				// The handler is hooked only when the control is first added, so later type
				// changes do not subscribe it twice.
				acontrol.Validating += new System.ComponentModel.CancelEventHandler (control_Validating);
				fieldTypeHT.Add(acontrol,type);
			}
		}

		[Category("Validation"),
		Description("Max size of string length or numeric value")]
		[ExtenderProvidedProperty()]
		public int GetMaxSize(Control acontrol)
		{
			if (maxSizeHT[acontrol]!=null)
				return (int)maxSizeHT[acontrol];
			// Unset MaxSize is 0. A String field without it fails on any non-blank text, and a
			// Number field fails on any value above zero.
			return 0;
		}

		public void SetMaxSize(Control acontrol, int size)
		{ 
			if (maxSizeHT.Contains(acontrol))
				maxSizeHT[acontrol]=size; 
			else
				maxSizeHT.Add(acontrol,size);
		}

		[Category("Validation"),
		Description("Min size of string length or numeric value")]
		[ExtenderProvidedProperty()]
		public int GetMinSize(Control acontrol)
		{
			if (minSizeHT[acontrol]!=null)
				return (int)minSizeHT[acontrol];
			return 0;
		}

		public void SetMinSize(Control acontrol, int size)
		{ 
			// Negative minimums are ignored, leaving the earlier value or the default of 0.
			if (size < 0)
				return;
			if (minSizeHT.Contains(acontrol))
				minSizeHT[acontrol]=size; 
			else
				minSizeHT.Add(acontrol,size);
		}

		[Category("Validation"),
		Description("Does the field allow empty values")]
		[ExtenderProvidedProperty()]
		public bool GetAllowEmpty(Control acontrol)
		{
			// A control with no entry allows empty text.
			if ((allowEmptyHT[acontrol]==null)||((bool)allowEmptyHT[acontrol]))
				return true;
			else
				return false;
		}

		public void SetAllowEmpty(Control acontrol, bool allowEmpty)
		{ 
			if (allowEmptyHT.Contains(acontrol))
				allowEmptyHT[acontrol]=allowEmpty; 
			else
				allowEmptyHT.Add(acontrol,allowEmpty);
		}

		public bool HasErrors()
		{
			foreach (Control c in fieldTypeHT.Keys)
			{
				// Only registered controls are checked, counting any error text already present on
				// them.
				if (GetError(c).Length >0)
					return true;
			}
			return false;
		}

		public void ClearErrors()
		{
			foreach (Control c in fieldTypeHT.Keys)
			{
				SetError(c,"");
			}
		}

		/// <summary>
		/// Every registered control is checked before the result is read, so all failing fields
		/// show their icons at once.
		/// </summary>
		public bool Validate()
		{
			foreach (Control c in fieldTypeHT.Keys)
			{
				ValidateItem(c);
			}
			if (HasErrors())
				return false;
			return true;
		}

		#endregion

		#region [PRIVATE METHODS]

		private void control_Validating(object sender, CancelEventArgs e)
		{
			// The event is never cancelled, so focus still moves on and the failure shows only as
			// the error icon.
			if (validateOnLeave)
			{
				Control c = (Control)sender;
				ValidateItem(c);
			}

		}

		/// <summary>
		/// Checks run in order, and each stops the chain on failure, so only the first error is
		/// shown. Each passing step clears the error, letting later steps set their own. Missing
		/// MinSize, MaxSize and AllowEmpty entries take the same defaults as their getters.
		/// </summary>
		private void ValidateItem(Control control)
		{
			//Check if the control is visible
			if (!control.Visible)
				return;
			// General fields get no checks at all. Hidden controls returned above keep any earlier
			// error, and HasErrors still counts it.
			if (IsValidate(control)==false)
				return;
			if (AllowEmpty(control) == false)
				return;
			if (MinSize(control)==false)
				return;
			if (MaxSize(control)==false)
				return;
		}

		private bool IsValidate(Control control)
		{
			// Reached only for registered controls, so the cast always finds a stored type.
			if (((FieldType)fieldTypeHT[control])==FieldType.General)
				return false;
			return true;
		}

		private bool AllowEmpty(Control control)
		{
			// An allowed empty field clears any error and stops the chain, so the
			// size checks never run on it.
			if (GetAllowEmpty(control) && control.Text.Trim().Length == 0)
			{
				SetError(control,"");
				return false;
			}
			
			// Blank means empty after trimming, so spaces alone count as empty.
			if (control.Text.Trim().Length == 0)
			{
				SetError(control,_resNotValidEmptyField);
				return false;
			}
			else
				SetError(control,"");
			return true;
		}
		
		private bool MinSize(Control control)
		{
			int minsize = GetMinSize(control);
			FieldType fieldType = (FieldType)fieldTypeHT[control];
			if (fieldType==FieldType.General)
				return true;
			if (fieldType==FieldType.String)
			{	
				// Strings are measured after trimming, and the limit fills {0} in the resource
				// text.
				if (control.Text.Trim().Length < minsize)
				{
					SetError(control,string.Format(_resNotValidMinFieldSize,minsize));
					return false;
				}
				else
					SetError(control,"");
			}
			if (fieldType==FieldType.Number)
			{
				// The MinSize step range-checks numbers against minsize to int.MaxValue; the
				// MaxSize step later checks int.MinValue to maxsize. Example: "3000000000" parses
				// as Int64 but exceeds int.MaxValue, so it already fails here with the maximum
				// message. Non-numeric text also fails here, so MaxSize is not reached.
				string errorText = CheckNumberValue(control.Text,minsize,int.MaxValue);
				if (errorText.Length != 0)
				{
					SetError(control,string.Format(errorText));
					return false;
				}
				else
					SetError(control,"");
			}

			return true;
		}

		private bool MaxSize(Control control)
		{
			int maxsize = GetMaxSize(control);
			FieldType fieldType = (FieldType)fieldTypeHT[control];
			if (fieldType==FieldType.General)
				return true;
			if (fieldType==FieldType.String)
			{	
				if (control.Text.Trim().Length > maxsize)
				{
					SetError(control,string.Format(_resNotValidMaxFieldSize,maxsize));
					return false;
				}
				else
					SetError(control,"");
			}
			if (fieldType==FieldType.Number)
			{
				string errorText = CheckNumberValue(control.Text,int.MinValue,maxsize);
				if (errorText.Length != 0)
				{
					SetError(control,string.Format(errorText));
					return false;
				}
				else
					SetError(control,"");
			}

			return true;
		}

		private string CheckNumberValue(string text, int minValue, int maxValue)
		{
			//Check numbervalue - type
			try
			{
				Int64 numberValue = 0;
				string _textError = "";
				// Parsing as Int64 lets values outside the int range reach the range messages
				// rather than the not-a-number message.
				if (Int64.TryParse(text,out numberValue))
				{
					numberValue = System.Convert.ToInt64(text);
					if (numberValue < minValue)
					{
						_textError = string.Format(_resNotValidMinNumericValue, minValue);
					}
					else if (numberValue > maxValue)
					{
						_textError = string.Format(_resNotValidMaxNumericValue, maxValue);
					}
				}
				else
				{
					_textError = _resNotValidNumericValue;
				}
				return _textError;
			}
			catch
			{
				// Any exception while parsing or formatting is reported as a non-numeric value.
				return _resNotValidNumericValue;
			}
		}

		#endregion

		#region Private Methods

		private void Translate()
		{
			try
			{
				//Class ErrorProvider - Texts
				this._resNotValidEmptyField = Properties.Resources.ErrorProvider_resNotValidEmptyField;
				this._resNotValidMinFieldSize = Properties.Resources.ErrorProvider_resNotValidMinFieldSize;
				this._resNotValidMaxFieldSize = Properties.Resources.ErrorProvider_resNotValidMaxFieldSize;
				this._resNotValidNumericValue = Properties.Resources.ErrorProvider_resNotValidNumericValue;
				this._resNotValidMinNumericValue = Properties.Resources.ErrorProvider_resNotValidMinFieldValue;
				this._resNotValidMaxNumericValue = Properties.Resources.ErrorProvider_resNotValidMaxNumericValue;
			}
			catch (Exception exc)
			{
				// If a resource lookup throws, the strings not yet assigned keep their empty
				// defaults and the exception goes only to trace output.
				Trace.WriteLine("Exception: " + exc.Message);
			}
		}

		#endregion Private Methods

	}
	#endregion
	
}
