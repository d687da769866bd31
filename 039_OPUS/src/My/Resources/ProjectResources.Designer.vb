Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class ProjectResources

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("OPUS.Kassa.ProjectResources", GetType(ProjectResources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property AccountType_Asset() As String
            Get
                Return ResourceManager.GetString("AccountType_Asset", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccountType_Asset2() As String
            Get
                Return ResourceManager.GetString("AccountType_Asset2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccountType_Debt() As String
            Get
                Return ResourceManager.GetString("AccountType_Debt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccountType_Debt2() As String
            Get
                Return ResourceManager.GetString("AccountType_Debt2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccountType_Expense() As String
            Get
                Return ResourceManager.GetString("AccountType_Expense", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccountType_Expense2() As String
            Get
                Return ResourceManager.GetString("AccountType_Expense2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccountType_Revenue() As String
            Get
                Return ResourceManager.GetString("AccountType_Revenue", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccountType_Revenue2() As String
            Get
                Return ResourceManager.GetString("AccountType_Revenue2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Avstämning_Balance() As String
            Get
                Return ResourceManager.GetString("Avstämning_Balance", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Avstämning_DepositBank() As String
            Get
                Return ResourceManager.GetString("Avstämning_DepositBank", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Avstämning_Error_CommentOnDiff() As String
            Get
                Return ResourceManager.GetString("Avstämning_Error_CommentOnDiff", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Avstämning_lblComment() As String
            Get
                Return ResourceManager.GetString("Avstämning_lblComment", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Avstamning_lblMaxNumOfChar() As String
            Get
                Return ResourceManager.GetString("Avstamning_lblMaxNumOfChar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Avstämning_Message_AggregateCash() As String
            Get
                Return ResourceManager.GetString("Avstämning_Message_AggregateCash", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Avstämning_Message_TransmittedAsDifferential() As String
            Get
                Return ResourceManager.GetString("Avstämning_Message_TransmittedAsDifferential", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Avstämning_TabHeader() As String
            Get
                Return ResourceManager.GetString("Avstämning_TabHeader", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Avstämning_TotalCashAmount() As String
            Get
                Return ResourceManager.GetString("Avstämning_TotalCashAmount", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Avstämning_Turnover_CardPayment() As String
            Get
                Return ResourceManager.GetString("Avstämning_Turnover_CardPayment", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Avstämning_Turnover_CashAndCard() As String
            Get
                Return ResourceManager.GetString("Avstämning_Turnover_CashAndCard", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cmdUpdate_Text() As String
            Get
                Return ResourceManager.GetString("cmdUpdate_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DepositWithdrawal_Bank() As String
            Get
                Return ResourceManager.GetString("DepositWithdrawal_Bank", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Error_LargerThenZero() As String
            Get
                Return ResourceManager.GetString("Error_LargerThenZero", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Error_MustBeNumbers() As String
            Get
                Return ResourceManager.GetString("Error_MustBeNumbers", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmKontoVal_Title() As String
            Get
                Return ResourceManager.GetString("frmKontoVal_Title", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Import_Card() As String
            Get
                Return ResourceManager.GetString("Import_Card", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Import_Checkout() As String
            Get
                Return ResourceManager.GetString("Import_Checkout", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Import_Transfer_Card() As String
            Get
                Return ResourceManager.GetString("Import_Transfer_Card", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Import_Transfer_Cash() As String
            Get
                Return ResourceManager.GetString("Import_Transfer_Cash", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PaymentType_BankGiro() As String
            Get
                Return ResourceManager.GetString("PaymentType_BankGiro", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PaymentType_Cash() As String
            Get
                Return ResourceManager.GetString("PaymentType_Cash", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PaymentType_DebitCard() As String
            Get
                Return ResourceManager.GetString("PaymentType_DebitCard", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PaymentType_PlusGiro() As String
            Get
                Return ResourceManager.GetString("PaymentType_PlusGiro", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Registervård_AccountType() As String
            Get
                Return ResourceManager.GetString("Registervård_AccountType", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Registrera_Change() As String
            Get
                Return ResourceManager.GetString("Registrera_Change", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Registrera_NoFinanceSettings() As String
            Get
                Return ResourceManager.GetString("Registrera_NoFinanceSettings", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1() As String
            Get
                Return ResourceManager.GetString("str1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str100() As String
            Get
                Return ResourceManager.GetString("str100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str101() As String
            Get
                Return ResourceManager.GetString("str101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str102() As String
            Get
                Return ResourceManager.GetString("str102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str103() As String
            Get
                Return ResourceManager.GetString("str103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str11() As String
            Get
                Return ResourceManager.GetString("str11", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str12() As String
            Get
                Return ResourceManager.GetString("str12", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str121() As String
            Get
                Return ResourceManager.GetString("str121", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1279() As String
            Get
                Return ResourceManager.GetString("str1279", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1285() As String
            Get
                Return ResourceManager.GetString("str1285", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1288() As String
            Get
                Return ResourceManager.GetString("str1288", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1289() As String
            Get
                Return ResourceManager.GetString("str1289", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1291() As String
            Get
                Return ResourceManager.GetString("str1291", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str13() As String
            Get
                Return ResourceManager.GetString("str13", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1317() As String
            Get
                Return ResourceManager.GetString("str1317", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1319() As String
            Get
                Return ResourceManager.GetString("str1319", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str135() As String
            Get
                Return ResourceManager.GetString("str135", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str136() As String
            Get
                Return ResourceManager.GetString("str136", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str137() As String
            Get
                Return ResourceManager.GetString("str137", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1373() As String
            Get
                Return ResourceManager.GetString("str1373", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1385() As String
            Get
                Return ResourceManager.GetString("str1385", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str14() As String
            Get
                Return ResourceManager.GetString("str14", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str15() As String
            Get
                Return ResourceManager.GetString("str15", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str168() As String
            Get
                Return ResourceManager.GetString("str168", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str178() As String
            Get
                Return ResourceManager.GetString("str178", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str179() As String
            Get
                Return ResourceManager.GetString("str179", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str185() As String
            Get
                Return ResourceManager.GetString("str185", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str187() As String
            Get
                Return ResourceManager.GetString("str187", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str189() As String
            Get
                Return ResourceManager.GetString("str189", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1901() As String
            Get
                Return ResourceManager.GetString("str1901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1910() As String
            Get
                Return ResourceManager.GetString("str1910", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1915() As String
            Get
                Return ResourceManager.GetString("str1915", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1916() As String
            Get
                Return ResourceManager.GetString("str1916", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1918() As String
            Get
                Return ResourceManager.GetString("str1918", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str192() As String
            Get
                Return ResourceManager.GetString("str192", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1921() As String
            Get
                Return ResourceManager.GetString("str1921", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1923() As String
            Get
                Return ResourceManager.GetString("str1923", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1931() As String
            Get
                Return ResourceManager.GetString("str1931", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1939() As String
            Get
                Return ResourceManager.GetString("str1939", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str194() As String
            Get
                Return ResourceManager.GetString("str194", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1940() As String
            Get
                Return ResourceManager.GetString("str1940", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1941() As String
            Get
                Return ResourceManager.GetString("str1941", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1942() As String
            Get
                Return ResourceManager.GetString("str1942", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1947() As String
            Get
                Return ResourceManager.GetString("str1947", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str195() As String
            Get
                Return ResourceManager.GetString("str195", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1952() As String
            Get
                Return ResourceManager.GetString("str1952", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str196() As String
            Get
                Return ResourceManager.GetString("str196", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str1962() As String
            Get
                Return ResourceManager.GetString("str1962", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str2() As String
            Get
                Return ResourceManager.GetString("str2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str276() As String
            Get
                Return ResourceManager.GetString("str276", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str3() As String
            Get
                Return ResourceManager.GetString("str3", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str367() As String
            Get
                Return ResourceManager.GetString("str367", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str4() As String
            Get
                Return ResourceManager.GetString("str4", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str50() As String
            Get
                Return ResourceManager.GetString("str50", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str52() As String
            Get
                Return ResourceManager.GetString("str52", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str54() As String
            Get
                Return ResourceManager.GetString("str54", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str55() As String
            Get
                Return ResourceManager.GetString("str55", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str56() As String
            Get
                Return ResourceManager.GetString("str56", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str60() As String
            Get
                Return ResourceManager.GetString("str60", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str62() As String
            Get
                Return ResourceManager.GetString("str62", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str63() As String
            Get
                Return ResourceManager.GetString("str63", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str65() As String
            Get
                Return ResourceManager.GetString("str65", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str654() As String
            Get
                Return ResourceManager.GetString("str654", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str66() As String
            Get
                Return ResourceManager.GetString("str66", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str67() As String
            Get
                Return ResourceManager.GetString("str67", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str68() As String
            Get
                Return ResourceManager.GetString("str68", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str69() As String
            Get
                Return ResourceManager.GetString("str69", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str7() As String
            Get
                Return ResourceManager.GetString("str7", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str72() As String
            Get
                Return ResourceManager.GetString("str72", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str73() As String
            Get
                Return ResourceManager.GetString("str73", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str74() As String
            Get
                Return ResourceManager.GetString("str74", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str76() As String
            Get
                Return ResourceManager.GetString("str76", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str77() As String
            Get
                Return ResourceManager.GetString("str77", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str78() As String
            Get
                Return ResourceManager.GetString("str78", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str79() As String
            Get
                Return ResourceManager.GetString("str79", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str8() As String
            Get
                Return ResourceManager.GetString("str8", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str810() As String
            Get
                Return ResourceManager.GetString("str810", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str9() As String
            Get
                Return ResourceManager.GetString("str9", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str91() As String
            Get
                Return ResourceManager.GetString("str91", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str924() As String
            Get
                Return ResourceManager.GetString("str924", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str925() As String
            Get
                Return ResourceManager.GetString("str925", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str93() As String
            Get
                Return ResourceManager.GetString("str93", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str945() As String
            Get
                Return ResourceManager.GetString("str945", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str946() As String
            Get
                Return ResourceManager.GetString("str946", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str953() As String
            Get
                Return ResourceManager.GetString("str953", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str954() As String
            Get
                Return ResourceManager.GetString("str954", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str956() As String
            Get
                Return ResourceManager.GetString("str956", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str957() As String
            Get
                Return ResourceManager.GetString("str957", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str958() As String
            Get
                Return ResourceManager.GetString("str958", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str960() As String
            Get
                Return ResourceManager.GetString("str960", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str962() As String
            Get
                Return ResourceManager.GetString("str962", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str963() As String
            Get
                Return ResourceManager.GetString("str963", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str966() As String
            Get
                Return ResourceManager.GetString("str966", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str967() As String
            Get
                Return ResourceManager.GetString("str967", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property str969() As String
            Get
                Return ResourceManager.GetString("str969", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
