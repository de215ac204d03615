Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BCBaseViews.Resources", GetType(Resources).Assembly)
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
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property check() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("check", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property con_Caption_colNumber() As String
            Get
                Return ResourceManager.GetString("con_Caption_colNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Caption_Refresh() As String
            Get
                Return ResourceManager.GetString("con_Caption_Refresh", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_ElapsedTime() As String
            Get
                Return ResourceManager.GetString("con_ElapsedTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Mnu_deleteSavedColumnWidth() As String
            Get
                Return ResourceManager.GetString("con_Mnu_deleteSavedColumnWidth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Mnu_PrintAll() As String
            Get
                Return ResourceManager.GetString("con_Mnu_PrintAll", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Mnu_PrintMain() As String
            Get
                Return ResourceManager.GetString("con_Mnu_PrintMain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Mnu_PrintSelected() As String
            Get
                Return ResourceManager.GetString("con_Mnu_PrintSelected", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_Mnu_SaveColumnWidth() As String
            Get
                Return ResourceManager.GetString("con_Mnu_SaveColumnWidth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conBCDate_LabelTextBegin() As String
            Get
                Return ResourceManager.GetString("conBCDate_LabelTextBegin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conBCDate_LabelTextEnd() As String
            Get
                Return ResourceManager.GetString("conBCDate_LabelTextEnd", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conBCDate_LabelTextFrom() As String
            Get
                Return ResourceManager.GetString("conBCDate_LabelTextFrom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conBCDate_LabelTextTo() As String
            Get
                Return ResourceManager.GetString("conBCDate_LabelTextTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conBCDate_LabelTextValidFrom() As String
            Get
                Return ResourceManager.GetString("conBCDate_LabelTextValidFrom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conBCDate_LabelTextValidTo() As String
            Get
                Return ResourceManager.GetString("conBCDate_LabelTextValidTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conConverterText_No() As String
            Get
                Return ResourceManager.GetString("conConverterText_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conConverterText_Yes() As String
            Get
                Return ResourceManager.GetString("conConverterText_Yes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conMnu_CopyReferenceToObject() As String
            Get
                Return ResourceManager.GetString("conMnu_CopyReferenceToObject", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conMnu_Refresh() As String
            Get
                Return ResourceManager.GetString("conMnu_Refresh", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conMnu_SHowObjectFromList() As String
            Get
                Return ResourceManager.GetString("conMnu_SHowObjectFromList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conText_Total() As String
            Get
                Return ResourceManager.GetString("conText_Total", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conToolTip_Error() As String
            Get
                Return ResourceManager.GetString("conToolTip_Error", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conToolTip_Range() As String
            Get
                Return ResourceManager.GetString("conToolTip_Range", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conToolTip_RequiredField() As String
            Get
                Return ResourceManager.GetString("conToolTip_RequiredField", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property DeleteSavedColumnWidth() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DeleteSavedColumnWidth", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Print() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Print", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property refresh() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("refresh", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property refresh1() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("refresh1", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property SaveColumnWidth() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SaveColumnWidth", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property SettingsGear() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SettingsGear", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property SettingsStandard() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SettingsStandard", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
