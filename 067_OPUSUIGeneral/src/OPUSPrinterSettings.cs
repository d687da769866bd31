/*
 * Loads, edits and saves one print profile through the OPUS settings store, keyed by print type
 * and an owner id, and turns it into System.Drawing.Printing objects. Load fills the private
 * fields from a settings group, and Save writes those same fields back into the group it loaded.
 * Save therefore needs a prior Load, because it works on the group that Load keeps in
 * _groupSettings. When the stored printer name is blank, Load takes the Windows default printer
 * and its default paper, then saves them. Paper size and source are kept as positions in that
 * printer's collections, not as paper kinds.
 */
using System;
using System.Drawing.Printing;

using OPUS.Main;
using OPUS.Global;
using OPUS.General;

namespace OPUS.UI.General
{
	public class OPUSPrinterSettings
	{
		private string _printerName="";
		private short _copies;
		private bool _landscape;
		private int _topMargin;
		private int _bottomMargin;
		private int _leftMargin;
		private int _rightMargin;
		private int _paperSize;
		private int _paperSource;
		private PrintDialog _printDialog;
		private TinyFormat _tinyFormat;

		/// <summary>
		/// Settings group read by the last Load; Save writes into it and saves it, so Save depends
		/// on a prior Load.
		/// </summary>
		private GroupSetting _groupSettings;

		public OPUSPrinterSettings()
		{
		}

		public void Load(PrintType type)
		{
			Load(type, 0);
		}

		/// <summary>
		/// The sign of ownerId picks the lookup: positive reads the owner's group, zero reads the
		/// group for the type alone, and negative reads the owner's group of partner non-local
		/// printers for the owner id with its sign removed.
		/// </summary>
		private void GetGroupSettings(PrintType type, int ownerId)
		{
			int t;
			OpusSetting opusSetting;

			t = (int)type;
			opusSetting = new OpusSetting(false);
			if(ownerId > 0)
				_groupSettings = opusSetting.GetSettingGroup(t, ownerId);
			else if (ownerId == 0)
				_groupSettings = opusSetting.GetSettingGroup(t);
			else
			{
				ownerId = -ownerId;
				_groupSettings = opusSetting.GetSettingGroup(t, ownerId,SettingType.PartnerNonLocalPrinters);
			}
		}

		public bool Load(PrintType type, int ownerId)
		{
			GetGroupSettings(type, ownerId);
			// An empty group is retried with the owner id negated, so owner 5 falls back to -5
			// (the partner lookup for 5) and -5 falls back to 5. For owner 0 the retry repeats the
			// same lookup.
			if(_groupSettings.Count == 0)
				GetGroupSettings(type, -ownerId);

			_printerName	= _groupSettings[(int)PrintSettings.Printer].ValueToString();
			_copies			= _groupSettings[(int)PrintSettings.Number].ValueToInt16();
			_landscape		= _groupSettings[(int)PrintSettings.Orientation].ValueToBool();
			_topMargin		= _groupSettings[(int)PrintSettings.Top].ValueToInt32();
			_bottomMargin	= _groupSettings[(int)PrintSettings.Bottom].ValueToInt32();
			_leftMargin		= _groupSettings[(int)PrintSettings.Left].ValueToInt32();
			_rightMargin	= _groupSettings[(int)PrintSettings.Right].ValueToInt32();
			_paperSize		= _groupSettings[(int)PrintSettings.PaperSize].ValueToInt32();
			_paperSource	= _groupSettings[(int)PrintSettings.PaperSource].ValueToInt32();
			_printDialog	=(PrintDialog)_groupSettings[(int)PrintSettings.Dialog].ValueToInt16();
			_tinyFormat		=(TinyFormat)_groupSettings[(int)PrintSettings.Tiny].ValueToInt16();

			// A blank name takes the default printer's settings and saves them at once. Save only
			// passes ownerId to the store when it is positive. The result is false only when there
			// is no default printer.
			if(_printerName.Trim()=="")
			{
				if(tryGetDefaultPrinterName())
				{
					this.Save(ownerId, false);
					return true;
				}
				return false;
			}
			return true;
		}

		public void Save()
		{
			Save(0, false);
		}

		public void Save(int ownerId, bool forceUpdate)
		{
			_groupSettings[(int)PrintSettings.Printer].Value=_printerName;
			_groupSettings[(int)PrintSettings.Number].Value=_copies;
			_groupSettings[(int)PrintSettings.Orientation].Value=_landscape;
			_groupSettings[(int)PrintSettings.Top].Value=_topMargin;
			_groupSettings[(int)PrintSettings.Bottom].Value=_bottomMargin;
			_groupSettings[(int)PrintSettings.Left].Value=_leftMargin;
			_groupSettings[(int)PrintSettings.Right].Value=_rightMargin;
			_groupSettings[(int)PrintSettings.PaperSize].Value=_paperSize;
			_groupSettings[(int)PrintSettings.PaperSource].Value=_paperSource;
			_groupSettings[(int)PrintSettings.Dialog].Value=(short)_printDialog;
			_groupSettings[(int)PrintSettings.Tiny].Value=(short)_tinyFormat;

			// Marks every setting modified so the store writes the whole group, not only the
			// values that changed.
			if(forceUpdate)
			{
				foreach(Setting setting in _groupSettings.Values)
					setting.Modified = true;
			}

			OpusSetting opusSetting;
			opusSetting=new OpusSetting(false);
			if(ownerId>0)
				opusSetting.SaveSettingGroup(_groupSettings, ownerId);
			else
				opusSetting.SaveSettingGroup(_groupSettings);
			// Runs after the save so that values written by this call no longer count as changes.
			_groupSettings.AcceptChanges();
		}
		
