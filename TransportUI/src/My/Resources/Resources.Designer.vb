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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TransportUI.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property con_LayoutName() As String
            Get
                Return ResourceManager.GetString("con_LayoutName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TransportCars() As String
            Get
                Return ResourceManager.GetString("con_TransportCars", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TransportReferences() As String
            Get
                Return ResourceManager.GetString("con_TransportReferences", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TransportReports() As String
            Get
                Return ResourceManager.GetString("con_TransportReports", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TransportSettings() As String
            Get
                Return ResourceManager.GetString("con_TransportSettings", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TransportTrips() As String
            Get
                Return ResourceManager.GetString("con_TransportTrips", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property con_TransportTyres() As String
            Get
                Return ResourceManager.GetString("con_TransportTyres", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Transport16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Transport16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Transport32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Transport32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property TransportCar16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("TransportCar16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property TransportCar32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("TransportCar32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
