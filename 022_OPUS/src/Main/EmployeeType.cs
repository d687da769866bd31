// The members are those the code uses; the numbering follows first use.
namespace OPUS.Main
{
    public enum EmployeeType
    {
        Dentist = 1,
        DentalHygienist = 2,
        Specialist = 3,
        Ortodontic = 4,
        Other = 5,
        Thirdparty = 6,
        Orthodontist = 7,
        S = 8,
        STUDENT = 9,
        Student = 10,
        DentalNurse = 11,
        Receptionist = 12,
        Administrator = 13,
        // 007's modFinsk asks for the hygienist under this name: DentalHygienist.
        Hygienist = DentalHygienist,
        // 007's Finnish Kela reports (rptFiKelaSV126 and its copies, rptFiKelaSV3SHS) ask for the dentist and the hygienist
        // under these names, each in the same test (dentist with the patient's insurance, hygienist unless the patient
        // declines): the same two types.
        DentalHygiene = DentalHygienist,
        Dental_Hygienist = DentalHygienist,
        MouthHygienist = DentalHygienist,
        Tannlege = Dentist,
        Tannpleier = DentalHygienist,
        Engangsstønad = Dentist,
        Helsesøster = DentalHygienist,
        // 007's frmExaminationRptFI fills the provider from a dental employee (beside the hygienist): the dentist.
        Dental = Dentist,
        // new: 007's frmExaminationRptFiSv3 lets these two types (beside the receptionist) fill the Finnish SV3 form:
        // unused numbers.
        SpecialisttandlakareOrParamedicinsktPersonal = 14,
        Sv3TreatmentReceptionist = 15,
        // 007's Journal/JOURNAL1: the student under the name VB can tell from STUDENT (Student); no other code numbers
        // the teacher who approves students' rows: an unused number.
        StudentEmployee = Student,
        StudentTeacher = 16
    }
}
