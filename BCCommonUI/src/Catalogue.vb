' Gathers shared constants: separator characters, keystroke codes, security identifiers, settings
' section and key names, and icon and tree type names. It also holds a permission record and one
' dialog helper. The helper reads the ExportDocument section's LocalDirectory setting to choose
' where the save dialog opens. After a confirmed choice it writes the chosen folder back to that
' setting, so the next call starts in the folder used last.
Imports System.Windows.Forms
Imports BCSystem2007
Imports conSaveSettings = DalriVan.IBCSettings.conSaveSettings

Public Class Catalogue
    Public Const conMyDllName As String = "BCCommonUI"

    Public Const conDelimiter As String = "_"
    Public Const conPoint As String = "."
    Public Const conComma As String = ","
    Public Const conAsterisk As String = "*"
    Public Const conSemicolon As String = ";"
    Public Const conSharp As String = "#"
    Public Const conQuestionMark As String = "?"
    Public Const conSpace As String = " "

    Public Const conShowHelp As String = "ShowHelp"
    Public Const conGetObjectForm As String = "GetObjectForm"

    Public Const conCTRL_F As String = "70S2"
    Public Const conCTRL_P As String = "82S2"
    Public Const conF5 As String = "116S0"

    Public Const conExtPropertiesByOID As String = "ExtPropertiesByOID"

    Public Const conSEC_ID_CRMProjects As String = "CCRMProjectLock"
    Public Const conSEC_ID_LocationLock As String = "CLocationLock"
    Public Const conSEC_ID_GoodsMinPrice As String = "CGoods_MinPrice"

#Region "Settings"
    ''' <summary>
    ''' The ExportDocument section and its LocalDirectory key are the pair that GetFileNameForSaving
    ''' reads before showing its dialog and writes after it.
    ''' </summary>
    Public Const conSection_ExportDocument As String = "ExportDocument"
    Public Const conSectionKey_SelectedlProgram As String = "SelectedlProgram"
    Public Const conSection_ExportDocument_LocalDirectory As String = "LocalDirectory"
    Public Const conSectionKey_BankPreview_OnlyAcive As String = "BankPreview_OnlyAcive"

    Public Const conSection_Currency As String = "Currency"
    Public Const conSectionKey_Currency_RateDay As String = "Currency_RateDay"
#End Region

#Region "Icons"
    Public Const conIco_Purchase As String = "PURCHASE"
    Public Const conIco_Sale As String = "SALE"
    Public Const conIco_Order As String = "ORDER"
    Public Const conIco_Offer As String = "OFFER"
    Public Const conIco_Transfer_IN As String = "TRANSFER_IN"
    Public Const conIco_Transfer_OUT As String = "TRANSFER_OUT"
    Public Const conIco_WriteOff As String = "WRITEOFF"
    Public Const conIco_PriceChange As String = "PRICECHANGE"
    Public Const conIco_Production As String = "PRODUCTION"
    Public Const conIco_Production_IN As String = "PRODUCTION_IN"
    Public Const conIco_Production_OUT As String = "PRODUCTION_OUT"

    Public Const conIco_OrderCompleted As String = "ORDERCOMPLETED"
    Public Const conIco_OfferCompleted As String = "OFFERCOMPLETED"

    Public Const conIco_Administration As String = "Administration"
    Public Const conIco_ApplicationSettings As String = "App_Settings"
    Public Const conIco_BackUp As String = "Backup"
    Public Const conIco_BackUpNotValid As String = "backupNotValid"
#End Region

#Region "Tree Icon Types"
    ''' <summary>
    ''' Several tree types share their string with the matching icon, for example both conType_Sale
    ''' and conIco_Sale are SALE. Transfer and production appear here only once, while the icons
    ''' split them into _IN and _OUT variants.
    ''' </summary>
    Public Const conType_Group As String = "GROUP"
    Public Const conType_Purchase As String = "PURCHASE"
    Public Const conType_Sale As String = "SALE"
    Public Const conType_Order As String = "ORDER"
    Public Const conType_Offer As String = "OFFER"
    Public Const conType_Transfer As String = "TRANSFER"
    Public Const conType_WriteOff As String = "WRITEOFF"
    Public Const conType_PriceChange As String = "PRICECHANGE"
    Public Const conType_Production As String = "PRODUCTION"
#End Region

    ''' <summary>
    ''' Holds one flag for each of the select, delete, update and insert operations; a new instance
    ''' has all four set to False.
    ''' </summary>
    Public Structure typeSecurity
        Dim IsSelect As Boolean
        Dim IsDelete As Boolean
        Dim IsUpdate As Boolean
        Dim IsInsert As Boolean
    End Structure

    ''' <summary>
    ''' Returns the full path picked in a save dialog, or String.Empty if the user does not confirm.
    ''' Filter must use the SaveFileDialog filter syntax, and FileName is the suggested name.
    ''' </summary>
    Public Shared Function GetFileNameForSaving(ByVal Filter As String, ByVal FileName As String) As String
        Dim FileNameFull As String
        Using fs As New SaveFileDialog
            With fs
                ' Opens in the stored export folder, falling back to the user's Documents folder
                ' when nothing is stored.
                .InitialDirectory = BCSystem.BCSettings.GetBCSettings(conSection_ExportDocument, conSection_ExportDocument_LocalDirectory, My.Computer.FileSystem.SpecialDirectories.MyDocuments, conSaveSettings.dontSave)
                ' With False, the dialog does not put the process's current directory back after
                ' it closes.
                .RestoreDirectory = False
                .CheckPathExists = True
                .Filter = Filter
                .FileName = FileName
                .Title = "Pasirinkite reikiamą katalogą ir nurodykite failo pavadinimą"
                ' Leaving early here also skips storing the folder, so a cancelled dialog leaves
                ' the saved setting unchanged.
                If .ShowDialog <> DialogResult.OK Then
                    Return String.Empty
                End If
                FileNameFull = .FileName
            End With
        End Using
        ' Keeps everything before the last backslash as the folder, e.g. C:\Exports\list.xlsx
        ' stores C:\Exports, which the next call then opens in.
        BCSystem.BCSettings.SaveBCSettings(conSection_ExportDocument, conSection_ExportDocument_LocalDirectory, FileNameFull.Substring(0, FileNameFull.LastIndexOf("\")), conSaveSettings.dontSave)
        Return FileNameFull
    End Function

End Class
