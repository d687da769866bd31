Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("OPUS.Original.Resources", GetType(Resources).Assembly)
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
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _New() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_New", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_11_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_11_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_11_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_11_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_12_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_12_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_12_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_12_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_13_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_13_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_13_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_13_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_14_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_14_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_14_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_14_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_15_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_15_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_15_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_15_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_16_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_16_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_16_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_16_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_17_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_17_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_17_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_17_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_18_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_18_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_18_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_18_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_41_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_41_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_41_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_41_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_42_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_42_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_42_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_42_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_43_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_43_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_43_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_43_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_44_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_44_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_44_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_44_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_45_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_45_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_45_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_45_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_46_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_46_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_46_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_46_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_47_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_47_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_47_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_47_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_48_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_48_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Crown_48_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Crown_48_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Delete", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Down() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Down", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property empty() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("empty", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EprescriptionNorgeStartPatient() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EprescriptionNorgeStartPatient", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EPrescriptionNorway_status_1_er_ready_to_send_K() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EPrescriptionNorway_status_1_er_ready_to_send_K", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EPrescriptionNorway_status_4_er_fax_K() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EPrescriptionNorway_status_4_er_fax_K", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EPrescriptionNorway_status_5_er_phone_K() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EPrescriptionNorway_status_5_er_phone_K", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EPrescriptionNorway_status_7_er_local() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EPrescriptionNorway_status_7_er_local", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eQulan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eQulan", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eQulan_new() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eQulan_new", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Excel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Excel", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property expandCollapseBlack() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("expandCollapseBlack", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property expandCollapseGradient() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("expandCollapseGradient", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property expandCollapseWhite() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("expandCollapseWhite", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FPALogo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FPALogo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Implant_01_4x12mm() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Implant_01_4x12mm", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Implant_11_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Implant_11_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Implant_12_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Implant_12_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Implant_13_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Implant_13_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Implant_14_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Implant_14_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Implant_15_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Implant_15_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Implant_16_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Implant_16_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Implant_17_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Implant_17_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Implant_18_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Implant_18_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Implant_41_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Implant_41_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Implant_42_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Implant_42_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Implant_43_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Implant_43_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Implant_44_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Implant_44_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Implant_45_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Implant_45_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Implant_46_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Implant_46_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Implant_47_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Implant_47_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Implant_48_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Implant_48_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property information() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("information", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property JournalExpandDown_V2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("JournalExpandDown_V2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property JournalExpandUp_V2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("JournalExpandUp_V2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Left() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Left", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Numbers_0() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Numbers_0", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Numbers_1() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Numbers_1", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Numbers_2() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Numbers_2", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Numbers_3() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Numbers_3", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Numbers_4() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Numbers_4", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Numbers_5() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Numbers_5", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Numbers_6() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Numbers_6", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Numbers_7() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Numbers_7", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Numbers_8() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Numbers_8", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Numbers_9() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Numbers_9", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property paperclip() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paperclip", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PDF() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PDF", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Print() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Print", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Right() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Right", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Save() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Save", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sending() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sending", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sent_fail() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sent_fail", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sent_ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sent_ok", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Settings() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Settings", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property showGraphicalParodButton() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("showGraphicalParodButton", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_11_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_11_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_11_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_11_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_12_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_12_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_12_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_12_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_13_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_13_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_13_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_13_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_14_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_14_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_14_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_14_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_15_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_15_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_15_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_15_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_16_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_16_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_16_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_16_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_17_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_17_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_17_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_17_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_18_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_18_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_18_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_18_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_41_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_41_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_41_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_41_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_42_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_42_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_42_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_42_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_43_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_43_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_43_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_43_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_44_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_44_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_44_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_44_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_45_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_45_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_45_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_45_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_46_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_46_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_46_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_46_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_47_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_47_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_47_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_47_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_48_Lower() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_48_Lower", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tooth_48_Upper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tooth_48_Upper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Undo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Undo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Up() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Up", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to rpt_CreditInoivce_Text (rptIsFaktura's credit-note heading).
        '''</summary>
        Friend ReadOnly Property rpt_CreditInoivce_Text() As String
            Get
                Return ResourceManager.GetString("rpt_CreditInoivce_Text", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to frmAutoRead_KIDID (InngGiro2.IniDV's reference column heading in Denmark).
        '''</summary>
        Friend ReadOnly Property frmAutoRead_KIDID() As String
            Get
                Return ResourceManager.GetString("frmAutoRead_KIDID", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
