' Contract for reading, saving and deleting string settings by section and key, and keyed history
' lists. Each call takes a conSaveSettings scope that defaults to cbcSaveLocally. It also exposes
' the current user settings and application settings.
Imports System.Windows.Forms

Public Interface IBCSettings
    ''' <summary>
    ''' Only two distinct values exist: cbcSaveLocally is 0 and cbcSaveGlobally is 1, and every
    ''' other member aliases one of them. Database, Server or SaveDefault therefore equal 1, while
    ''' Desktop, None or DoNotSave equal 0. Code that compares or switches on a scope cannot tell
    ''' the aliases apart. A new member added without an initializer after SharedSettings would get
    ''' 2, a value no existing name has.
    ''' </summary>
    enum conSaveSettings
        cbcSaveLocally = 0
        cbcSaveGlobally
        Registry = cbcSaveLocally
        User = cbcSaveLocally
        BCUserSettings = cbcSaveLocally
        conSSNetworkSettings = cbcSaveGlobally
        enuFromEnviroment_Default = cbcSaveGlobally
        bcUser = cbcSaveLocally
        Desktop = cbcSaveLocally
        conApplication = cbcSaveLocally
        conSaveLocally = cbcSaveLocally
        conSaveSettingsNone = cbcSaveLocally
        conSaveSystemSettings = cbcSaveLocally
        DoNotSave = cbcSaveLocally
        dontSave = cbcSaveLocally
        Form = cbcSaveLocally
        Local = cbcSaveLocally
        Locally = cbcSaveLocally
        Metodika = cbcSaveLocally
        None = cbcSaveLocally
        NotSave = cbcSaveLocally
        Settings = cbcSaveLocally
        Sys = cbcSaveLocally
        UserSettings = cbcSaveLocally
        awh_User = cbcSaveGlobally
        contSaveEMPLOYEE = cbcSaveGlobally
        Database = cbcSaveGlobally
        Enterprise = cbcSaveGlobally
        OnlySecurityClasses = cbcSaveGlobally
        Save = cbcSaveGlobally
        SaveDefault = cbcSaveGlobally
        SaveIfNotExists = cbcSaveGlobally
        SaveToBase = cbcSaveGlobally
        Server = cbcSaveGlobally
        SharedSettings = cbcSaveGlobally
    End Enum

    Function GetBCSettings(ByVal Section As String, ByVal Key As String, _
        Optional ByVal strDefault As String = "", _
        Optional ByVal Scope As IBCSettings.conSaveSettings = IBCSettings.conSaveSettings.cbcSaveLocally) As String

    Sub SaveBCSettings(ByVal Section As String, ByVal Key As String, ByVal Setting As String, _
        Optional ByVal Scope As IBCSettings.conSaveSettings = IBCSettings.conSaveSettings.cbcSaveLocally)
    Sub DeleteBCSettings(ByVal Section As String, ByVal Key As String, _
        Optional ByVal Scope As IBCSettings.conSaveSettings = IBCSettings.conSaveSettings.cbcSaveLocally)
    ''' <summary>
    ''' History comes back as an AutoCompleteStringCollection, the type a Windows Forms text box
    ''' accepts as its custom autocomplete source.
    ''' </summary>
    Function GetBCHistory(ByVal Key As String, _
        Optional ByVal Scope As IBCSettings.conSaveSettings = IBCSettings.conSaveSettings.cbcSaveLocally) As AutoCompleteStringCollection
    Sub SaveBCHistory(ByVal Key As String, ByVal HistoryItem As String, _
        Optional ByVal Scope As IBCSettings.conSaveSettings = IBCSettings.conSaveSettings.cbcSaveLocally)

    ReadOnly Property UserSettings As IUserSettings
    ReadOnly Property ApplicationSettings As IApplicationSettings

End Interface
