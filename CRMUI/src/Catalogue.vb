' Public string constants, reachable across the project without qualification: the DLL name, a
' delimiter, a centre ID, icon keys for low and high priority, and a settings key name.
Option Strict On
Option Explicit On

Imports Microsoft.VisualBasic.CompilerServices

Module Catalogue
#Region "Constants"
    Public Const conMyDllName As String = "CRMUI"

    Public Const conDelimiter As String = "_"

    Public Const conClientCentreID As String = "TASKSCentre"

    Public Const conKeyIconPriorityLow As String = "PriorityLow"
    Public Const conKeyIconPriorityHigh As String = "PriorityHigh"

    Public Const conCRMSettings_AttachmentDirectory As String = "AttachmentDirectory"
#End Region

#Region "Enums"

#End Region

End Module
