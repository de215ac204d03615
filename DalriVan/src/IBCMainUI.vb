Imports System.Windows.Forms

Public Interface IBCMainUI

    Property ImageList16 As ImageList

    Property ImageList32 As ImageList

    ''' <summary>
    ''' Typed Object rather than Boolean, so callers must convert it.
    ''' </summary>
    ReadOnly Property IsLegacyInterface As Object

    'v5.0.7 Keičiam interface, 
    'GetObjectUIO grąžina default result jeigu UIO objektas nerastas arba įvyko kita aplikacijinė klaida, 
    'bet negali grąžinti klaidos kodo ir pranešimo. 
    'Norint gauti klaidas naudokie GetObjectUIOWithErrors
    Function GetObjectUIO(ByVal OIDR As String, ByVal OType As String, _
                                    Optional ByVal boolWithoutDependedSources As Boolean = False) As Object
    Function GetObjectUIOorDefault _
            (ByVal OIDR As String, ByVal boolWithoutDependedSources As Boolean) As Object
    Function GetObjectUIO(ByVal OIDR As String, ByVal boolWithoutDependedSources As Boolean) As Object
    ''' <summary>
    ''' Returns Object, so callers must cast it to IBCObjectUIO before use.
    ''' </summary>
    Function GetObjectUIO(ByVal OIDR As String) As Object
    'V5.0.7.
    'GetObjectUIOWithErrors grąžina BCObjectUIOResult, kuris turi IBCObjectUIO pvz. į egzistuojantį UIO objektą 
    'arba default jeigu UIO objektas nerastas arba įvyko kita aplikacinė klaida ir ErrorMessage su aplikacinės klaidos pranešimu anglų kalba
    Function GetObjectUIOWithErrors(ByVal OIDR As String, ByVal OType As String, _
                                    Optional ByVal boolWithoutDependedSources As Boolean = False) As BCObjectUIOResult
    Function GetObjectUIOWithErrors(ByVal OIDR As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIOResult
    ''' <summary>
    ''' Shortest overload. Use these overloads when the error text is needed.
    ''' </summary>
    Function GetObjectUIOWithErrors(ByVal OIDR As String) As BCObjectUIOResult

    ''' <summary>
    ''' Handlers receive the object that raised the event together with its event arguments.
    ''' </summary>
    Delegate Sub EventDelegate(ByVal BCObjectUIO As IBCObjectEvents, ByVal e As BCObjectEventArgs)

    ''' <summary>
    ''' EventName is a plain string, so a misspelt name is not caught at compile time. Keep the
    ''' returned Guid to remove this one handler later.
    ''' </summary>
    Function BCHandlerAdd(ByVal BCObject As IBCObjectEvents, ByVal EventDelegate As IBCMainUI.EventDelegate, ByVal EventName As String) As System.Guid
    Function BCHandlerRemove(ByVal Guid As System.Guid) As Boolean
    ''' <summary>
    ''' Removes by object rather than by the Guid from BCHandlerAdd.
    ''' </summary>
    Function BCHandlerRemove(ByVal BCObject As IBCObjectEvents) As Boolean

    Function Properties(ByVal PropertyName As String, ByVal ParamArray par() As Object) As BOResultCommon
    Function Properties(ByVal Name As String) As BOResult
    Function Properties(ByVal Name As String, ByVal Params As String) As BOResult
    Function Properties(ByVal Name As String, ByVal Params As String, ByVal TableName As String) As BOResult
    Function Properties(ByVal Name As String, ByVal Params As String, ByVal TableName As String, ByVal boolWithTransaction As Boolean) As BOResult
    Function Properties(ByVal Name As String, ByVal Params As String, ByVal TableName As String, ByVal boolWithTransaction As Boolean, ByVal connectionNumber As Integer) As BOResult
    Function SaveProperties(ByVal tbl As DataTable, Optional ByVal Params As String = "") As BOResult
    Sub Inicialize()
    Function GetLayouts() As Object
    Function GetBCObjects() As Hashtable
    Function CreateObjectFromModule(ByVal ClassName As String, ByVal ModuleName As String) As Object
    Sub RaiseEventBCObjectUIOEvent(ByVal EventGUID As String, ByVal OIDR As String, ByVal Parameters As String)
    Function PutBCObjectToDesktop(ByVal OIDR As String, ByVal EventDelegate As IBCMainUI.EventDelegate, ByVal EventName As String) As Object

End Interface
