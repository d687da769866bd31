using QuaroLin.Nexo;

namespace QuaroLin
{
    public partial class PAXTrmImp
    {  
    } // End of class
} // End namespace
