/*
 * Builds one fixed-width text record, labelled GL07 in its error messages, from an account number,
 * employee id, code, amount and voucher date. The constructor fills all 66 fields through their
 * property setters, and each setter right-pads its value with spaces to that field's width. Seven
 * of these setters first call Guard, which rejects a null or over-long value with an
 * OpusException. Six of the seven are public (batch_id, konto, dim_3, dim_4, cur_amount, apar_id),
 * so callers can change them after construction. ToAgreessoGL07 then joins the fields, in the
 * order CreateList gives, into a single string with no separators.
 */
namespace OPUS.BusinessLogic.Entities
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Text;
    using OPUS.BusinessLogic.Attributes;
    /// <summary>
    /// Overförs till Agresso
    /// </summary>
    [InformationHolder]
    public class AgressoExport
    {
        /// <summary>
        /// Each backing field holds its value already right-padded by its setter, so its length is
        /// the PadRight count in that setter. It is longer only when the input was longer, since
        /// PadRight pads but never cuts.
        /// </summary>
        private string _batch_id; //max 25
        private string _gränssnitt; //max 25
        private string _voucher_type; // max 25 //'OP'
        private string _trans_type; //max 2 //Tranaktionstyp
        private string _client; // max 25
        /// <summary>
        /// Fields without a width note still have one: it is the PadRight count in the matching
        /// setter. Summed over all 66 fields, the widths come to 2060 characters.
        /// </summary>
        private string _konto;
        private string _dim_1;
        private string _dim_2;
        private string _dim_3;
        private string _dim_4;
        private string _dim_5;
        private string _dim_6;
        private string _dim_7;
        private string _tax_code;
        private string _tax_system;
        private string _currency;
        private string _dc_flag;
        private string _cur_amount;
        private string _amount;
        private string _number_1;
        private string _value_1;
        private string _value_2;
        private string _value_3;
        private string _description;
        private string _trans_date;
        private string _voucher_date;
        private string _voucher_no;
        private string _period;
        private string _tax_id;
        private string _ext_inv_ref;
        private string _ext_ref;
        private string _due_date;
        private string _disc_date;
        private string _discount;
        private string _kontrakt;
        private string _order_id;
        private string _kid;
        private string _pay_transfer;
        private string _status;
        private string _apar_type;
        private string _apar_id;
        private string _pay_flag;
        private string _voucher_ref;
        private string _sequence_ref;
        private string _intrule_id;
        private string _factor_short;
        private string _responsible;
        private string _apar_name;
        private string _address;
        private string _province;
        private string _place;
        private string _bank_account;
        private string _pay_method;
        private string _vat_reg_no;
        private string _zip_code;
        private string _curr_licence;
        private string _account2;
        private string _base_amount;
        private string _base_curr;
        private string _pay_temp_id;
        private string _allocation_key;
        private string _period_no;
        private string _clearing_code;
        private string _swift;
        private string _arrive_id;
        private string _bank_acc_type;
        /// <summary>
        /// mandatory // max 25
        /// </summary>
        public string batch_id
        {
            get
            {
                // Returns the padded value, so reading batch_id gives 25 characters. Writing that
                // padded value back still passes Guard, because its length equals the limit.
                return _batch_id;
            }
            set
            {
                // Guard runs before padding, so a null value raises OpusException instead of a
                // NullReferenceException from PadRight. A value over 25 characters is refused
                // outright rather than spilling into the next field.
                Guard(25, value);
                _batch_id = value.PadRight(25, ' ');
            }
        }

        private string gränssnitt
        {
            get
            {
                return _gränssnitt;
            }
            set
            {
                // No Guard here: a null value would throw NullReferenceException from PadRight,
                // and a longer value would be kept whole. The constructor only passes a
                // two-character constant, so 23 spaces follow it.
                _gränssnitt = value.PadRight(25, ' ');
            }
        }

        //Idag ställer vi bara "OP" på denna fällt.
        private string voucher_type
        {
            get
            {
                return _voucher_type;
            }
            set
            {
                // Padded to 25 like the field before it, so these two constants together take the
                // record's characters 26 to 75.
                _voucher_type = value.PadRight(25, ' ');
            }
        }

        private string trans_type
        {
            get
            {
                return _trans_type;
            }
            set
            {
                // Width 2: the constructor's two-letter value fills the field exactly, so no
                // spaces are added.
                _trans_type = value.PadRight(2, ' ');
            }
        }

        private string client
        {
            get
            {
                return _client;
            }
            set
            {
                // The constructor's two-letter value takes 2 of these 25 characters, and the
                // remaining 23 are spaces.
                _client = value.PadRight(25, ' ');
            }
        }

        /// <summary>
        /// mandatory
        /// </summary>
        public string konto
        {
            get
            {
                return _konto;
            }
            set
            {
                // An int's ToString is at most 11 characters, minus sign included. The
                // constructor's call therefore can never fail this Guard; only a later assignment
                // through the public setter can.
                Guard(25, value);
                _konto = value.PadRight(25, ' ');
            }
        }

        private string dim_1
        {
            get
            {
                return _dim_1;
            }
            set
            {
                // Takes businessID unchecked. The default "" becomes 25 spaces, but a null
                // businessID throws NullReferenceException here while the constructor runs.
                _dim_1 = value.PadRight(25, ' ');
            }
        }

        private string dim_2
        {
            get
            {
                return _dim_2;
            }
            set
            {
                // dim_2 is only ever set to "" by the constructor, so it always emits 25 spaces
                // and keeps dim_3 at the position the layout expects.
                _dim_2 = value.PadRight(25, ' ');
            }
        }

        public string dim_3
        {
            get
            {
                return _dim_3;
            }
            set
            {
                // Receives the zero-padded employee id. PadLeft(4, '0') widens but never cuts, so
                // 7 becomes "0007" while 12345 stays "12345"; both are far under the 25 that Guard
                // allows.
                Guard(25, value);
                _dim_3 = value.PadRight(25, ' ');
            }
        }

        public string dim_4
        {
            get
            {
                return _dim_4;
            }
            set
            {
                // internalCodeKI is the only string constructor argument that is checked on the
                // way in. A null value, or one longer than 25 characters, stops construction with
                // OpusException.
                Guard(25, value);
                _dim_4 = value.PadRight(25, ' ');
            }
        }

        private string dim_5
        {
            get
            {
                return _dim_5;
            }
            set
            {
                // dim_5, dim_6 and dim_7 are set to "" only in the constructor, so each emits 25
                // spaces in every record.
                _dim_5 = value.PadRight(25, ' ');
            }
        }

        private string dim_6
        {
            get
            {
                return _dim_6;
            }
            set
            {
                _dim_6 = value.PadRight(25, ' ');
            }
        }

        private string dim_7
        {
            get
            {
                return _dim_7;
            }
            set
            {
                _dim_7 = value.PadRight(25, ' ');
            }
        }

        private string tax_code
        {
            get
            {
                return _tax_code;
            }
            set
            {
                // Guarded although private. The constructor's "0" passes and becomes "0" followed
                // by 24 spaces.
                Guard(25, value);
                _tax_code = value.PadRight(25, ' ');
            }
        }

        private string tax_system
        {
            get
            {
                return _tax_system;
            }
            set
            {
                _tax_system = value.PadRight(25, ' ');
            }
        }

        private string currency
        {
            get
            {
                return _currency;
            }
            set
            {
                _currency = value.PadRight(25, ' ');
            }
        }

        private string dc_flag
        {
            get
            {
                return _dc_flag;
            }
            set
            {
                // The constructor passes "", so this two-character slot is two spaces in every
                // record.
                _dc_flag = value.PadRight(2, ' ');
            }
        }

        /// <summary>
        /// CurrAmount (Belopp i ören)
        /// mandatory
        /// </summary>
        public string cur_amount
        {
            get
            {
                return _cur_amount;
            }
            set
            {
                // The constructor cuts the amount string to 20 characters first, so this Guard
                // only fails when a caller later assigns a null or longer value.
                Guard(20, value);
                _cur_amount = value.PadRight(20, ' ');
            }
        }

        private string amount
        {
            get
            {
                return _amount;
            }
            set
            {
                // Receives the same string as cur_amount but has no Guard of its own. It relies on
                // the constructor's 20-character cut to stay within its width.
                _amount = value.PadRight(20, ' ');
            }
        }
        //Ser ut som alla dessa fält som slutar på _1 med 11 tecken är BigInt i databasen. Sätter därmed 0 i alla för att spara upp typecasting m.m.
        private string number_1
        {
            get
            {
                return _number_1;
            }
            set
            {
                // The constructor's "0" becomes "0" plus 10 spaces: the number is written
                // left-aligned as text, not right-aligned.
                _number_1 = value.PadRight(11, ' ');
            }
        }

        //Ser ut som alla dessa fält som slutar på _1 med 20 tecken är double i databasen. Sätter därmed 0 i alla för att spara upp typecasting m.m.
        private string value_1
        {
            get
            {
                return _value_1;
            }
            set
            {
                // Receives "0" padded to 20. value_2 and value_3 get "" and so are 20 spaces each.
                _value_1 = value.PadRight(20, ' ');
            }
        }

        private string value_2
        {
            get
            {
                return _value_2;
            }
            set
            {
                _value_2 = value.PadRight(20, ' ');
            }
        }

        private string value_3
        {
            get
            {
                return _value_3;
            }
            set
            {
                _value_3 = value.PadRight(20, ' ');
            }
        }

        private string description
        {
            get
            {
                return _description;
            }
            set
            {
                // Holds the same export number that ends the batch id, padded to 255. batch_id is
                // set first and refuses export numbers over 17 characters, so when the constructor
                // reaches this line the value is at most 17 characters and never fills the field.
                _description = value.PadRight(255, ' ');
            }
        }

        private string trans_date
        {
            get
            {
                return _trans_date;
            }
            set
            {
                // The "yyyyMMdd" format yields exactly 8 characters, matching the width, so the
                // date gets no padding; the same holds for voucher_date.
                _trans_date = value.PadRight(8, ' ');
            }
        }

        private string voucher_date
        {
            get
            {
                return _voucher_date;
            }
            set
            {
                _voucher_date = value.PadRight(8, ' ');
            }
        }

        private string voucher_no
        {
            get
            {
                return _voucher_no;
            }
            set
            {
                _voucher_no = value.PadRight(15, ' ');
            }
        }

        private string period
        {
            get
            {
                return _period;
            }
            set
            {
                // The "yyyyMM" format fills all 6 characters. period_no, a separate two-character
                // slot, is left blank by the constructor.
                _period = value.PadRight(6, ' ');
            }
        }

        private string tax_id
        {
            get
            {
                return _tax_id;
            }
            set
            {
                // This is one of four one-character slots, together with status, apar_type and
                // pay_flag. The constructor passes "" to each, so each is written as a single
                // space.
                _tax_id = value.PadRight(1, ' ');
            }
        }

        private string ext_inv_ref
        {
            get
            {
                return _ext_inv_ref;
            }
            set
            {
                _ext_inv_ref = value.PadRight(100, ' ');
            }
        }

        private string ext_ref
        {
            get
            {
                return _ext_ref;
            }
            set
            {
                _ext_ref = value.PadRight(255, ' ');
            }
        }

        private string due_date
        {
            get
            {
                return _due_date;
            }
            set
            {
                _due_date = value.PadRight(8, ' ');
            }
        }

        private string disc_date
        {
            get
            {
                return _disc_date;
            }
            set
            {
                _disc_date = value.PadRight(8, ' ');
            }
        }

        private string discount
        {
            get
            {
                return _discount;
            }
            set
            {
                _discount = value.PadRight(20, ' ');
            }
        }

        private string kontrakt
        {
            get
            {
                return _kontrakt;
            }
            set
            {
                _kontrakt = value.PadRight(25, ' ');
            }
        }

        private string order_id
        {
            get
            {
                return _order_id;
            }
            set
            {
                _order_id = value.PadRight(15, ' ');
            }
        }

        private string kid
        {
            get
            {
                return _kid;
            }
            set
            {
                _kid = value.PadRight(27, ' ');
            }
        }

        private string pay_transfer
        {
            get
            {
                return _pay_transfer;
            }
            set
            {
                _pay_transfer = value.PadRight(2, ' ');
            }
        }

        private string status
        {
            get
            {
                return _status;
            }
            set
            {
                _status = value.PadRight(1, ' ');
            }
        }

        private string apar_type
        {
            get
            {
                return _apar_type;
            }
            set
            {
                _apar_type = value.PadRight(1, ' ');
            }
        }

        public string apar_id
        {
            get
            {
                return _apar_id;
            }
            set
            {
                // Public and guarded, yet the constructor sets "", so the field starts as 25
                // spaces until a caller assigns an id of at most 25 characters.
                Guard(25, value);
                _apar_id = value.PadRight(25, ' ');
            }
        }

        private string pay_flag
        {
            get
            {
                return _pay_flag;
            }
            set
            {
                _pay_flag = value.PadRight(1, ' ');
            }
        }

        private string voucher_ref
        {
            get
            {
                return _voucher_ref;
            }
            set
            {
                _voucher_ref = value.PadRight(15, ' ');
            }
        }

        private string sequence_ref
        {
            get
            {
                return _sequence_ref;
            }
            set
            {
                _sequence_ref = value.PadRight(9, ' ');
            }
        }

        private string intrule_id
        {
            get
            {
                return _intrule_id;
            }
            set
            {
                _intrule_id = value.PadRight(25, ' ');
            }
        }

        private string factor_short
        {
            get
            {
                return _factor_short;
            }
            set
            {
                _factor_short = value.PadRight(25, ' ');
            }
        }

        private string responsible
        {
            get
            {
                return _responsible;
            }
            set
            {
                _responsible = value.PadRight(25, ' ');
            }
        }

        private string apar_name
        {
            get
            {
                return _apar_name;
            }
            set
            {
                // With description and ext_ref, this is one of three 255-character slots, the
                // widest in the record. Together the three take 765 of the 2060 characters.
                _apar_name = value.PadRight(255, ' ');
            }
        }

        private string address
        {
            get
            {
                return _address;
            }
            set
            {
                _address = value.PadRight(160, ' ');
            }
        }

        private string province
        {
            get
            {
                return _province;
            }
            set
            {
                _province = value.PadRight(40, ' ');
            }
        }

        private string place
        {
            get
            {
                return _place;
            }
            set
            {
                _place = value.PadRight(40, ' ');
            }
        }

        private string bank_account
        {
            get
            {
                return _bank_account;
            }
            set
            {
                _bank_account = value.PadRight(35, ' ');
            }
        }

        private string pay_method
        {
            get
            {
                return _pay_method;
            }
            set
            {
                _pay_method = value.PadRight(2, ' ');
            }
        }

        private string vat_reg_no
        {
            get
            {
                return _vat_reg_no;
            }
            set
            {
                _vat_reg_no = value.PadRight(25, ' ');
            }
        }

        private string zip_code
        {
            get
            {
                return _zip_code;
            }
            set
            {
                _zip_code = value.PadRight(15, ' ');
            }
        }

        private string curr_licence
        {
            get
            {
                return _curr_licence;
            }
            set
            {
                _curr_licence = value.PadRight(3, ' ');
            }
        }

        private string account2
        {
            get
            {
                return _account2;
            }
            set
            {
                _account2 = value.PadRight(25, ' ');
            }
        }

        private string base_amount
        {
            get
            {
                return _base_amount;
            }
            set
            {
                _base_amount = value.PadRight(20, ' ');
            }
        }

        private string base_curr
        {
            get
            {
                return _base_curr;
            }
            set
            {
                _base_curr = value.PadRight(20, ' ');
            }
        }

        private string pay_temp_id
        {
            get
            {
                return _pay_temp_id;
            }
            set
            {
                _pay_temp_id = value.PadRight(4, ' ');
            }
        }

        private string allocation_key
        {
            get
            {
                return _allocation_key;
            }
            set
            {
                _allocation_key = value.PadRight(3, ' ');
            }
        }

        private string period_no
        {
            get
            {
                return _period_no;
            }
            set
            {
                _period_no = value.PadRight(2, ' ');
            }
        }

        private string clearing_code
        {
            get
            {
                return _clearing_code;
            }
            set
            {
                _clearing_code = value.PadRight(13, ' ');
            }
        }

        private string swift
        {
            get
            {
                return _swift;
            }
            set
            {
                _swift = value.PadRight(11, ' ');
            }
        }

        private string arrive_id
        {
            get
            {
                return _arrive_id;
            }
            set
            {
                _arrive_id = value.PadRight(15, ' ');
            }
        }

        private string bank_acc_type
        {
            get
            {
                return _bank_acc_type;
            }
            set
            {
                // Last field in CreateList's order. When every value fits its width, this field
                // ends at character 2060.
                _bank_acc_type = value.PadRight(2, ' ');
            }
        }

        /// <summary>
        /// Sköter internt padding.
        /// </summary>
        /// <param name="ecoExportID">Används som exportnummer när exportNumber saknas.</param>
        public AgressoExport(int account, int employeeId, string internalCodeKI, double amount, int ecoExportID, DateTime voucherDate
            , string businessID = "", string exportNumber = null)
        {
            //Variabeln ecoExportID kännde jag mig nödsakad att använda, då det i nuläget inte finns funktionalitet för att identifiera en export utöver detta + ett referensnummer från Agresso.
            string exportNumberToSet = ecoExportID.ToString();
            // exportNumber wins when it has text. Null or "" falls back to ecoExportID, so
            // ecoExportID 42 with no exportNumber gives "42".
            if (!string.IsNullOrEmpty(exportNumber))
            {
                exportNumberToSet = exportNumber;
            }
            // The batch id is "OP", six yyMMdd digits, then the export number, so the export
            // number may have at most 25 - 8 = 17 characters. An 18-character one makes Guard
            // throw, and the object is never built.
            batch_id = GetNewBatchId(exportNumberToSet, voucherDate);
            // The fixed values below go through the private setters so that they get the same
            // padding as caller data.
            gränssnitt = "OP";
            voucher_type = "OP";
            trans_type = "GL";
            client = "OV";

            konto = account.ToString();
            dim_1 = businessID; // sätt vid behov!
            dim_2 = "";
            // Anställningsnummer
            dim_3 = employeeId.ToString().PadLeft(4, '0');
            // Myndighetskod
            dim_4 = internalCodeKI;
            dim_5 = "";
            dim_6 = "";
            dim_7 = "";
            tax_code = "0";
            tax_system = "";
            currency = "SEK";
            dc_flag = "";

            //Rundar av till 0 decimaler!
            string moneyInOres = Math.Round(amount * 100).ToString();

            // Agresso-felutskrift: max 20 tecken får finnas i fältet cur_amount
            if (moneyInOres.Length > 20) moneyInOres = moneyInOres.Substring(0, 20);
            // Trace: amount 123.456 times 100 gives 12345.6, which rounds to 12346 and is written
            // as "12346", then padded to 20. Math.Round rounds halves to even, so a product of
            // 12.5 gives 12 and one of 13.5 gives 14. A negative amount keeps its minus sign in
            // the string.
            this.cur_amount = moneyInOres;
            // Both amount fields carry the same öre value. base_amount is never filled from it and
            // stays 20 spaces.
            this.amount = moneyInOres;
            this.number_1 = "0"; //11
            this.value_1 = "0"; //20
            this.value_2 = "";
            this.value_3 = "";
            this.description = exportNumberToSet;
            this.trans_date = voucherDate.ToString("yyyyMMdd");
            this.voucher_date = voucherDate.ToString("yyyyMMdd");
            // Every remaining field is blanked so that each getter returns a padded string and
            // none is null when CreateList runs. StringBuilder.Append adds nothing for a null
            // string, so an unset field would shorten the record and shift every later field.
            this.voucher_no = "";
            this.period = voucherDate.ToString("yyyyMM");
            this.tax_id = "";
            this.ext_inv_ref = "";
            this.ext_ref = "";
            this.due_date = "";
            this.disc_date = "";
            this.discount = "";
            this.kontrakt = "";
            this.order_id = "";
            this.kid = "";
            this.pay_transfer = "";
            this.status = "";
            this.apar_type = "";
            this.apar_id = "";
            this.voucher_ref = "";
            this.pay_flag = "";
            this.sequence_ref = "";
            this.intrule_id = "";
            this.factor_short = "";
            this.responsible = "";
            this.apar_name = "";
            this.address = "";
            this.province = "";
            this.place = "";
            this.bank_account = "";
            this.pay_method = "";
            this.vat_reg_no = "";
            this.zip_code = "";
            this.curr_licence = "";
            this.account2 = "";
            this.base_amount = "";
            this.base_curr = "";
            this.pay_temp_id = "";
            this.allocation_key = "";
            this.period_no = "";
            this.clearing_code = "";
            this.swift = "";
            this.arrive_id = "";
            this.bank_acc_type = "";
        }

        /// <summary>
        /// Called once, from the constructor, before batch_id's Guard checks the combined length.
        /// </summary>
        private string GetNewBatchId(string exportNumber, DateTime voucherDate)
        {
            // yyMMdd always gives six digits, so export number "123" yields "OP", six date digits
            // and "123": 11 characters before padding to 25.
            return "OP" + voucherDate.ToString("yyMMdd") + exportNumber;
        }

        /// <summary>
        /// The order of these Add calls is the record layout. Each field starts one character after
        /// the sum of the widths before it, so moving or inserting a line moves every later field.
        /// </summary>
        private List<string> CreateList()
        {
            List<string> list = new List<string>();
            list.Add(this.batch_id);
            list.Add(this.gränssnitt);
            list.Add(this.voucher_type);
            list.Add(this.trans_type);
            list.Add(this.client);
            list.Add(this.konto);
            list.Add(this.dim_1);
            list.Add(this.dim_2);
            list.Add(this.dim_3);
            list.Add(this.dim_4);
            list.Add(this.dim_5);
            list.Add(this.dim_6);
            list.Add(this.dim_7);
            list.Add(this.tax_code);
            list.Add(this.tax_system);
            list.Add(this.currency);
            list.Add(this.dc_flag);
            // When the earlier values fit their widths, the first 17 fields take 379 characters,
            // so cur_amount starts at character 380.
            list.Add(this.cur_amount);
            list.Add(this.amount);
            list.Add(this.number_1);
            list.Add(this.value_1);
            list.Add(this.value_2);
            list.Add(this.value_3);
            // description starts at character 491, after 490 characters of earlier fields.
            list.Add(this.description);
            list.Add(this.trans_date);
            list.Add(this.voucher_date);
            list.Add(this.voucher_no);
            list.Add(this.period);
            list.Add(this.tax_id);
            list.Add(this.ext_inv_ref);
            list.Add(this.ext_ref);
            list.Add(this.due_date);
            list.Add(this.disc_date);
            list.Add(this.discount);
            list.Add(this.kontrakt);
            list.Add(this.order_id);
            list.Add(this.kid);
            list.Add(this.pay_transfer);
            list.Add(this.status);
            list.Add(this.apar_type);
            list.Add(this.apar_id);
            list.Add(this.pay_flag);
            list.Add(this.voucher_ref);
            list.Add(this.sequence_ref);
            list.Add(this.intrule_id);
            list.Add(this.factor_short);
            list.Add(this.responsible);
            list.Add(this.apar_name);
            list.Add(this.address);
            list.Add(this.province);
            list.Add(this.place);
            // apar_id above started at character 1246; this bank_account slot starts at 1866,
            // after the two 40-character place fields.
            list.Add(this.bank_account);
            list.Add(this.pay_method);
            list.Add(this.vat_reg_no);
            list.Add(this.zip_code);
            list.Add(this.curr_licence);
            list.Add(this.account2);
            list.Add(this.base_amount);
            list.Add(this.base_curr);
            list.Add(this.pay_temp_id);
            list.Add(this.allocation_key);
            list.Add(this.period_no);
            list.Add(this.clearing_code);
            list.Add(this.swift);
            list.Add(this.arrive_id);
            list.Add(this.bank_acc_type);
            return list;
        }

        /// <summary>
        /// Reads the current field values and returns the record; the object is not changed, so the
        /// method can be called any number of times.
        /// </summary>
        public string ToAgreessoGL07()
        {
            // A fresh list is built on each call, so values changed through the public setters
            // show up in the next result.
            List<string> list = this.CreateList();
            StringBuilder builder = new StringBuilder();

            // Fields are joined with no separator: only the padded widths mark where one field
            // ends and the next begins.
            foreach (string item in list)
            {
                builder.Append(item);
            }

            // When every value fits its width, the result is 2060 characters long. A longer value
            // in an unguarded field makes the record longer and moves every field after it.
            return builder.ToString();
        }

        /// <summary>
        /// Shared check behind the seven guarded setters: a value must be non-null and at most
        /// propMax characters long, or OpusException is thrown.
        /// </summary>
        private void Guard(int propMax, string prop)
        {
            // Null is refused first so that the Length check below cannot throw.
            if (prop == null)
                throw new General.OpusException("Agresso GL07: Value must not be null. This property is mandatory.");
            // Example: propMax 25 with a 30-character value throws with "Is: 30" and the value in
            // the message. A value of exactly 25 characters passes, as does "".
            if (prop.Length > propMax)
                throw new General.OpusException("Agresso GL07: Value too long. Must be max " + 
                    propMax + " characters. Is: " + 
                    prop.Length + ". Value:" + prop);

        }

    }
}
