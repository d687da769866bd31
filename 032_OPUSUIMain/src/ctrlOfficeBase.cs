/*
 * Shared base for the office panels: it holds the DataSet and binding manager that the owner
 * assigns, and gives subclasses change checks that compare an entered value with the current bound
 * row. OkToLeave ends the pending edit and, if the DataSet has changes, asks the user to save,
 * discard or stay, calling the virtual Save or Undo. The Validating handler cancels leaving the
 * control when OkToLeave returns false.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using System.Diagnostics;

using OPUS.UI.General;

namespace OPUS.UI.Main
{
	public partial class ctrlOfficeBase : ctrlBase
	{
		#region Class variables
		protected BindingManagerBase _bindingManager = null;
		protected DataSet _dataSet = null;
		#endregion Class variables

		#region Public methods
		/// <summary>
		/// Hidden from the designer so it is never serialized; it is assigned at run time by the
		/// owner or created by a subclass.
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public BindingManagerBase BindingManager
		{
			get {return _bindingManager;}
			set {_bindingManager = value;}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public DataSet DataSet
		{
			get {return _dataSet;}
			set {_dataSet = value;}
		}
		#endregion Public methods

		#region Constructor
		protected ctrlOfficeBase() 
		{
			_dataSet = null;			
			InitializeComponent();	
			Translate();
		}
		#endregion Constructor

		#region Class variables
		private string _resSaveChangesQuestion = "";
		private string _resUndoFailed = "";
		#endregion Class variables

		#region Database save/update/delete
		/// <summary>
		/// Default for panels with nothing to save; returning true lets a Yes answer in OkToLeave
		/// count as success.
		/// </summary>
		public virtual bool Save()
		{
			return true;
		}

		public virtual void Undo()
		{
			try
			{
				// Cancels the edit first so values typed but not yet pushed are dropped, then
				// rejects every pending change in the whole DataSet.
				_bindingManager.CancelCurrentEdit();
				_dataSet.RejectChanges();
				errorProvider.Clear();
				errorProvider.ClearErrors();
			}
			catch (Exception ex)
			{
				HandleError(ex, _resUndoFailed);
			}
		}

		protected bool IsTextChanged(string newValue, string tableName, string columnName)
		{
			bool isChanged = false;

			if (_bindingManager != null && _bindingManager.Position != -1)
			{
				DataRowView drView = (DataRowView) _bindingManager.Current;

				// Only the current row of the named table is compared; any other table, or no
				// current row, reports unchanged.
				if (drView != null && 
					drView.Row.Table.TableName == tableName &&
					drView.Row[columnName] != null) 
					{
						if (drView.Row[columnName] != System.DBNull.Value)
						{
							string oldValue = (string) drView.Row[columnName];
							if (newValue != oldValue)
								isChanged = true;
						}
						else
						{
							// With DBNull stored, an empty box gives false and any other text
							// gives true; a stored non-null value is cast to string, so the column
							// must hold strings.
							isChanged = (newValue != "");
						}
					}
			}
			return isChanged;
		}

		protected bool IsIntChanged(int newValue, string tableName, string columnName)
		{
			bool isChanged = false;

			if (_bindingManager != null && _bindingManager.Position != -1)
			{
				DataRowView drView = (DataRowView) _bindingManager.Current;

				if (drView != null && 
					drView.Row.Table.TableName == tableName &&
					drView.Row[columnName] != null) 
				{
					// The value -1 stands for no value: with DBNull stored, -1 gives false and 5
					// gives true; otherwise the stored int is compared, so stored 3 against new 5
					// gives true.
					if (drView.Row[columnName] != System.DBNull.Value)
					{
						int oldValue = (int) drView.Row[columnName];
						if (newValue != oldValue)
							isChanged = true;
					}
					else
						isChanged = (newValue != -1);
				}
			}
			return isChanged;
		}

		protected bool IsDbNullChanged(DBNull newValue, string tableName, string columnName)
		{
			bool isChanged = false;

			if (_bindingManager != null && _bindingManager.Position != -1)
			{
				DataRowView drView = (DataRowView) _bindingManager.Current;

				if (drView != null && 
					drView.Row.Table.TableName == tableName &&
					drView.Row[columnName] != null) 
				{
					// The comparison is by reference on object; because DBNull.Value is a single
					// instance, the result is false only when the column holds DBNull.
					object oldValue = drView.Row[columnName];
					if (newValue != oldValue)
						isChanged = true;
				}
			}
			return isChanged;
		}

		protected virtual void EndCurrentUpdate()
		{
			if (_bindingManager != null &&
				_bindingManager.Position != -1)
			{
				_bindingManager.EndCurrentEdit();
			}
		}

		public bool OkToLeave(bool showCancel)
		{
			bool retval = true;
			try
			{
				if (_bindingManager != null &&
					_bindingManager.Position != -1)
				{
					// Ends the edit so text still in a bound box counts toward HasChanges before
					// the question is asked.
					_bindingManager.EndCurrentEdit();

					if (_dataSet != null && _dataSet.HasChanges())
					{
						DialogResult answ = DialogResult.None;
						if (showCancel)
							answ = UserMessage.ShowWarningQuestionCancel(this.ParentForm, _resSaveChangesQuestion);
						else
							answ = UserMessage.ShowWarningQuestion(this.ParentForm, _resSaveChangesQuestion);

						// Yes returns the result of Save, No undoes and allows leaving, and Cancel
						// or any other answer keeps the user on this control.
						if (answ == DialogResult.Yes)
							retval = Save();
						else if (answ == DialogResult.No)
							Undo();
						else //Cancel
							retval = false;
					}
				}				
			}

			catch (Exception ex)
			{
				HandleError(ex);
				retval = false;
			}

			return retval;
		}
		#endregion Database save/update/delete
		
		#region Control events
		private void ctrlOfficeBase_Validating(object sender, CancelEventArgs e)
		{
			try
			{
				if (OkToLeave(true))
				{
					ErrorProvider.Clear();
					ErrorProvider.ClearErrors();
				}
				else
				{
					// Cancelling the event keeps focus here until the changes are saved or
					// discarded.
					e.Cancel = true;
				}
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}		
		}
		#endregion Control events

		#region Utility Methods
		private void Translate()
		{
			try
			{
				// Turns literal backslash-n pairs in the resource into real line breaks.
				_resSaveChangesQuestion = OPUS.UI.General.Properties.Resources.ResText_SaveChanges.Replace("\\n", "\n");
				_resUndoFailed = OPUS.UI.General.Properties.Resources.ResText_UndoFailed;
			}
			catch (Exception ex)
			{
				Trace.WriteLine("Exception: " + ex.Message);
			}
		}
		#endregion Utility methods
		
		#region Component Designer generated code
		/// <summary> 
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.errorProvider.ValidateOnLeave = false;
			// 
			// ctrlOfficeBase
			// 
			this.Name = "ctrlOfficeBase";
			this.Validating += new System.ComponentModel.CancelEventHandler(this.ctrlOfficeBase_Validating);
			this.Size = new System.Drawing.Size(362, 240);
		}
		#endregion Component Designer generated code		

	}
}
