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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BCViews.Resources", GetType(Resources).Assembly)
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

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CloseButton2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CloseButton2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Standard.
        '''</summary>
        Friend ReadOnly Property con_FirstTabCaption() As String
            Get
                Return ResourceManager.GetString("con_FirstTabCaption", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Objektreferenz einfügen.
        '''</summary>
        Friend ReadOnly Property con_mnuPasteObjectReference() As String
            Get
                Return ResourceManager.GetString("con_mnuPasteObjectReference", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to &amp;Anzeigen.
        '''</summary>
        Friend ReadOnly Property con_mnuShow() As String
            Get
                Return ResourceManager.GetString("con_mnuShow", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to BC Sideview.
        '''</summary>
        Friend ReadOnly Property con_txt_BCSideView() As String
            Get
                Return ResourceManager.GetString("con_txt_BCSideView", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sistemos registracija.
        '''</summary>
        Friend ReadOnly Property conAuthorization_Caption() As String
            Get
                Return ResourceManager.GetString("conAuthorization_Caption", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Pakeitus įmonę, jos registracija bus tikrinama iš naujo.{0}Ar tikrai norite pakeisti įmonę?.
        '''</summary>
        Friend ReadOnly Property conAuthorization_Msg_Warning() As String
            Get
                Return ResourceManager.GetString("conAuthorization_Msg_Warning", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Automatische Nummer.
        '''</summary>
        Friend ReadOnly Property conAutoNumber() As String
            Get
                Return ResourceManager.GetString("conAutoNumber", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to :.
        '''</summary>
        Friend ReadOnly Property conBCDate_LabelTextBegin() As String
            Get
                Return ResourceManager.GetString("conBCDate_LabelTextBegin", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to :.
        '''</summary>
        Friend ReadOnly Property conBCDate_LabelTextEnd() As String
            Get
                Return ResourceManager.GetString("conBCDate_LabelTextEnd", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to von:.
        '''</summary>
        Friend ReadOnly Property conBCDate_LabelTextFrom() As String
            Get
                Return ResourceManager.GetString("conBCDate_LabelTextFrom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to bis:.
        '''</summary>
        Friend ReadOnly Property conBCDate_LabelTextTo() As String
            Get
                Return ResourceManager.GetString("conBCDate_LabelTextTo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to :.
        '''</summary>
        Friend ReadOnly Property conBCDate_LabelTextValidFrom() As String
            Get
                Return ResourceManager.GetString("conBCDate_LabelTextValidFrom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to :.
        '''</summary>
        Friend ReadOnly Property conBCDate_LabelTextValidTo() As String
            Get
                Return ResourceManager.GetString("conBCDate_LabelTextValidTo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Bezeichnung.
        '''</summary>
        Friend ReadOnly Property conCaption() As String
            Get
                Return ResourceManager.GetString("conCaption", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Datum:.
        '''</summary>
        Friend ReadOnly Property conDate() As String
            Get
                Return ResourceManager.GetString("conDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Prefix.
        '''</summary>
        Friend ReadOnly Property conPrefix() As String
            Get
                Return ResourceManager.GetString("conPrefix", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to schließen.
        '''</summary>
        Friend ReadOnly Property conQ_CLOSE() As String
            Get
                Return ResourceManager.GetString("conQ_CLOSE", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Eingabe zwingend.
        '''</summary>
        Friend ReadOnly Property conToolTip_RequiredField() As String
            Get
                Return ResourceManager.GetString("conToolTip_RequiredField", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Benutzercode.
        '''</summary>
        Friend ReadOnly Property conUserCode() As String
            Get
                Return ResourceManager.GetString("conUserCode", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property NButton1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NButton1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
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
