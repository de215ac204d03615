Namespace My.Resources
    
    '''<summary>
    '''  Класс ресурса со строгой типизацией для поиска локализованных строк и т.д.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Возвращает кэшированный экземпляр Resources, использованный данным классом.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ReportUI.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Переопределяет свойство CurrentUICulture текущего потока для всех
        '''  обращений к ресурсу с помощью этого класса ресурса со строгой типизацией.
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
        
        Friend ReadOnly Property BCReport() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BCReport", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property BCReport_Ext() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BCReport_Ext", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property con_Export_Caption_ToEXCEL() As String
            Get
                Return ResourceManager.GetString("con_Export_Caption_ToEXCEL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Export_Caption_ToHTML() As String
            Get
                Return ResourceManager.GetString("con_Export_Caption_ToHTML", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Export_Caption_ToPDF() As String
            Get
                Return ResourceManager.GetString("con_Export_Caption_ToPDF", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Export_Caption_ToRTF() As String
            Get
                Return ResourceManager.GetString("con_Export_Caption_ToRTF", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnuCreateReportCopy() As String
            Get
                Return ResourceManager.GetString("con_mnuCreateReportCopy", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnuDelete() As String
            Get
                Return ResourceManager.GetString("con_mnuDelete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnuGroupNew() As String
            Get
                Return ResourceManager.GetString("con_mnuGroupNew", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnuNewReport() As String
            Get
                Return ResourceManager.GetString("con_mnuNewReport", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnuToDeskTop() As String
            Get
                Return ResourceManager.GetString("con_mnuToDeskTop", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conMessage_CannotCreateBCCOMObject() As String
            Get
                Return ResourceManager.GetString("conMessage_CannotCreateBCCOMObject", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conSEC_ID_BCReportlLock() As String
            Get
                Return ResourceManager.GetString("conSEC_ID_BCReportlLock", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
