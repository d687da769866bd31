// The members are those the code uses; the numbering follows first use.
using System;

namespace OPUS.Data.Main
{
    /// <summary>
    /// Each named member is a distinct power of two, so selections combine with |: Address | Team
    /// is 5, and (sel &amp; Team) != 0 tests for one of them. None has no bits, so
    /// sel.HasFlag(None) is always true.
    /// </summary>
    [Flags]
    public enum EmployeeDataSelection
    {
        None = 0,
        Address = 1,
        Business = 2,
        Team = 4,
        WorkerGroups = 8,
        Role = 16,
        PermissionInEmployeePage = 32,
        BasicWithHourSettings = 64,
        IncludeEmployeeTeam = 128,
        IncludeEmployeeBusiness = 256,
        Employee = 512,
        Data = 1024,
        EMPLOYEE = 2048,
        EmployeeFMUserName = 4096,
        AllEmployees = 8192,
        LoginDoctors = 16384,
        DefaultData = 32768,
        EPrescriptionInformation = 65536,
        AllFields = 131072,
        PersonalDetails = 262144
    }
}
