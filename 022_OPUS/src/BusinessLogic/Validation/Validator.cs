using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using OPUS.BusinessLogic.Properties;

namespace OPUS.BusinessLogic.Validation
{
	/// <summary>
	/// Defines a validation rule that requires that rows with treatment codes within this rule should be combined with any row with a treatment
	/// code from the same day that begins with one of the codes given.
	/// </summary>
	public class MustBeCombinedWithValidator : IInvoicedRowValidator
	{
		public MustBeCombinedWithValidator(ICollection<string> neededCodeGroups, string validationErrorMessage)
		{
			_neededCodeGroups = neededCodeGroups;
			_validationErrorMessage = validationErrorMessage;
		}

		/// <summary>
		///  Validate a row with regards to the rule implemented by this validator.
		/// </summary>
		/// <param name="rowToValidate">The row being validated.</param>
		/// <param name="allRows">Collection of the treatments for the day, including the one being validated.</param>
		/// <returns>The result of the validation.</returns>
		public ValidationResult Validate(KelaInvoicedRow rowToValidate, KelaInvoicedRowCollection allRows)
		{
			// Reversed rows are not billed, so the combination rule never applies to them and they
			// pass with an empty result.
			if (rowToValidate.HasBeenReversed)
			{
				return new ValidationResult();
			}
			// Rows with no fee (zero or negative) are skipped as well; the rule only constrains
			// rows that are actually charged.
			if (rowToValidate.KelaFee <= 0)
			{
				return new ValidationResult();
			}
			var rowNeedsToBeCombinedWithSomethingElse = allRows.Any(
				row =>
				{
					// A row cannot satisfy its own requirement, and reversed or fee-less partners
					// do not count, so a cancelled companion leaves this row failing.
					if (row.RowId == rowToValidate.RowId || row.HasBeenReversed || row.KelaFee <= 0)
					{
						return false;
					}
					// If either date is missing, no partner can be matched, so an undated row
					// always fails when it has a fee. Only the calendar day is compared, so times
					// of day are ignored.
					if (!row.TreatedDate.HasValue || !rowToValidate.TreatedDate.HasValue || row.TreatedDate.Value.Date != rowToValidate.TreatedDate.Value.Date)
					{
						return false;
					}
					// Matching is by prefix and case-sensitive: a needed code "EB1" would accept
					// "EB1AA", but "eb1aa" would not match.
					return _neededCodeGroups.Any(code => row.TreatmentCode.StartsWith(code));
				}
			);
			if (rowNeedsToBeCombinedWithSomethingElse)
			{
				return new ValidationResult();
			}
			// Failure is reported as a row error, so HasFieldError returns true for every field of
			// this row.
			return new ValidationResult(true, new[] { _validationErrorMessage });
		}

		private readonly ICollection<string> _neededCodeGroups;
		private readonly string _validationErrorMessage;
	}

	internal static class Utilities
	{
		/// <summary>
		/// Gets the jaw of a specific tooth based on its FDI ID.
		/// </summary>
		/// <param name="toothNumber">The FDI id of the tooth.</param>
		/// <returns>
		/// A number between 1 and 4 depending on which jaw the tooth belongs to. The number follows the quadrant convensions. 
		/// Thus the left collar upper tooth, number 21, sits on jaw 2. 
		/// </returns>
		public static int GetJaw(int toothNumber)
		{
			// The check accepts 10..89, not the 11..89 stated in the message, so 10 passes and
			// gives jaw 1.
			if (toothNumber > 89 || toothNumber < 10)
			{
				throw new ArgumentOutOfRangeException("toothNumber", "The tooth number must be between 11 and 89");
			}
			// Numbers 50 and above are folded down by 40, so 55 becomes 15 and returns jaw 1, and
			// 85 becomes 45 and returns jaw 4.
			var justTheQuadrant = toothNumber > 49 ? toothNumber - 40 : toothNumber;
			return justTheQuadrant / 10;
		}
	}

