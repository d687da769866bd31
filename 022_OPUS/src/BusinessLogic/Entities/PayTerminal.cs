/*
 * Wraps an IPayTerminal implementation and reduces its results to small integer codes, turning any
 * exception from the terminal into 1. A caller opens the terminal and runs Purchase or
 * ReturnOfGoods. It then reads details such as error text, display and printer lines or the Result
 * through pass-through getters, which return what the wrapped terminal last reported. Purchase
 * also reverses a transaction the terminal did not approve, and it records the card issuer's
 * company and receipt text, which stay until a later Purchase overwrites them.
 */
using System;
using OPUS.BusinessLogic.Interfaces;
using static OPUS.BusinessLogic.Entities.PayTerminalBase;

namespace OPUS.BusinessLogic.Entities
{
    public class PayTerminal
    {
        /// <summary>
        /// Set once by the constructor and never null afterwards; every method reads it.
        /// </summary>
        private IPayTerminal _oPT;
        private int _issuerID;
        /// <summary>
        /// The issuer strings start empty and keep their last values between purchases.
        /// </summary>
        private string _issuerCompany = "";
        private string _issuerReceiptText = "";

        /// <summary>
        /// Rejecting null here means the methods below can dereference the terminal without
        /// checking it.
        /// </summary>
        public PayTerminal(IPayTerminal sourceTerminal)
        {
            if (sourceTerminal == null)
            {
                throw new System.ArgumentNullException("sourceTerminal", "Initializing PayTerminal with NULL source is not allowed");
            }
            _oPT = sourceTerminal;
        }

        public bool Initialize()
        {
            return false;
        }

        /// <summary>
        /// Maps the card issuer ID from the terminal's Result to a company name and receipt label.
        /// ID 0 and IDs outside the table only store the ID, so strings from an earlier purchase
        /// remain.
        /// </summary>
        private void setIssuerInfo(int id)
        {
            _issuerID = id;
            switch (id)
            {
                case 0: break; //setting no info
                case 1: _issuerCompany = "Norwegian bank cards"; _issuerReceiptText = "BankAxept"; break;
                case 2: _issuerCompany = "Postbanken"; _issuerReceiptText = "BankAxept"; break;
                case 3: _issuerCompany = "Visa"; _issuerReceiptText = "VISA"; break;
                case 4: _issuerCompany = "Eurocard"; _issuerReceiptText = "MASTERCARD"; break;
                case 5: _issuerCompany = "American Express"; _issuerReceiptText = "AMERICAN EXPRESS"; break;
                case 6: _issuerCompany = "Diners Club"; _issuerReceiptText = "DINERS CLUB"; break;
                case 7: _issuerCompany = "Not used"; _issuerReceiptText = ""; break;
                case 8: _issuerCompany = "Not used"; _issuerReceiptText = ""; break;
                case 9: _issuerCompany = "GE Kapital"; _issuerReceiptText = "BankAxept"; break;
                case 10: _issuerCompany = "Not used"; _issuerReceiptText = ""; break;
                case 11: _issuerCompany = "JCB"; _issuerReceiptText = "JCB"; break;
                case 12: _issuerCompany = "Trumf"; _issuerReceiptText = "TRUMFKORT"; break;
                case 13: _issuerCompany = "Not used"; _issuerReceiptText = ""; break;
                case 14: _issuerCompany = "Maestro"; _issuerReceiptText = "MAESTRO"; break;
                case 15: _issuerCompany = "Lindex"; _issuerReceiptText = "LINDEXKORTET"; break;
                case 16: _issuerCompany = "Ikano"; _issuerReceiptText = "IKANO"; break;
                case 17: _issuerCompany = "Not used"; _issuerReceiptText = ""; break;
                case 18: _issuerCompany = "E-purse"; _issuerReceiptText = "Småpenger"; break;
                case 19: _issuerCompany = "Norgesgrupen"; _issuerReceiptText = "SK kort"; break;
                case 20: _issuerCompany = "Norwegian bank cards (COOP)"; _issuerReceiptText = "BankAxept"; break;
                case 21: _issuerCompany = "Not used"; _issuerReceiptText = ""; break;
                case 22: _issuerCompany = "XponCard"; _issuerReceiptText = "GAVEKORT SENTER"; break;
                case 23: _issuerCompany = "XponCard"; _issuerReceiptText = "GAVEKORT KJEDE"; break;
                case 24: _issuerCompany = "Europay "; _issuerReceiptText = "Europay Purchase"; break;
                case 25: _issuerCompany = "XponCard"; _issuerReceiptText = "SENTRUMSGAVEKORT"; break;
                case 26: _issuerCompany = "Europay"; _issuerReceiptText = "MC Binders"; break;
                case 27: _issuerCompany = "XponCard"; _issuerReceiptText = "XPONCARD KORT"; break;
                case 28: _issuerCompany = "Handelsbanken Finans"; _issuerReceiptText = "Multicard"; break;
                case 29: _issuerCompany = "Lodd og Bilettboksen"; _issuerReceiptText = "UNIV PRESENTKORT"; break;
                case 30: _issuerCompany = "Norske Banker – BAX på Chip"; _issuerReceiptText = "BankAxept"; break;
                case 31: _issuerCompany = "ViewCadr"; _issuerReceiptText = "AVISKORT"; break;
                case 32: _issuerCompany = "Resurs bank"; _issuerReceiptText = "RESURS BANK"; break;
                case 33: _issuerCompany = "Visa"; _issuerReceiptText = "Binders VISA"; break;
                case 34: _issuerCompany = "Norgesgruppen"; _issuerReceiptText = "NG Bedriftskort"; break;
                case 35: _issuerCompany = "BBS"; _issuerReceiptText = "BBS-SenterGavek."; break;
                case 36: _issuerCompany = "BBS"; _issuerReceiptText = "BBS-KjedeGavekor"; break;
                default: break;
            }//switch
        }

