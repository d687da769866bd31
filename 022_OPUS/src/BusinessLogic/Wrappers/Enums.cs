/*
 * These enums cover error codes, data formats, run mode and combinable search criteria.
 */
using System;

namespace OPUS.BusinessLogic.Wrappers
{
    public enum ErrorCodesPostPerson
    {
        TechnicalError = -1,
        /// <summary>
        /// This shares 4 with WrongParametersOrderId, so converting 4 to a name may give either
        /// one.
        /// </summary>
        WrongParametersPersonId = 4,
        WrongParametersOrderId = 4,
        OrderIdMissing = -10,
        OrgranisationNoMismatch = -11,
        NoPersonInNavetWithPersonNo=1
    }  
    
    public enum DataFormat
    {
        Xml = 1,
        Navet = 0,
        /// <summary>
        /// This is an alias of Navet, so both are 0.
        /// </summary>
        String = Navet
    }

    public enum Mode
    {
        Live,
        Test,
        Demo
    }

    /// <summary>
    /// Each criterion is its own bit, so FirstName | City is 0x110.
    /// </summary>
    [Flags]
    public enum SearchCritera
    {
        FirstName = 0x10,
        BirthDateFrom = 4,
        BirthDateTo = 8,
        LastAndMiddleName = 2,
        City = 0x100,
        PostalCodeFrom = 0x40,
        PostalCodeTo = 0x80,
        Address = 1,
        Gender = 0x20
    }
}