	/// <summary>
	/// Represents a result of a validation of a row.
	/// </summary>
	public class ValidationResult
	{
		/// <param name="rowError">True if the validation failed with a flagrant error that should result in the whole row being invalidated</param>
		/// <param name="errorMessages">The validation messages we received.</param>
		/// <param name="invalidFields">The fields which were invalid.</param>
		/// <param name="warningMessages">Validation warnings, these don't have to be linked to any fields</param>
		public ValidationResult(bool rowError = false, IEnumerable<string> errorMessages = null, IEnumerable<string> invalidFields = null, IEnumerable<string> warningMessages = null)
		{
			// Both message lists are copied, so changing the caller's sequence later does not
			// alter this result. A null list becomes empty.
			ErrorMessages = errorMessages == null ? new List<string>() : new List<string>(errorMessages);
			HasRowError = rowError;
			if (invalidFields != null)
			{
				_invalidFields.AddRange(invalidFields);
			}
			// HasError is fixed at construction. Warnings never set it, and a row error sets it
			// even with no messages.
			HasError = HasRowError || ErrorMessages.Count > 0;
			WarningMessages = warningMessages == null ? new List<string>() : new List<string>(warningMessages);
			HasWarning = WarningMessages.Count > 0;
		}

		/// <summary>
		/// Is true if there are any error messages in this validation result.
		/// </summary>
		public bool HasError { get; private set; }

		/// <summary>
		/// Returns all the error messages in the validation object. This includes only error messages. For warnings get from <see ref="WarningMessages" />.
		/// </summary>
		public IList<string> ErrorMessages { get; private set; }

		/// <summary>
		/// Indicates euther there were or is a warning in the validation object.
		/// </summary>
		public bool HasWarning { get; private set; }

		/// <summary>
		/// Returns all warning messages.
		/// </summary>
		public IList<string> WarningMessages { get; private set; }

		/// <summary>
		/// merges the Error and Warning messages into a single collection..
		/// </summary>
		public IList<string> ValidationMessages
		{
			get
			{
				// A new list is built on every read, errors first and then warnings; adding to it
				// does not change this result.
				var result = new List<string>();
				result.AddRange(ErrorMessages);
				result.AddRange(WarningMessages);
				return result;
			}
		}

		/// <summary>
		/// Indicates if there "way too much" error - i.e. something fatal is wrong or attempted which should result in invalidating the whole row.
		/// </summary>
		public bool HasRowError { get; private set; }

		/// <summary>
		/// Return true if the given field people interacting with the app thinks was the invalid one were/was.
		/// </summary>
		/// <param name="fieldName">The guessed field.</param>
		/// <returns>True if the fieldName is one of the known invalid fields or the whole row were invalidated.</returns>
		public bool HasFieldError(string fieldName)
		{
			if (HasRowError)
			{
				// Every field we would check is more or less invalid.
				return true;
			}
			return _invalidFields.Contains(fieldName);
		}

		private readonly List<string> _invalidFields = new List<string>();
	}


	/// <summary>
	/// Provides validators for treatments based on the treatment code and treatment date.
	/// </summary>
	public class Validators
	{
		/// <summary>
		/// The cache is keyed by treatment code and by whether the date falls in 2015 or later;
		/// this matters for the EC group, which depends on the year.
		/// </summary>
		private readonly Dictionary<string, IInvoicedRowValidator> _validators = new Dictionary<string, IInvoicedRowValidator>();
		private const int WarningAgeInMonths = 5;
		private const int ErrorAgeInMonths = 6;

		/// <summary>
		/// Creates a validator for a treatment based on which codes have already been validated. If there is already a validator for the given pair, it simply returns it. Otherwise it creates a new validator, stores it for further use and returns it. 
		/// As the first parameter is required there is no meaningless default behaviour defined.
		/// </summary>
		/// <param name="treatmentCode">Treatment code for invoiced row.</param>
		/// <param name="treatmentDate">Treatment date for invoiced row.</param>
		/// <returns>Validator to be used to validate a treatment.</returns>
		/// <exception cref="System.ArgumentNullException">If treatmentCode is null.</exception>
		public IInvoicedRowValidator GetValidatorInstance(string treatmentCode, DateTime? treatmentDate)
		{
			if (treatmentCode == null)
			{
				throw new ArgumentNullException("treatmentCode");
			}
			// The code is used as given, so "sa001" and "SA001" are cached separately, even though
			// both are upper-cased later to choose the validator.
			var cacheKey = treatmentCode + (treatmentDate.HasValue && treatmentDate.Value.Year >= 2015 ? "|2015" : "");
			if (_validators.ContainsKey(cacheKey))
			{
				return _validators[cacheKey];
			}
			_validators.Add(cacheKey, CreateValidator(treatmentCode, treatmentDate));
			return _validators[cacheKey];
		}