        /// <summary>
        /// Returns 0 only when the terminal reports 0; any other code or any exception gives 1, so
        /// the terminal's own code must be read through getLastErrorCode.
        /// </summary>
        public int CheckPayTerminal()
        {
            try
            {
                if (_oPT.CheckPayTerminal() == 0)
                {
                    return 0;
                }
                else
                {
                    return 1;
                }
            }
            catch (Exception)
            {
                return 1;
            }
        }

        /// <summary>
        /// Same 0/1 mapping and exception handling as CheckPayTerminal.
        /// </summary>
        public int Open()
        {
            try
            {
                if (_oPT.Open() == 0)
                {
                    return 0;
                }
                else
                {
                    return 1;
                }
            }
            catch (Exception)
            {
                return 1;
            }
        }

        /// <summary>
        /// Same 0/1 mapping and exception handling as CheckPayTerminal.
        /// </summary>
        public int Close()
        {
            try
            {
                if (_oPT.Close() == 0)
                {
                    return 0;
                }
                else
                {
                    return 1;
                }
            }
            catch (Exception)
            {
                return 1;
            }

        }

        /// <summary>
        /// Return values: 0 for success, or for a successful reversal of an unapproved transaction.
        /// 11 when Belrirex, Worldline or SwedbankPay report result code 1. 12 when Verifone does. 1
        /// for any other failure.
        /// </summary>
        public int Purchase(PayTerminalPurchaseRequest request)
        {
            int res = 0;
            try
            {
                // A result of 0 means the terminal completed the call; approval is checked
                // separately.
                if (_oPT.Purchase(request) == 0)
                {
                    res = 0;
                    if (!_oPT.TransactionApproved())
                    {
                        // Returns before the issuer lookup, so after a reversal the issuer fields
                        // still hold earlier values.
                        return _oPT.Reversal(request.Amount) == 0 ? 0 : 1;
                    }
                }
                else
                {
                    // On failure, result code 1 from particular terminal types is passed up as 11
                    // or 12 so the caller can tell it apart from a generic failure (1).
                    PayTerminalTypes tType = _oPT.TerminalType;

                    if ((tType == PayTerminalTypes.ptBelrirex || tType == PayTerminalTypes.ptWorldline || tType == PayTerminalTypes.ptSwedbankPay) &&
                        _oPT.TransactionResultCode == 1)
                    {
                        return 11;
                    }

                    if (tType == PayTerminalTypes.ptVerifone && _oPT.TransactionResultCode == 1)
                    {
                        return 12;
                    }

                    res = 1;
                }

                // Reached after an approval or a generic failure, but not after a reversal or a
                // return of 11 or 12.
                setIssuerInfo(_oPT.Result.CardIssuerID);
            }
            catch (Exception)
            {
                res = 1;
            }
            return res;
        }

        public int ReturnOfGoods(PayTerminalRefundRequest request)
        {
            try
            {
                // Unlike Purchase there is no approval check or reversal; 11 is returned only for
                // one terminal type with result code 1.
                if (_oPT.ReturnOfGoods(request) == 0)
                {
                    return 0;
                }

                PayTerminalTypes tType = _oPT.TerminalType;
                if (tType == PayTerminalTypes.ptSwedbankPay && _oPT.TransactionResultCode == 1)
                {
                    return 11;
                }

                return 1;
            }
            catch (Exception)
            {
                return 1;
            }
        }

        /// <summary>
        /// This and the getters below are not wrapped in try/catch, so an exception from the
        /// terminal reaches the caller.
        /// </summary>
        public bool ManualPayment()
        {
            return _oPT.ManualPayment;
        }

        public opusPayTerminalResult Status()
        {
            return _oPT.Status;
        }

        public PayTerminalState State()
        {
            return _oPT.State;
        }

        public int getLastErrorCode()
        {
            return _oPT.LastErrorCode;
        }

        public string getLastErrorText()
        {
            return _oPT.LastErrorText;
        }

        public string getLastErrorDescription()
        {
            return _oPT.LastErrorDescription;
        }

        public int getTransactionResultCode()
        {
            return _oPT.TransactionResultCode;
        }

        public string getTransactionResultText()
        {
            return _oPT.TransactionResultText;
        }

        public Result Result()
        {
            return _oPT.Result;
        }

        public LatestTransaction LatestTransaction()
        {
            return _oPT.LatestTransaction;
        }

        /// <summary>
        /// Writes straight through to the wrapped terminal.
        /// </summary>
        public void setMerchantNo(string mNo)
        {
            _oPT.MerchantNo = mNo;
        }

        public string getLastDisplayLines()
        {
            return _oPT.LastDisplayLines;
        }

        public string getLastPrinterLines()
        {
            return _oPT.LastPrinterLines;
        }

        /// <summary>
        /// Holds the value from the latest Purchase that reached the issuer lookup, or an empty
        /// string if none has.
        /// </summary>
        public string getIssuerCompany()
        {
            return _issuerCompany;
        }

        public string getIssuerReceiptText()
        {
            return _issuerReceiptText;
        }

        public PayTerminalTypes TerminalType()
        {
            return _oPT.TerminalType;
        }
    }
}