		/// <summary>
		/// Walks the installed printers and tests each one as the default. On a match it fills
		/// every field with default values, including -1 for each margin, and returns true.
		/// </summary>
		private bool tryGetDefaultPrinterName()
		{
			if(PrinterSettings.InstalledPrinters.Count>0)
			{
				PrinterSettings p;

				for(int i=0;i<PrinterSettings.InstalledPrinters.Count;i++)
				{
					p=new PrinterSettings();
					p.PrinterName=PrinterSettings.InstalledPrinters[i];

					if(p.IsDefaultPrinter)
					{
						_printerName=p.PrinterName;
						setDefaultPaperSource(ref p);
						setDefaultPaperSize(ref p);
						_copies=1;
						_landscape=false;
						_topMargin=-1;
						_bottomMargin=-1;
						_leftMargin=-1;
						_rightMargin=-1;
						_printDialog = PrintDialog.Preview;
						_tinyFormat = TinyFormat.No;
						return true;
					}
				}
			}
			return false;
		}

		private void setDefaultPaperSource(ref PrinterSettings p)
		{
			// Stores the position of the default source in the printer's PaperSources list, not
			// its RawKind. If the third entry matches the default's RawKind, _paperSource becomes
			// 2. Without a match it falls back to 0.
			int raw = p.DefaultPageSettings.PaperSource.RawKind;
			for(int i = 0; i < p.PaperSources.Count; i++ ) 
				if(p.PaperSources[i].RawKind == raw) 
			{
				_paperSource = i;
				return;
			} 
			_paperSource = 0;
		}

		private void setDefaultPaperSize(ref PrinterSettings p)
		{
			// Works like setDefaultPaperSource: the position of the default size in PaperSizes is
			// stored, and 0 is used without a match.
			int raw = p.DefaultPageSettings.PaperSize.RawKind;
			for(int i = 0; i < p.PaperSizes.Count; i++ )
				if(p.PaperSizes[i].RawKind == raw)
			{
				_paperSize = i;
				return;
			} 
			_paperSize = 0;
		}

		public string PrinterName
		{
			get{return _printerName;}
			set{_printerName=value;}
		}

		public short Copies
		{
			get{return _copies;}
			set{_copies=value;}
		}

		public bool Landscape
		{
			get{return _landscape;}
			set{_landscape=value;}
		}

		public int TopMargin
		{
			get{return _topMargin;}
			set{_topMargin=value;}
		}

		public int BottomMargin
		{
			get{return _bottomMargin;}
			set{_bottomMargin=value;}
		}

		public int LeftMargin
		{
			get{return _leftMargin;}
			set{_leftMargin=value;}
		}

		public int RightMargin
		{
			get{return _rightMargin;}
			set{_rightMargin=value;}
		}

		public int PaperSize
		{
			get{return _paperSize;} 
			set{_paperSize=value;}
		}

		public int PaperSource
		{
			get{return _paperSource;}
			set{_paperSource=value;}
		}

		public PrintDialog PrintDialog
		{
			get{return _printDialog;}
			set{_printDialog=value;}
		}

		public TinyFormat TinyFormat
		{
			get{return _tinyFormat;}
			set{_tinyFormat=value;}
		}
		
		public PrinterSettings GetPrinterSettings()
		{
      // Only the printer name and copy count are carried over. Orientation, margins and paper are
      // applied through GetPageSettings.
      return new PrinterSettings() { PrinterName = _printerName, Copies = _copies };
		}

		public PrinterSettings.StringCollection GetPrinters()
		{
			return PrinterSettings.InstalledPrinters;
		}

		public PageSettings GetPageSettings()
		{
			PageSettings ps = new PageSettings();
			PrinterSettings p = GetPrinterSettings();

			ps.Landscape = _landscape;
			// Margins takes its arguments in the order left, right, top, bottom.
			ps.Margins = new Margins(_leftMargin, _rightMargin, _topMargin, _bottomMargin);
			// The stored indices are read against the named printer's current lists, so they must
			// be in range for that printer.
			ps.PaperSize = p.PaperSizes[_paperSize];
			ps.PaperSource = p.PaperSources[_paperSource];

			return ps;
		}

		public PrinterSettings.PaperSizeCollection GetPaperSizes()
		{
			return GetPrinterSettings().PaperSizes;
		}

		public PrinterSettings.PaperSourceCollection GetPaperSources()
		{
			return GetPrinterSettings().PaperSources;
		}
	}
}