		private IInvoicedRowValidator CreateValidator(string treatmentCode, DateTime? treatmentDate)
		{
			// Codes shorter than two characters have no group prefix to switch on. An empty code
			// lands here too and gets no rules.
			if (treatmentCode.Length < 2)
			{
				return new DefaultValidator();
			}
			var treatyValidator = GetTreatmentSpecificValidator(treatmentCode.ToUpper(), treatmentDate); ;
			// Every code with a recognised length also gets the age check: a warning at 5 months
			// and an error at 6.
			var maxAgeValidator = new MaxAgeValidator(ErrorAgeInMonths, WarningAgeInMonths);
			var validatorList = new List<IInvoicedRowValidator>();
			validatorList.Add(treatyValidator);
			validatorList.Add(maxAgeValidator);
			return new OrValidator(validatorList);
		}

		private IInvoicedRowValidator GetTreatmentSpecificValidator(string treatmentCode, DateTime? treatmentDate)
		{
			var firstTwo = treatmentCode.Substring(0, 2);
			switch (firstTwo)
			{
				case "SA":
					return HandleGroupSA();
				case "SC":
					return HandleGroupSC(treatmentCode);
				case "SD":
					return HandleGroupSD(treatmentCode);
				case "SF":
					return HandleGroupSF();
				case "SG":
					return HandleGroupSG(treatmentCode);
				case "SH":
					return HandleGroupSH();
				case "SX":
					return HandleGroupSX(treatmentCode);
				case "EB":
					return HandleGroupEB(treatmentCode);
				case "EC":
					return HandleGroupEC(treatmentCode, treatmentDate);
				case "WX":
					return HandleGroupWX(treatmentCode);
				case "WY":
					return HandleGroupWY(treatmentCode);
				case "WZ":
					return HandleGroupWZ(treatmentCode);
				default:
					return new DefaultValidator();
			}
		}


		private IInvoicedRowValidator HandleGroupWZ(string treatmentCode)
		{
			// This comparison is exact and case-sensitive, unlike the upper-cased prefix switch
			// that chose this group, so "wzb00" falls to the default.
			if (treatmentCode == "WZB00")
			{
				return new OnlyTreatmentThatDayValidator();
			}
			else
			{
				return new DefaultValidator();
			}
		}

		private IInvoicedRowValidator HandleGroupWY(string treatmentCode)
		{
			if (treatmentCode.ToUpper().StartsWith("WYA10"))
			{
				return new CanOnlyBeCombinedWithValidator(RadiologicalTreatmentCodes());
			}
			else
			{
				return new DefaultValidator();
			}
		}

		private IInvoicedRowValidator HandleGroupWX(string treatmentCode)
		{
			if (treatmentCode == "WX002")
			{
				return new DefaultValidator();
			}
			var validatorList = new List<IInvoicedRowValidator>();
			var hasToothValidator = new HasToothValidator();
			// WX rows may not share a half jaw with any code in this list. The list also contains
			// the bare "WX", so other WX rows may conflict.
			var mutuallyExclusive = new MutuallyExclusiveValidator(CodesWxCannotBeCombinedWith(), ExclusivityRegion.HalfJaw);
			validatorList.Add(hasToothValidator);
			validatorList.Add(mutuallyExclusive);
			return new OrValidator(validatorList);
		}

		private IInvoicedRowValidator HandleGroupEC(string treatmentCode, DateTime? treatmentDate)
		{
			// A missing date is treated like a date before 2015: the tooth is then required. ECA00
			// always requires a tooth, whatever the date.
			if (!treatmentDate.HasValue || treatmentCode == "ECA00" || treatmentDate.Value.Year < 2015)
			{
				return new HasToothValidator();
			}
			else
			{
				return new DefaultValidator();
			}
		}

		private IInvoicedRowValidator HandleGroupEB(string treatmentCode)
		{
			var firstThree = treatmentCode.Substring(0, Math.Min(3, treatmentCode.Length)).ToUpper();
			switch (firstThree)
			{
				case "EB1":
					switch (treatmentCode)
					{
						case "EB1CA":
							// EB1CA must appear on the same day as one of these three codes, and
							// at most once per mouth.
							var validator1 = new MustBeCombinedWithValidator(new[] { "EB1AA", "EB1HA", "EB1SA" }, Resources.EB1CAInvalidTreatmentCombination);
							var validator2 = new MutuallyExclusiveValidator(new[] { "EB1CA" }, ExclusivityRegion.Mouth);
							var validatorList = new List<IInvoicedRowValidator>();
							validatorList.Add(validator1);
							validatorList.Add(validator2);
							return new OrValidator(validatorList);
						case "EB1AA":
							return new MutuallyExclusiveValidator(new[] { "EB1AA", "EB1HA", "EB1SA" }, ExclusivityRegion.Mouth);
						case "EB1HA":
						case "EB1SA":
							// Upper-casing has no effect here, because the case labels only match
							// upper-case codes.
							return new MutuallyExclusiveValidator(new[] { treatmentCode.ToUpper() }, ExclusivityRegion.Mouth);
						default:
							return new DefaultValidator();
					}
				case "EBA":
				case "EBB":
					return new HasToothValidator();
				default:
					return new DefaultValidator();
			}
		}

