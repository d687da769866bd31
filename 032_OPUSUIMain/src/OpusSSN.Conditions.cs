/*
 * Turns what is typed into the SSN control into an ArrayList of search conditions on the Customer
 * table under alias "C". SSNFormat picks the source: the per-field boxes, the masked box, or the
 * free-text box. Complete input yields one LIKE pattern on DisplayedPersonalNo. A partial date
 * with a two-digit year and a two-character century yields Equal conditions on parts of BirthDate.
 * Other partial input yields one LIKE pattern with "%" for each empty field. The input controls
 * are only read, never changed.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using OPUS.General;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
	public partial class OpusSSN : ctrlBase
    {
		/// <summary>
		/// Returns an empty list when the masked or free-text box is empty. The per-field formats
		/// always add at least one condition, because every branch under them ends in an Add.
		/// </summary>
		protected internal ArrayList GetConditions()
		{
			ArrayList al = new ArrayList();

			// Birth-date and personal-number modes build conditions from the separate fields,
			// masked mode from the mask text, and plain mode from the single text box.
			if (this.SSNFormat == SSNType.BirthDate || this.SSNFormat == SSNType.PersonalNo)
			{
				string sCentury = txtSSNCentury.Text;
				string sYear = txtSSNYear.Text;
				string sMonth = txtSSNMonth.Text;
				string sDay = txtSSNDay.Text;
				string sNo = txtSSNNo.Text;
				// A two-character century means a four-digit year is known.
				if (sCentury.Length == 2)
				{
					// With every field complete the search is one exact match; "_" stands for the
					// separator between date and number.
					if (sYear.Length == 2 && sMonth.Length == 2 &&
						sDay.Length == 2 && sNo.Length == 4)
					{
						OPUS.Data.Main.Condition cond;
						// For example, 19, 80, 01, 01 and 1234 give "19800101_1234".
						cond = new OPUS.Data.Main.Condition("DisplayedPersonalNo", OPUS.Data.Main.CondCompareType.Text, 0, OPUS.Data.Main.CondOperandType.LIKE,
							"Customer", "C", sCentury + sYear + sMonth + sDay + "_" + sNo);
						al.Add(cond);
					}
					else if (sYear.Length == 2)
					{
						OPUS.Data.Main.Condition cond;
						// The year test uses the four-digit year, for example "1985" with the Year
						// function. Month and day conditions follow only while each earlier part
						// is complete, so 19, 85, 01 and an empty day give two conditions.
						cond = new OPUS.Data.Main.Condition("BirthDate", OPUS.Data.Main.CondCompareType.Number, 0, OPUS.Data.Main.CondOperandType.Equal, "Customer", "C", sCentury + sYear);
						cond.Function = OPUS.Data.Main.CondFunctionType.Year;
						al.Add(cond);
						if (sMonth.Length == 2)
						{
							cond = new OPUS.Data.Main.Condition("BirthDate", OPUS.Data.Main.CondCompareType.Number, 0, OPUS.Data.Main.CondOperandType.Equal, "Customer", "C", sMonth);
							cond.Function = OPUS.Data.Main.CondFunctionType.Month;
							al.Add(cond);

							if (sDay.Length == 2)
							{
								cond = new OPUS.Data.Main.Condition("BirthDate", OPUS.Data.Main.CondCompareType.Number, 0, OPUS.Data.Main.CondOperandType.Equal, "Customer", "C", sDay);
								cond.Function = OPUS.Data.Main.CondFunctionType.Day;
								al.Add(cond);

								// Number conditions are added only for a five-digit number, the
								// length the Norwegian format allows.
								if (sNo.Length == 5)
								{
									// A four-character number never gets here, because with all
									// date parts complete it takes the exact-match branch. The
									// five-digit number is compared whole with Equal and no
									// function.
									cond = new OPUS.Data.Main.Condition("PersonalNo", OPUS.Data.Main.CondCompareType.Number, 0, OPUS.Data.Main.CondOperandType.Equal, "Customer", "C", sNo);
									cond.Function = OPUS.Data.Main.CondFunctionType.None;
									al.Add(cond);
								}
							}
						}
					}
					else
					{
						// In the wildcard searches each empty field becomes "%" and a typed number
						// is prefixed with "_" for the separator.
						if (sCentury.Length == 0)
						{
							sCentury = "%";
						}
						if (sYear.Length == 0)
						{
							sYear = "%";
						}
						if (sMonth.Length == 0)
						{
							sMonth = "%";
						}
						if (sDay.Length == 0)
						{
							sDay = "%";
						}
						if (sNo.Length == 0)
						{
							sNo = "%";
						}
						else
						{
							sNo = "_" + sNo;
						}

						OPUS.Data.Main.Condition cond;
						// The pattern runs day, month, year, number and leaves the century out.
						// For example, century 19, year "8", empty month and day and number 1234
						// give "%%8_1234".
						cond = new OPUS.Data.Main.Condition("DisplayedPersonalNo", OPUS.Data.Main.CondCompareType.Text, 0, OPUS.Data.Main.CondOperandType.LIKE,
							"Customer", "C", sDay + sMonth + sYear + sNo);
						al.Add(cond);
					}
				}
				else
				{
					if (sYear.Length == 2 && sMonth.Length == 2 &&
						sDay.Length == 2 && sNo.Length == 4)
					{
						OPUS.Data.Main.Condition cond;
						// Without a two-character century the complete pattern starts at the
						// two-digit year, for example "800101_1234".
						cond = new OPUS.Data.Main.Condition("DisplayedPersonalNo", OPUS.Data.Main.CondCompareType.Text, 0, OPUS.Data.Main.CondOperandType.LIKE,
							"Customer", "C", sYear + sMonth + sDay + "_" + sNo);
						al.Add(cond);
					}
					else
					{
						if (sCentury.Length == 0)
						{
							sCentury = "%";
						}
						if (sYear.Length == 0)
						{
							sYear = "%";
						}
						if (sMonth.Length == 0)
						{
							sMonth = "%";
						}
						if (sDay.Length == 0)
						{
							sDay = "%";
						}
						if (sNo.Length == 0)
						{
							sNo = "%";
						}
						else
						{
							sNo = "_" + sNo;
						}

						OPUS.Data.Main.Condition cond;
						// Here the century sits between month and year. For example, empty
						// century, year 85, empty month, day 07 and empty number give "07%%85%".
						cond = new OPUS.Data.Main.Condition("DisplayedPersonalNo", OPUS.Data.Main.CondCompareType.Text, 0, OPUS.Data.Main.CondOperandType.LIKE,
							"Customer", "C", sDay + sMonth + sCentury + sYear + sNo);
						al.Add(cond);
					}

				}
			}
			else if (this.SSNFormat == SSNType.MaskedPNo)
			{
				if (mtxtSSN.Text.Length > 0)
				{
					string sRestOfPNo = "";
					string sDateInPNo = "";
					// The first six characters of the mask are the date part; Trim removes the
					// spaces of unfilled positions.
					sDateInPNo = mtxtSSN.Text.ToString().Substring(0, 6).Trim();
					if (mtxtSSN.Text.Length > 7)
					{
						// Everything after the separator at index 6 is the number part. With seven
						// or fewer characters it stays empty.
						sRestOfPNo = mtxtSSN.Text.ToString().Substring(7, mtxtSSN.Text.Length - 7);
					}
					int iIndexOfSpace = 0;
					iIndexOfSpace = sDateInPNo.IndexOf(" ");

					if (iIndexOfSpace == -1)
					{
						iIndexOfSpace = sRestOfPNo.IndexOf(" ");
					}
					// A space left in either part means an incomplete entry, which is searched by
					// whichever part is complete.
					if (iIndexOfSpace == -1 && sDateInPNo.Length == 6 && sRestOfPNo.Length == 4)
					{
						// complete personal no
						OPUS.Data.Main.Condition cond;
						// For example, "010180-1234" gives "010180_1234".
						cond = new OPUS.Data.Main.Condition("DisplayedPersonalNo", OPUS.Data.Main.CondCompareType.Text, 0, OPUS.Data.Main.CondOperandType.LIKE,
							"Customer", "C", sDateInPNo + "_" + sRestOfPNo);
						al.Add(cond);
					}
					else
					{
						// Each part is tested again on its own, so a complete number still adds a
						// condition when the date is partial. Trailing spaces were trimmed from
						// the date, so "0101" followed by blanks gives the prefix "0101%".
						iIndexOfSpace = sDateInPNo.IndexOf(" ");
						if (iIndexOfSpace == -1)
						{
							if (sDateInPNo.Length > 0)
							{
								OPUS.Data.Main.Condition cond;
								cond = new OPUS.Data.Main.Condition("DisplayedPersonalNo", OPUS.Data.Main.CondCompareType.Text, 0, OPUS.Data.Main.CondOperandType.LIKE,
									"Customer", "C", sDateInPNo + "%");
								al.Add(cond);
							}
						}
						iIndexOfSpace = sRestOfPNo.IndexOf(" ");
						if (iIndexOfSpace == -1)
						{
							if (sRestOfPNo.Length > 0)
							{
								OPUS.Data.Main.Condition cond;
								// The leading "%-" places the number after the dash in the
								// displayed value, for example "%-1234%".
								cond = new OPUS.Data.Main.Condition("DisplayedPersonalNo", OPUS.Data.Main.CondCompareType.Text, 0, OPUS.Data.Main.CondOperandType.LIKE,
									"Customer", "C", "%-" + sRestOfPNo + "%");
								al.Add(cond);
							}
						}
					}
				}
			}
			else
			{
				string sSSN = txtSSNText.Text;
				if (sSSN.Length > 0)
				{
					OPUS.Data.Main.Condition cond;
					cond = new OPUS.Data.Main.Condition("DisplayedPersonalNo", OPUS.Data.Main.CondCompareType.Text, 0, OPUS.Data.Main.CondOperandType.LIKE,
						"Customer", "C", sSSN + "%");
					al.Add(cond);
				}
			}

			return al;

		}
    }
}
