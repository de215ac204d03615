Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  Yra rodinio, sąsajos ir lokalizuotų eilučių, kuriuos naudojamos, nustatymas ir t.t.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Grąžina sukeštą „ResourceManager” naudojamą šioje klasėje.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("RepairUI.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Bendrą visų išteklių (Resources) ir ryšių sąrankos nutarimų perrašyti 
        '''  dabartinę gijos „CurrentUICulture” savybę visais ieškojimais naudojant išteklių klasę.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property con_obj_RepairOrders() As String
            Get
                Return ResourceManager.GetString("con_obj_RepairOrders", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_obj_RepairProducts() As String
            Get
                Return ResourceManager.GetString("con_obj_RepairProducts", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_RepairProduct_mnuNew() As String
            Get
                Return ResourceManager.GetString("con_RepairProduct_mnuNew", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Product16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Product16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Product32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Product32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Repair16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Repair16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Repair32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Repair32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property RepairOrder16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RepairOrder16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property RepairOrder32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RepairOrder32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property con_mnu_Find() As String
            Get
                Return ResourceManager.GetString("con_mnu_Find", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnuToDeskTop() As String
            Get
                Return ResourceManager.GetString("con_mnuToDeskTop", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Obj_DocumentsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_DocumentsName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Obj_FirmsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_FirmsName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Obj_GoodsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_GoodsName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Obj_PersonName() As String
            Get
                Return ResourceManager.GetString("con_Obj_PersonName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Obj_ReportsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_ReportsName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_obj_ReferencesName() As String
            Get
                Return ResourceManager.GetString("con_obj_ReferencesName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Q_Delete() As String
            Get
                Return ResourceManager.GetString("con_Q_Delete", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