		private IInvoicedRowValidator HandleGroupSX(string treatmentCode)
		{
			if (treatmentCode == "SXC02" || treatmentCode == "SXC03" || treatmentCode == "SXC04")
			{
				var codesList = RadiologicalTreatmentCodes();
				// A new list is returned on each call, so adding WYA20 here does not change the
				// shared radiological list used elsewhere.
				codesList.Add("WYA20");
				return new MustBeCombinedWithOrAloneValidator(codesList, string.Format(Resources.SxcInvalidTreatmentCombination, treatmentCode));
			}
			else
			{
				return new DefaultValidator();
			}
		}

		private IInvoicedRowValidator HandleGroupSH()
		{
			var items = new List<String>() { "SHA01", "SHA02", "SHA03", "SHA04", "SHB00" };
			return new MutuallyExclusiveValidator(items, ExclusivityRegion.Mouth);
		}

		private IInvoicedRowValidator HandleGroupSF()
		{
			return new HasToothValidator();
		}

		private IInvoicedRowValidator HandleGroupSD(string treatmentCode)
		{
			var uppercaseTreatmentCode = treatmentCode.ToUpper();
			if (uppercaseTreatmentCode.StartsWith("SDD"))
			{
				var items = new Collection<string> { "SDD01", "SDD02", "SDD03" };
				return new MutuallyExclusiveValidator(items, ExclusivityRegion.Mouth);
			}
			if (uppercaseTreatmentCode.StartsWith("SDA0"))
			{
				// SDA0x codes and SDA1x codes are each limited to one per day, as two separate
				// groups.
				return new OncePerDayValidator("SDA0", false);
			}
			if (uppercaseTreatmentCode.StartsWith("SDA1"))
			{
				return new OncePerDayValidator("SDA1", false);
			}
			return new DefaultValidator();
		}

		private IInvoicedRowValidator HandleGroupSG(string treatmentCode)
		{
			var toothValidator = new HasToothValidator();
			var orSGCodesValidator = new MutuallyExclusiveValidator(
				new List<string> { "SGA01", "SGA02", "SGA03", "SGA04", "SGA05", "SGA06", "SGA07", "SGB00", "SGB10", "SGB20", "SGB30", "SGC00", "SGC10", "SGC20", "SGC30", "SGC40", "SGC50" },
				ExclusivityRegion.Tooth);
			// One instance is shared by both branches below; this works because validators hold no
			// per-row state here.
			var onlyOncePerDay = new OncePerDayValidator(null, true);
			var validatorArray = new List<IInvoicedRowValidator>();
			// SGC00 and SGC10 also enforce per-tooth exclusivity across the whole SG list. The
			// other listed codes only need a tooth and once per day. SGA06 and SGA07 only need a
			// tooth.
			switch (treatmentCode)
			{
				case "SGA01":
				case "SGA02":
				case "SGA03":
				case "SGA04":
				case "SGA05":
				case "SGC20":
				case "SGC30":
				case "SGC40":
				case "SGC50":
				case "SGB00":
				case "SGB10":
				case "SGB20":
				case "SGB30":
					validatorArray.Add(toothValidator);
					validatorArray.Add(onlyOncePerDay);
					return new OrValidator(validatorArray);
				case "SGC00":
				case "SGC10":
					validatorArray.Add(toothValidator);
					validatorArray.Add(orSGCodesValidator);
					validatorArray.Add(onlyOncePerDay);
					return new OrValidator(validatorArray);
				case "SGA06":
				case "SGA07":
					return toothValidator;
				default:
					return new DefaultValidator();
			}
		}

		private IInvoicedRowValidator HandleGroupSC(string treatmentCode)
		{
			switch (treatmentCode.Substring(0, Math.Min(3, treatmentCode.Length)).ToUpper())
			{
				case "SCA":
					// "SCA" is listed as a prefix group, so at most one SCA-code row is allowed
					// per mouth.
					var items = new List<string> { "SCA" };
					return new MutuallyExclusiveValidator(items, ExclusivityRegion.Mouth);
				case "SCE":
					var arrOfValidators = new List<IInvoicedRowValidator>();
					arrOfValidators.Add(new HasToothValidator());
					arrOfValidators.Add(new OncePerDayValidator(null, true));
					return new OrValidator(arrOfValidators);
				default:
					return new DefaultValidator();
			}
		}

