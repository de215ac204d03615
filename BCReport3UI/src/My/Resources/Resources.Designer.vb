Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Public Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BCReport3UI.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public ReadOnly Property BCReport() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BCReport", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property BCReport_Ext() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BCReport_Ext", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property bcreport32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("bcreport32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property con_ColumnSettings_Align_Center() As String
            Get
                Return ResourceManager.GetString("con_ColumnSettings_Align_Center", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_ColumnSettings_Align_Left() As String
            Get
                Return ResourceManager.GetString("con_ColumnSettings_Align_Left", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_ColumnSettings_Align_Right() As String
            Get
                Return ResourceManager.GetString("con_ColumnSettings_Align_Right", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_ColumnSettings_No() As String
            Get
                Return ResourceManager.GetString("con_ColumnSettings_No", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_ColumnSettings_Yes() As String
            Get
                Return ResourceManager.GetString("con_ColumnSettings_Yes", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Copy() As String
            Get
                Return ResourceManager.GetString("con_Copy", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Export_Caption_ToCSV() As String
            Get
                Return ResourceManager.GetString("con_Export_Caption_ToCSV", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Export_Caption_ToEXCEL() As String
            Get
                Return ResourceManager.GetString("con_Export_Caption_ToEXCEL", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Export_Caption_ToEXCEL_UsingExcel() As String
            Get
                Return ResourceManager.GetString("con_Export_Caption_ToEXCEL_UsingExcel", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Export_Caption_ToHTML() As String
            Get
                Return ResourceManager.GetString("con_Export_Caption_ToHTML", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Export_Caption_ToPDF() As String
            Get
                Return ResourceManager.GetString("con_Export_Caption_ToPDF", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Export_Caption_ToRTF() As String
            Get
                Return ResourceManager.GetString("con_Export_Caption_ToRTF", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_mnuCreateReportCopy() As String
            Get
                Return ResourceManager.GetString("con_mnuCreateReportCopy", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_mnuDelete() As String
            Get
                Return ResourceManager.GetString("con_mnuDelete", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_mnuGroupNew() As String
            Get
                Return ResourceManager.GetString("con_mnuGroupNew", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_mnuNewReport() As String
            Get
                Return ResourceManager.GetString("con_mnuNewReport", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_mnuSubGroup() As String
            Get
                Return ResourceManager.GetString("con_mnuSubGroup", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_mnuToDeskTop() As String
            Get
                Return ResourceManager.GetString("con_mnuToDeskTop", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Period_Custom() As String
            Get
                Return ResourceManager.GetString("con_Period_Custom", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Period_Days() As String
            Get
                Return ResourceManager.GetString("con_Period_Days", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Period_LastDay() As String
            Get
                Return ResourceManager.GetString("con_Period_LastDay", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Period_LastMonth() As String
            Get
                Return ResourceManager.GetString("con_Period_LastMonth", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Period_LastWeek() As String
            Get
                Return ResourceManager.GetString("con_Period_LastWeek", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Period_LastYear() As String
            Get
                Return ResourceManager.GetString("con_Period_LastYear", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Period_Months() As String
            Get
                Return ResourceManager.GetString("con_Period_Months", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Period_ThisDay() As String
            Get
                Return ResourceManager.GetString("con_Period_ThisDay", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Period_ThisMonth() As String
            Get
                Return ResourceManager.GetString("con_Period_ThisMonth", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Period_ThisWeek() As String
            Get
                Return ResourceManager.GetString("con_Period_ThisWeek", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Period_ThisYear() As String
            Get
                Return ResourceManager.GetString("con_Period_ThisYear", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Period_Weeks() As String
            Get
                Return ResourceManager.GetString("con_Period_Weeks", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Print_Format_FirmCaption() As String
            Get
                Return ResourceManager.GetString("con_Print_Format_FirmCaption", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Value_No() As String
            Get
                Return ResourceManager.GetString("con_Value_No", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property con_Value_True() As String
            Get
                Return ResourceManager.GetString("con_Value_True", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property conAlignment() As String
            Get
                Return ResourceManager.GetString("conAlignment", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property conColumnName() As String
            Get
                Return ResourceManager.GetString("conColumnName", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property conDecimalFractions() As String
            Get
                Return ResourceManager.GetString("conDecimalFractions", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property conGroupTotal() As String
            Get
                Return ResourceManager.GetString("conGroupTotal", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property conReportCaption() As String
            Get
                Return ResourceManager.GetString("conReportCaption", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property conReportCaptionValue() As String
            Get
                Return ResourceManager.GetString("conReportCaptionValue", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property conReportFilterCaption() As String
            Get
                Return ResourceManager.GetString("conReportFilterCaption", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property conRequiredFieldWarning() As String
            Get
                Return ResourceManager.GetString("conRequiredFieldWarning", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property conSEC_ID_BCReport3Lock() As String
            Get
                Return ResourceManager.GetString("conSEC_ID_BCReport3Lock", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property conShowAllDecimal() As String
            Get
                Return ResourceManager.GetString("conShowAllDecimal", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property conSortOrder() As String
            Get
                Return ResourceManager.GetString("conSortOrder", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property conTAG_Description_Report_Filters() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_Report_Filters", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property conTAG_Description_Report_Footer() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_Report_Footer", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property conTAG_Description_Report_Name() As String
            Get
                Return ResourceManager.GetString("conTAG_Description_Report_Name", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property conTAG_Report_Table_TotalSumDecimalPart() As String
            Get
                Return ResourceManager.GetString("conTAG_Report_Table_TotalSumDecimalPart", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property conTAG_Report_Table_TotalSumInWords() As String
            Get
                Return ResourceManager.GetString("conTAG_Report_Table_TotalSumInWords", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property conTOTAL() As String
            Get
                Return ResourceManager.GetString("conTOTAL", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property conWidthInCm() As String
            Get
                Return ResourceManager.GetString("conWidthInCm", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property conZeroNotPreview() As String
            Get
                Return ResourceManager.GetString("conZeroNotPreview", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Grupavimas() As String
            Get
                Return ResourceManager.GetString("Grupavimas", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Print() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Print", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property refresh() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("refresh", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Totalize() As String
            Get
                Return ResourceManager.GetString("Totalize", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
