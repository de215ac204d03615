Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '<summary>
        '  Возвращает кэшированный экземпляр ResourceManager, использованный этим классом.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("PersonalCertificatesUI.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '<summary>
        '  Перезаписывает свойство CurrentUICulture текущего потока для всех
        '  обращений к ресурсу с помощью этого класса ресурса.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property con_GroupNew() As String
            Get
                Return ResourceManager.GetString("con_GroupNew", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Item_mnuNew() As String
            Get
                Return ResourceManager.GetString("con_Item_mnuNew", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_ItemNew() As String
            Get
                Return ResourceManager.GetString("con_ItemNew", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_lbl_Group() As String
            Get
                Return ResourceManager.GetString("con_lbl_Group", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_Find() As String
            Get
                Return ResourceManager.GetString("con_mnu_Find", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_Find1() As String
            Get
                Return ResourceManager.GetString("con_mnu_Find1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_GroupNew() As String
            Get
                Return ResourceManager.GetString("con_mnu_GroupNew", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_Preview() As String
            Get
                Return ResourceManager.GetString("con_mnu_Preview", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_SubGroupNew() As String
            Get
                Return ResourceManager.GetString("con_mnu_SubGroupNew", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnuDelete() As String
            Get
                Return ResourceManager.GetString("con_mnuDelete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnuToDeskTop() As String
            Get
                Return ResourceManager.GetString("con_mnuToDeskTop", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Text_mnuNewGroup() As String
            Get
                Return ResourceManager.GetString("con_Text_mnuNewGroup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conOBJ_Personal() As String
            Get
                Return ResourceManager.GetString("conOBJ_Personal", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conOBJ_PersonalCertificates() As String
            Get
                Return ResourceManager.GetString("conOBJ_PersonalCertificates", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conOBJ_Reference() As String
            Get
                Return ResourceManager.GetString("conOBJ_Reference", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conOBJ_Report() As String
            Get
                Return ResourceManager.GetString("conOBJ_Report", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Ищет локализованный ресурс типа System.Drawing.Icon, похожий на (Значок).
        '</summary>
        Friend ReadOnly Property ico_cert_Warn_16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_cert_Warn_16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '<summary>
        '  Ищет локализованный ресурс типа System.Drawing.Icon, похожий на (Значок).
        '</summary>
        Friend ReadOnly Property ico_cert_Warn_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_cert_Warn_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '<summary>
        '  Ищет локализованный ресурс типа System.Drawing.Icon, похожий на (Значок).
        '</summary>
        Friend ReadOnly Property ico_certificate_16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_certificate_16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '<summary>
        '  Ищет локализованный ресурс типа System.Drawing.Icon, похожий на (Значок).
        '</summary>
        Friend ReadOnly Property ico_certificate_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_certificate_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '<summary>
        '  Ищет локализованный ресурс типа System.Drawing.Icon, похожий на (Значок).
        '</summary>
        Friend ReadOnly Property ico_userCert_16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_userCert_16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '<summary>
        '  Ищет локализованный ресурс типа System.Drawing.Icon, похожий на (Значок).
        '</summary>
        Friend ReadOnly Property ico_userCert_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_userCert_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '<summary>
        '  Ищет локализованный ресурс типа System.Drawing.Icon, похожий на (Значок).
        '</summary>
        Friend ReadOnly Property pawn16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("pawn16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '<summary>
        '  Ищет локализованный ресурс типа System.Drawing.Icon, похожий на (Значок).
        '</summary>
        Friend ReadOnly Property pawn32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("pawn32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '<summary>
        '  Ищет локализованный ресурс типа System.Drawing.Icon, похожий на (Значок).
        '</summary>
        Friend ReadOnly Property pawnGray16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("pawnGray16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '<summary>
        '  Ищет локализованный ресурс типа System.Drawing.Icon, похожий на (Значок).
        '</summary>
        Friend ReadOnly Property pawnGray32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("pawnGray32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '<summary>
        '  Ищет локализованный ресурс типа System.Drawing.Icon, похожий на (Значок).
        '</summary>
        Friend ReadOnly Property userCert_del_16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("userCert_del_16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '<summary>
        '  Ищет локализованный ресурс типа System.Drawing.Icon, похожий на (Значок).
        '</summary>
        Friend ReadOnly Property userCert_del_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("userCert_del_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