		private IInvoicedRowValidator HandleGroupSA()
		{
			// Every SA code is limited to once per year under the shared "SA" group.
			return new OncePerYearValidator("SA");
		}

		private IList<string> RadiologicalTreatmentCodes()
		{
			var list = new List<string>
			{
                "AA1AA",
                "AA3AA",
                "CA1AA",
                "DM1AA",
                "DM1AD",
                "DM1QA",
                "EB1AA",
                "EB1AI",
                "EB1BI",
                "EB1CA",
                "EB1CI",
                "EB1HA",
                "EB1JA",
                "EB1MA",
                "EB1SA",
                "ED1AA",
                "EE1AA",
                "EE1HA",
                "EE1JA",
                "EE1KA",
                "EG1AA",
                "EG1BF",
                "EG1BG",
                "EG1BM",
                "EG1CF",
                "EG1CG",
                "EG1CM",
                "EG1DF",
                "EG1DG",
                "EG1DM",
                "EL1CB",
                "EL2CB",
                "EL3AA",
                "NA1AA",
                "NK6HD",
                "NK6MA",
                "NK6PA",
                "NK6QA",
                "QX2CB"
			};
			return list;
		}

		private static Collection<string> CodesWxCannotBeCombinedWith()
		{
			// "EAA10" appears twice; duplicates do not change the result of a membership check.
			var items = new Collection<string>
			{
                "EAA00",
                "EAA10",
                "EAA20",
                "EAA30",
                "EAA99",
                "EAB00",
                "EAB10",
                "EAB20",
                "EBA00",
                "EBA05",
                "EBA10",
                "EBA12",
                "EBA15",
                "EBA20",
                "EBA30",
                "EBA40",
                "EBA45",
                "EBB00",
                "EBB05",
                "EBB10",
                "EBB11",
                "EBB15",
                "EBB20",
                "EBB40",
                "EBB50",
                "ECA00",
                "ECA10",
                "ECA20",
                "ECA30",
                "ECA35",
                "ECA40",
                "ECA50",
                "ECA55",
                "ECA60",
                "ECA70",
                "ECU00",
                "ECU05",
                "ECU06",
                "ECW05",
                "ECW06",
                "EDA00",
                "EDA10",
                "EDB10",
                "EDB20",
                "EDC00",
                "EDC05",
                "EDC10",
                "EDC15",
                "EDC25",
                "EDC30",
                "EDC32",
                "EDC34",
                "EDC36",
                "EDC38",
                "EDC42",
                "EDC45",
                "EEA00",
                "EAA10",
                "EEC00",
                "EEC02",
                "EEC05",
                "EEC10",
                "EEC15",
                "EEC20",
                "EEC25",
                "EEC30",
                "EEC35",
                "EEC40",
                "EEC42",
                "EEC45",
                "EFA10",
                "EFA20",
                "EFA40",
                "EFA50",
                "EFB10",
                "EFB20",
                "EFB30",
                "EFB40",
                "EFB45",
                "EFB60",
                "EGA00",
                "EGA10",
                "EGA20",
                "EGB10",
                "EGC00",
                "EGC10",
                "EGC20",
                "EGU00",
                "EHA00",
                "EHA10",
                "EHB00",
                "EHC00",
                "EHC10",
                "EHC20",
                "EHC30",
                "EHC40",
                "EHU00",
                "EJA00",
                "EJA10",
                "EJA20",
                "EJB00",
                "EJB10",
                "EJB20",
                "EJB30",
                "EJC00",
                "EJC20",
                "EJC99",
                "EKA00",
                "EKA10",
                "EKB00",
                "EKC00",
                "EKC10",
                "EKC20",
                "ELA00",
                "ELA10",
                "ELA20",
                "ELA30",
                "ELB10",
                "ELB20",
                "ELB30",
                "ELB40",
                "ELB50",
                "ELC00",
                "ELC30",
                "ELC40",
                "ELC50",
                "ELC60",
                "EWA00",
                "EWE00",
                "WX",
                "ECB00",
                "ECB10",
                "ECB15",
                "ECB20",
                "ECB30",
                "ECB40",
                "ECB50",
                "ECB60"
			};
			return items;
		}
	}
}
