' Builds an editing form for one record at run time: each visible field description fetched
' through BCObjectUIO becomes a label plus an editor chosen by the data column's type, laid out
' top to bottom. Editors read the first row of the object's dataset and write user edits back
' through Fields, then raise Changed. Set BCObjectUIO first, let Load run to capture the culture,
' then call Refresh. The first Refresh builds the editors and later calls only reload their
' values. AddListView can wrap the form in a TabControl whose extra pages hold list views whose
' events are forwarded outward.
Option Explicit On 

Imports System.ComponentModel
Imports System.Windows.Forms
Public Class BCGrid

#Region "BC data description"

    Const conGetObjectHeader As String = "DO_GetHeader"

    'Коллекции
    Const conGroupFieldName As String = "GroupFlag"                     'имя поля в котором содержится признак, что объект со свойствами есть группа

    'Имена глобальных свойств
    Const conExPropertyReadOnly As String = "ReadOnly"                  'Признак только для чтения
    ''' <summary>
    ''' A structure row's Name value is the column name in Ds.Tables(0); every editor reads and
    ''' writes Row_.Item(Row(Name)) through it.
    ''' </summary>
    Const conExPropertyName As String = "Name"                          'на имя поля опирается Value
    Const conExPropertyCaption As String = "Caption"                    'Заголовок
    Const conExPropertyVisible As String = "Visible"                    'Признак видимости
    Const conExPropertySortOrder As String = "SortOrder"                'Порядок сортировки
    ''' <summary>
    ''' Refresh skips any structure row whose StandardFlag equals 2, even when it is visible.
    ''' </summary>
    Const conExPropertyStandardFlag As String = "StandardFlag"
    Const conExPropertyGroupFlag As String = "GroupFlag"
    Const conExPropertyGroupCaption As String = "GroupCaption"

    'Имена свойств
    Const conExPropertyRelatedOID As String = "RelatedOID"
    Const conExPropertyRelatedTable As String = "RelatedTable"
    Const conExPropertyDateWithTime As String = "DateWithTime"

    Private RsFont As DataTable
    ''' <summary>
    ''' The record being edited; Ds.Tables(0).Rows(0) supplies the shown values, and edits are
    ''' written back through its Fields.
    ''' </summary>
    Private mvarBCObjectUIO As BCSystem2007.BCObjectUIO
    ''' <summary>
    ''' One row per field, holding caption, visibility, flags and Length, plus the ReadOnly column
    ''' the BCObjectUIO setter appends; Refresh does nothing while it is Nothing.
    ''' </summary>
    Private tblStructure As DataTable

    ''' <summary>
    ''' True while Refresh loads values, so the editors' change handlers neither write back nor
    ''' raise Changed; DateTimePicker_ValueChanged also sets it briefly.
    ''' </summary>
    Private boolChanging As Boolean
    ''' <summary>
    ''' Nothing in the class sets this back to False, so the editors are built once per instance and
    ''' later refreshes, even after a new BCObjectUIO, only reload values.
    ''' </summary>
    Private boolInitialized As Boolean = False

    'переменная для содержания контрола - родителя 
    Private ParentControl As Control = Me

    ''' <summary>
    ''' Raised only after an edit has reached the object's fields; e is a BCGridEventArgs carrying
    ''' the column name, except when txtSelect_AfterSelect forwards the original args.
    ''' </summary>
    Public Event Changed(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Here sender is the column name string, not the control that raised it.
    ''' </summary>
    Public Event AfterSelect(ByVal sender As String, ByVal e As EventArgs)

    ''' <summary>
    ''' Cancel is ByRef, so a handler can veto the node; the value is copied back into the
    ''' ViewEventNodeArgs that raised it.
    ''' </summary>
    Public Event BCTreeViewNodeAdd(ByVal FieldName As String, ByVal Row As DataRow, ByRef Cancel As Boolean)
    Public Event BCTreeViewNodeClick(ByVal FieldName As String, ByVal Row As DataRow, ByRef Cancel As Boolean)

    ''' <summary>
    ''' SortedList keyed by column name with ColumnDetail values from GetTableSchema; entries come
    ''' back as Object, so the .AllowDBNull reads elsewhere bind late.
    ''' </summary>
    Private tblScema As SortedList

#End Region

#Region "Defaultable Properties"

    ''' <summary>
    '''     Наличие метода для нумерованных индексаторов в VB не обязательно, но чисто с точки зрения
    '''     Соответствия .Net FrameWork методом хорошим тоном считаеться присутствие метода набора
    '''     нумерованных значений - метода доступа - Set;  индексаторы можно перегружать, как и любые другие методы.
    ''' </summary>
    <Category("BC Properties"), _
   Description("для справочников установка разрешения назначения Null")> _
    Default Public Property AllowDBNull(ByVal ColumnName As String) As Boolean
        Get
            ' A column missing from the schema reports False.
            If Not tblScema.ContainsKey(ColumnName) Then
                Return False
            Else
                ' This flag decides empty-to-DBNull in TextBox_TextChanged, AllowNull on reference
                ' pickers and the date check box, the last two only for editors built after it is
                ' set.
                Return tblScema.Item(ColumnName).AllowDBNull
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Unknown columns are ignored rather than added.
            If Not tblScema.ContainsKey(ColumnName) Then Exit Property

            Dim Column As BCSystem2007.BCObjectUIO.ColumnDetail
            Column = CType(tblScema.Item(ColumnName), BCSystem2007.BCObjectUIO.ColumnDetail)
            Column.AllowDBNull = Value
            ' The changed detail is stored back under the same key, so the list holds the new
            ' value whether ColumnDetail is a value or a reference type.
            tblScema.Remove(ColumnName)
            tblScema.Add(ColumnName, Column)
        End Set
    End Property


    <Category("BC Properties"), _
    Description("ширина надписи слева")> _
    Public Property CaptionWidth() As Integer
        Get
            Return intCaptionWith
        End Get
        Set(ByVal Value As Integer)
            intCaptionWith = Value
            ' Editor left = margin + caption width + 10; with the defaults 3 + 150 + 10 = 163.
            ' Only editors built afterwards move.
            intContlolLeft = mvarLeftMargin + intCaptionWith + conScrollBarWith
        End Set
    End Property

    Dim mvarLeftMargin As Integer = 3       'интервал от левого края окна до надписи слева в пикселах
    <Category("BC Properties"), _
    Description("отступ слева")> _
    Public Property LeftMargin() As Integer
        Get
            Return mvarLeftMargin
        End Get
        Set(ByVal Value As Integer)
            mvarLeftMargin = Value
            ' Same formula as CaptionWidth, so the two setters can run in either order.
            intContlolLeft = mvarLeftMargin + intCaptionWith + conScrollBarWith
        End Set
    End Property

    <Category("BC Properties"), _
    Description("Надо ли проверять поля на ввод значения если в БД они не могут быть Null ")> _
    Public Property IsCanCheckValidation() As Boolean = True

    <System.ComponentModel.Browsable(False)> _
    Public Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return mvarBCObjectUIO
        End Get
        Set(ByVal Value As BCSystem2007.BCObjectUIO)
            ' Nothing is ignored, so the previous object and structure stay in place.
            If Value Is Nothing Then Exit Property
            mvarBCObjectUIO = Value

            With mvarBCObjectUIO
                Dim objResult As DalriVan.BOResult
                ' With an empty OIDR the structure is looked up by OID; otherwise by the first 8
                ' characters of OIDR, the same prefix btnSelect_Click strips from a selected OIDR.
                If .OIDR.Length = 0 Then
                    objResult = mvarBCObjectUIO.BCMainUI.Properties("BC_GetObjectStructureByOID", .OID)
                Else
                    objResult = mvarBCObjectUIO.BCMainUI.Properties("BC_GetObjectStructureByOID", .OIDR.Substring(0, 8))
                End If
                ' On error only a warning is shown and tblStructure keeps its previous value,
                ' which may be Nothing and makes Refresh do nothing.
                If objResult.ErrCode <> 0 Then
                    MessageBox.Show(objResult.ErrDescription, "BCGrid", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    tblStructure = objResult.Table
                    ' New rows get DBNull here, which IsFieldReadOnly treats as editable until
                    ' SetReadOnlyProperty marks a field.
                    tblStructure.Columns.Add(conExPropertyReadOnly, GetType(Boolean))
                End If
                ' The schema is reloaded even when the structure lookup failed.
                tblScema = Value.GetTableSchema

                Try
                Catch ex As Exception

                End Try
            End With
        End Set
    End Property

    'определение контрола в листвью на который кликнули
    Public Event ListViewDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ListViewMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event ListViewDragDrop(ByVal sender As Object, ByVal e As DragEventArgs)

#End Region

#Region "Tabbing"
    Friend WithEvents Tabs As System.Windows.Forms.TabControl
    ''' <summary>
    ''' The first call creates the tab control with an unnamed first page for the fields; each call
    ''' then adds a page holding a BCListView, both named Key, and returns the list view.
    ''' </summary>
    Public Function AddListView(ByVal Key As String, ByVal Caption As String) As BCBaseViews.BCListView
        '------------------------------------------------------------------------------------------------
        '   Назначение:     добавляем закладку типом ListView
        '   Параметры:      Key - ключ создаваемой вкладки
        '                   Caption - заголовок вкладки
        '   Примечание:     Вкладка создается, только если эту функцию использовать первый раз
        '   История:        02.09.2007
        '------------------------------------------------------------------------------------------------
        If Tabs Is Nothing Then
            ' создаем Tab
            Tabs = New System.Windows.Forms.TabControl
            ' для первого интерфейса - закладки Tab
            Dim NewPage As New TabPage
            NewPage.Text = My.Resources.con_FirstTabCaption
            NewPage.AutoScroll = True
            With Tabs
                .Location = New System.Drawing.Point(0, 0)
                ' Sized to the whole grid and anchored on all sides so it follows resizing.
                .Size = New System.Drawing.Size(Me.Width, Me.Height)
                .Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
                .TabPages.Add(NewPage)
            End With
            ' в этом контрале модет быть несколько закладок на одной вкладке
            ' его использовать
            Me.Controls.Add(Tabs)
            ' Editors built by a later first Refresh land on this page; ResizeControlsWithBadWidth
            ' acts only when the container is a TabPage.
            ParentControl = NewPage
        End If

        ' создаем вкладку Tab
        Dim TabPage As New TabPage
        TabPage.AutoScroll = True
        Dim ListView As New BCBaseViews.BCListView
        With ListView
            .View = View.Details
            ' Page and list view share Key so GetListView can reach the list view through
            ' TabPages(Key).Controls(Key).
            .Name = Key
            .FullRowSelect = True
            .GridLines = True
            .HideSelection = False
            .Header = Caption
        End With

        ' добавляем Таб в Табы
        Tabs.TabPages.Add(TabPage)
        With TabPage
            .Text = Caption
            .Controls.Add(ListView)
            .Name = Key
        End With
        ListView.Dock = DockStyle.Fill

        ' These handlers forward the list view's events to the grid's own events, so callers
        ' subscribe once on the grid whatever the number of tabs.
        AddHandler ListView.DoubleClick, AddressOf ListView_DoubleClick
        AddHandler ListView.MouseUp, AddressOf ListView_MouseUp
        AddHandler ListView.DragOver, AddressOf ListView_DragOver
        AddHandler ListView.DragDrop, AddressOf ListView_DragDrop

        Return ListView

    End Function
    ''' <summary>
    ''' Returns Nothing when no tabs exist, the key is unknown or the page has no control by that
    ''' name.
    ''' </summary>
    Public Function GetListView(ByVal Key As String) As ListView
        If Tabs Is Nothing Then Return Nothing
        If Not Tabs.TabPages.ContainsKey(Key) Then Return Nothing
        If Tabs.TabPages(Key).Controls(Key) Is Nothing Then Return Nothing
        Return CType(Tabs.TabPages(Key).Controls(Key), System.Windows.Forms.ListView)
    End Function
    Private Sub ListView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent ListViewDoubleClick(sender, e)
    End Sub
    Private Sub ListView_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        RaiseEvent ListViewMouseUp(sender, e)
    End Sub
    Private Sub ListView_DragOver(ByVal sender As Object, ByVal e As DragEventArgs)
        'если понадобится обработать событие лучше это сделать тут а не выше. намного сложнее
        ' все это отлаживать, если возникают проблемы
        e.Effect = DragDropEffects.Copy
    End Sub
    Private Sub ListView_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        RaiseEvent ListViewDragDrop(sender, e)
    End Sub
#End Region

#Region "Fields Drawing"


    Private Const conCaptionLeft As Integer = 3   'интервал от левого края окна до надписи слева в пикселах
    ''' <summary>
    ''' Row pitch is 20 + 3 = 23 pixels.
    ''' </summary>
    Private Const conControlHight As Integer = 20   'высота тектового бокса в пикселах
    Private Const conControlGap As Integer = 3      'интервал между полями в пикселах
    Private Const conScrollBarWith As Integer = 10 'ширина вертикальной прокрутки


    Private Const conButtonSize As Integer = 21    'размер кнопки спарва от поля ввода
    Private intCaptionWith As Integer = 150       'ширина надписи слева в пикселах

    ''' <summary>
    ''' Starts at 150 + 10 = 160, without the margin, until the CaptionWidth or LeftMargin setter
    ''' recomputes it.
    ''' </summary>
    Private intContlolLeft As Integer = intCaptionWith + conScrollBarWith

    ''' <summary>
    ''' These WithEvents fields are temporary slots in AddNewLine: assigning one attaches its
    ''' Handles clause, AddHandler adds a second subscription, and resetting it to Nothing removes
    ''' the first, leaving each editor handled once.
    ''' </summary>
    Friend WithEvents CheckBox As CheckBox
    Friend WithEvents DateTimePicker As DateTimePicker
    Friend WithEvents TextBox As BCBaseViews.BCTextBox
    Friend WithEvents txtSelect As txtSelect
    Friend WithEvents Label As Label
    Friend WithEvents btnSelect As Button

    ''' <summary>
    ''' Holds the dialog only while btnSelect_Click runs, so its tree events reach the Handles
    ''' handlers below.
    ''' </summary>
    Private WithEvents BCSelect As BCSelect
    ''' <summary>
    ''' Column being picked in the dialog; the forwarded tree events report it as FieldName.
    ''' </summary>
    Private mvarSelectFieldName As String = String.Empty  'Поле в объекте на который  будет создаваться связь от выбранного значения

    ''' <summary>
    ''' Adds one label and, depending on the column type, one editor: String gets a text box, an
    ''' Int32 or Int64 reference gets txtSelect, Int32/Int16/Decimal/Byte get a number box, DateTime
    ''' a picker, Boolean a check box; any other type gets only the label.
    ''' </summary>
    Private Sub AddNewLine(ByVal Caption As String, ByVal Row As DataRow)
        ' Static in an instance method, so each grid counts its own lines; the count drives
        ' position, names and tab order.
        Static intLevel As Integer = 0
        Dim intTop As Integer

        With mvarBCObjectUIO
            Dim Column As DataColumn
            Dim Row_ As DataRow

            With .Ds.Tables(0)
                ' The first data row is the only record shown; Refresh's first build does not
                ' check that the table has rows.
                Row_ = .Rows(0)
                Column = .Columns.Item(Row(conExPropertyName))
            End With
            'с нумерацией строк в Labels
            intLevel += 1
            intTop = intLevel * (conControlHight + conControlGap) - conControlHight

            Label = New Label
            With Label
                .AutoSize = False
                .Location = New Point(mvarLeftMargin, intTop)
                .Name = "Label" & intLevel.ToString
                .Size = New Size(intCaptionWith, conControlHight)
                .Margin = New System.Windows.Forms.Padding(0)
                .Text = Caption
            End With  'Label
            ParentControl.Controls.Add(Label)

            If Column.DataType Is Type.GetType("System.String") Then

                'вода строки
                TextBox = New BCBaseViews.BCTextBox
                With TextBox
                    .Location = New Point(intContlolLeft, intTop)
                    .Name = "TextBox" & intLevel.ToString
                    .TabIndex = intLevel
                    Try
                        ' A DataColumn in Tag is what RefreshFields, GetControl,
                        ' ResizeControlsWithBadWidth and the change handlers use to find the
                        ' field.
                        .Tag = Column
                        ' If this or any later step in the Try fails, the remaining settings such
                        ' as ReadOnly and Size are skipped and the box keeps its defaults.
                        .MaxLength = Row("Length")
                        .Text = ConvertToRus(Column, TextBox, Row_.Item(Row(conExPropertyName)).ToString)
                        .ReadOnly = IsFieldReadOnly(Row)
                        ' Fills the rest of the width: for a 400-pixel container and a 150-pixel
                        ' label, 400 - 150 - 10 - 3 = 237.
                        .Size = New Size(ParentControl.Width - Label.Width - conScrollBarWith - 3, conControlHight)
                        'проверяем значение в БД на Null 
                        If tblScema.Contains(Column.ColumnName) AndAlso Not tblScema.Item(Column.ColumnName).AllowDBNull AndAlso Row_.IsNull(Row(conExPropertyName)) Then
                            Row_.Item(Row(conExPropertyName)) = String.Empty
                        End If

                    Catch Ex As Exception
                    End Try
                    .Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
                End With  'TextBox
                ParentControl.Controls.Add(TextBox)
                AddHandler TextBox.TextChanged, AddressOf TextBox_TextChanged
                TextBox = Nothing

            Else
                'Ссылка или строка со справочником
                If Row(conExPropertyRelatedOID).ToString.Length = 8 Then
                    If Column.DataType Is Type.GetType("System.Int32") OrElse Column.DataType Is Type.GetType("System.Int64") Then
                        txtSelect = New txtSelect
                        With txtSelect
                            ' One pixel further left than the other editors, with no inner margin,
                            ' so the text lines up.
                            .Location = New Point(intContlolLeft - 1, intTop)
                            .TextBoxLeftMargin = 0
                            .ShowLabel = False
                            .Name = "txtSelect" & intLevel.ToString
                            .Size = New Size(ParentControl.Width - Label.Width - conScrollBarWith - 3, conControlHight)
                            .TabIndex = intLevel
                            .Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
                            ' The key is the RelatedOID followed by the stored value, so a stored
                            ' 42 yields the 8 characters and then "42".
                            .BCObjectUIO = mvarBCObjectUIO.BCMainUI.GetObjectUIO(Row(conExPropertyRelatedOID) & Row_.Item(Row(conExPropertyName)), True)
                            ' Null is allowed only when the schema lists the column as nullable; a
                            ' missing schema entry means not nullable.
                            .AllowNull = Not tblScema Is Nothing AndAlso tblScema.Contains(Column.ColumnName) AndAlso tblScema.Item(Column.ColumnName).AllowDBNull
                            .ShowButtonClear = .AllowNull
                            .Fields = mvarBCObjectUIO.Fields
                            .ColumnName = Column.ColumnName
                            .SelectEnable = Not (IsFieldReadOnly(Row))
                            .Adjusting = BCSelect.enumBCSelectAdjusting.AdjustToTextbox
                            .ParentControl = GetRootParent(Me)
                            ' The structure row, not a DataColumn, is stored here; RefreshFields
                            ' rebuilds pickers by this and the tree handlers read the Parameter
                            ' columns from it.
                            .Tag = Row
                            .Refresh()
                        End With  'txtSelect
                        ParentControl.Controls.Add(txtSelect)
                        AddHandler txtSelect.AfterSelect, AddressOf txtSelect_AfterSelect
                        AddHandler txtSelect.BCTreeViewNodeAdd, AddressOf txtSelect_BCTreeViewNodeAdd
                        AddHandler txtSelect.BCTreeViewNodeClick, AddressOf txtSelect_BCTreeViewNodeClick
                        AddHandler txtSelect.BCTreeViewBeforeRefresh, AddressOf txtSelect_BCTreeViewBeforeRefresh
                        txtSelect = Nothing
                        ' Leaves the sub so the type switch below does not add a second editor for
                        ' the same field.
                        Exit Sub
                    End If
                End If

                Select Case Column.DataType.Name
                    Case "Int32", "Int16", "Decimal", "Byte"
                        TextBox = New BCBaseViews.BCTextBox
                        With TextBox
                            .Location = New Point(intContlolLeft, intTop)
                            .Name = "TextBox" & intLevel.ToString
                            ' Fixed 100 pixels and anchored top-left only;
                            ' ResizeControlsWithBadWidth leaves these widths alone.
                            .Size = New Size(100, conControlHight)
                            .ReadOnly = IsFieldReadOnly(Row)
                            .TabIndex = intLevel
                            .InputType = BCBaseViews.BCTextBox.enumInputType.IsIntegerNumber
                            Try
                                ' A schema lookup failure here skips Tag and Text, leaving a box
                                ' that RefreshFields ignores and whose TextChanged handler exits.
                                If Not tblScema.Item(Column.ColumnName).AllowDBNull Then
                                    ' Non-nullable numbers fall back to 0 and may not be left
                                    ' empty.
                                    .DefaultValue = 0
                                    .IsCanBeEmpty = False
                                End If

                                .Tag = Column
                                .Text = Row_.Item(Row(conExPropertyName)).ToString
                            Catch ex As Exception
                            End Try
                            .Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left
                        End With
                        ParentControl.Controls.Add(TextBox)
                        AddHandler TextBox.TextChanged, AddressOf TextBox_TextChanged
                        TextBox = Nothing

                    Case Else
                        If Column.DataType Is Type.GetType("System.DateTime") Then

                            DateTimePicker = New BCBaseViews.BCDateTimePicker
                            With DateTimePicker
                                .Location = New Point(intContlolLeft, intTop)
                                .Name = "DateTimePicker" & intLevel.ToString
                                .Size = New Size(150, conControlHight)
                                .TabIndex = intLevel
                                ' The check box, and so the ability to clear the date, exists only
                                ' for nullable columns.
                                .ShowCheckBox = tblScema.Item(Column.ColumnName).AllowDBNull
                                .Format = DateTimePickerFormat.Custom
                                ' Shows the short date only, without time.
                                .CustomFormat = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
                                .Enabled = Not IsFieldReadOnly(Row)

                                Try
                                    .Tag = Column

                                    If .ShowCheckBox Then
                                        ' A nullable null shows today's date unchecked without
                                        ' changing the row.
                                        If Row_.IsNull(Row(conExPropertyName)) Then
                                            .Value = Today
                                            .Checked = False
                                        Else
                                            .Value = Row_.Item(Row(conExPropertyName))
                                        End If
                                    Else
                                        ' A non-nullable null is replaced by today's date in the
                                        ' row itself, before the picker shows it.
                                        If Row_.IsNull(Row(conExPropertyName)) Then Row_.Item(Row(conExPropertyName)) = Today
                                        .Value = Row_.Item(Row(conExPropertyName))
                                    End If

                                Catch ex As Exception
                                End Try
                            End With

                            ParentControl.Controls.Add(DateTimePicker)
                            AddHandler DateTimePicker.ValueChanged, AddressOf DateTimePicker_ValueChanged
                            DateTimePicker = Nothing

                        ElseIf Column.DataType Is Type.GetType("System.Boolean") Then
                            '------------------------------------------------------------------------------------------------
                            '   Примечание:     CheckBox
                            '------------------------------------------------------------------------------------------------

                            CheckBox = New CheckBox
                            With CheckBox
                                .Location = New Point(intContlolLeft, intTop)
                                .Name = "CheckBox" & intLevel.ToString
                                .Size = New Size(150, conControlHight)
                                .TabIndex = intLevel
                                .UseVisualStyleBackColor = True
                                .Enabled = Not IsFieldReadOnly(Row)
                                Try
                                    .Tag = Column
                                    ' A DBNull fails this conversion, and the Catch writes False
                                    ' into the row; Tag is already set, so the box stays bound.
                                    .Checked = Row_.Item(Row(conExPropertyName))
                                Catch ex As Exception
                                    Row_.Item(Row(conExPropertyName)) = False
                                End Try
                            End With
                            ParentControl.Controls.Add(CheckBox)
                            AddHandler CheckBox.Click, AddressOf CheckBox_Click
                            CheckBox = Nothing

                        End If
                End Select  ' Column.DataType.Name
            End If
        End With
    End Sub
    ''' <summary>
    ''' Returns the text unchanged when it is empty, when the column name does not end with "Rus"
    ''' (case-sensitive) or when the first UTF-8 byte is 200 or more; otherwise the text is
    ''' converted from UTF-8 bytes to UTF-16 and decoded again.
    ''' </summary>
    Private Function ConvertToRus(ByVal Column As DataColumn, ByRef tbText As TextBox, ByVal Text As String) As String
        If Text.Length = 0 Then Return Text
        If Column.ColumnName.EndsWith("Rus") = False Then Return Text

        Dim utf8 As New System.Text.UTF8Encoding()
        Dim originalBytes As Byte() = utf8.GetBytes(Text)
        ' Text starting with an ASCII letter has a first byte below 128 and goes on; a Cyrillic
        ' first letter encodes to 208 or 209 and returns at once.
        If originalBytes(0) >= 200 Then Return Text

        Dim convertedBytes() As Byte = System.Text.Encoding.Convert(System.Text.Encoding.UTF8, System.Text.Encoding.Unicode, originalBytes)
        Return System.Text.Encoding.Unicode.GetString(convertedBytes)
    End Function
    ''' <summary>
    ''' A structure row counts as read-only only when its ReadOnly value is True; DBNull, a missing
    ''' column or a failed conversion all give False.
    ''' </summary>
    Private Function IsFieldReadOnly(ByVal Row As DataRow) As Boolean
        Try
            If Row.IsNull(conExPropertyReadOnly) Then Return False
            Return Row(conExPropertyReadOnly)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reloads values into the editors already built, walking only direct children of
    ''' ParentControl: DataColumn-tagged editors get the row value and DataRow-tagged reference
    ''' pickers get a fresh object.
    ''' </summary>
    Private Sub RefreshFields()
        Static intLevel As Integer = 0
        'проверка на нулловые значения 
        If mvarBCObjectUIO Is Nothing Then Exit Sub
        If mvarBCObjectUIO.Ds Is Nothing Then Exit Sub
        ' With no rows there is nothing to show, and the editors keep their previous values.
        If mvarBCObjectUIO.Ds.Tables(0).Rows.Count = 0 Then Exit Sub

        ' выводим содержимое контролов
        ' проходим по всем контролам внутри контрола - родителя
        Dim Row As DataRow
        With mvarBCObjectUIO.Ds.Tables(0)
            Row = .Rows(0)
            Dim Column As DataColumn
            For Each obj As Object In ParentControl.Controls
                ' Labels carry no Tag and are skipped.
                If obj.Tag Is Nothing Then Continue For

                ' для каждого контрола с таком пустом свойстве Таг подставляем сюда
                If obj.Tag.GetType.Name = "DataColumn" Then

                    Column = CType(obj.tag, DataColumn)
                    ' And binds tighter than Or here. Enabled string editors and any Int32, Int16,
                    ' Decimal or Byte editor get new text.
                    If (obj.Enabled And Column.DataType Is Type.GetType("System.String")) _
                    Or Column.DataType Is Type.GetType("System.Int32") _
                    Or Column.DataType Is Type.GetType("System.Int16") _
                    Or Column.DataType Is Type.GetType("System.Decimal") _
                    Or Column.DataType Is Type.GetType("System.Byte") Then
                        ' для текстбоксов обновляем текст
                        Try
                            obj.Text = Row.Item(Column.ColumnName).ToString
                        Catch ex As Exception
                        End Try

                    ElseIf Column.DataType Is Type.GetType("System.DateTime") Then
                        ' обрабатываем календарик
                        Try
                            ' obj is typed Object, so ShowCheckBox, Checked and value bind at run
                            ' time.
                            If obj.ShowCheckBox Then
                                If Not Row.IsNull(Column.ColumnName) Then
                                    obj.value = Row.Item(Column.ColumnName)
                                Else
                                    ' A nullable null only unchecks the picker; its displayed date
                                    ' stays as it was.
                                    obj.Checked = False
                                End If
                            Else
                                ' As in AddNewLine, a non-nullable null becomes today's date in
                                ' the row.
                                If Row.IsNull(Column.ColumnName) Then Row.Item(Column.ColumnName) = Today
                                obj.value = Row.Item(Column.ColumnName)
                            End If
                        Catch ex As Exception
                        End Try
                    ElseIf Column.DataType Is Type.GetType("System.Boolean") Then
                        ' а с чекбоксами ерунда какаято, поэтому можно сделать так
                        Try
                            obj.Checked = Row.Item(Column.ColumnName)
                        Catch ex As Exception
                            ' Unlike AddNewLine, a DBNull here only unchecks the box and does not
                            ' write False into the row.
                            obj.Checked = False
                        End Try
                    End If

                ElseIf obj.Tag.GetType.Name = "DataRow" Then
                    Try
                        ' Uses GetObjectUIOtemp while the first build used GetObjectUIO, with the
                        ' same RelatedOID-plus-value key.
                        obj.BCObjectUIO = mvarBCObjectUIO.BCMainUI.GetObjectUIOtemp(obj.tag.Item(conExPropertyRelatedOID) & Row.Item(obj.tag.Item(conExPropertyName)), True)
                        obj.Fields = mvarBCObjectUIO.Fields
                        obj.Refresh()
                    Catch ex As Exception
                    End Try
                End If
            Next obj
        End With
    End Sub
    ''' <summary>
    ''' Mono's Control.OnEnabledChanged calls the overridable Refresh (.NET's only repaints): the desktop's
    ''' busy indicator, which disables it while a view's Load runs its fill, built the editors before
    ''' the view's fill (AddListView, the values it sets) and its own Refresh. Here it only repaints.
    ''' </summary>
    Private boolEnabledChanging As Boolean
    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        boolEnabledChanging = True
        Try
            ' Finally clears the flag even if the base method or a handler throws, so later
            ' Refresh calls still build or reload.
            MyBase.OnEnabledChanged(e)
        Finally
            boolEnabledChanging = False
        End Try
    End Sub
    ''' <summary>
    ''' The first call builds the editors and later calls reload them; it needs BCObjectUIO and the
    ''' structure, and the first build also needs Culture from Load, since GetLocalizedCaption calls
    ''' Culture.ToString.
    ''' </summary>
    Public Overrides Sub Refresh()

        'Проверка на Null
        If mvarBCObjectUIO Is Nothing OrElse tblStructure Is Nothing Then Exit Sub
        If boolEnabledChanging Then
            MyBase.Refresh()
            Exit Sub
        End If

        ' Decided before building: a group record shows only fields marked both GroupFlag 1 and
        ' Visible 1, captioned from GroupCaption.
        Dim boolGroup As Boolean = IsGroup()

        Me.SuspendLayout()
        ' Suppresses write-backs while editors are created or filled, since setting their values
        ' raises change events.
        boolChanging = True

        If boolInitialized Then
            RefreshFields()
        Else
            boolInitialized = True
            ' выводим поля
            Dim boolCondition As Boolean
            For Each Row As DataRow In tblStructure.Rows
                boolCondition = False
                If boolGroup Then
                    ' For Visible 1 and GroupFlag 0 the field shows on ordinary records but not on
                    ' group records.
                    boolCondition = Row("GroupFlag") = 1 _
                    And Row(conExPropertyVisible) = 1
                Else : boolCondition = (Row(conExPropertyVisible) = 1)
                End If
                If Not boolCondition Then Continue For

                If Not Row(conExPropertyStandardFlag) = 2 Then AddNewLine(GetLocalizedCaption(Row, boolGroup), Row)
            Next
            ' Runs only after the first build; later refreshes do not change widths.
            ResizeControlsWithBadWidth()
        End If

        Me.ResumeLayout(False)
        Me.PerformLayout()
        boolChanging = False

        ' Repaints after the layout resumed.
        MyBase.Refresh()
    End Sub
    ''' <summary>
    ''' Picks Caption, or GroupCaption for groups; for cultures other than lt-LT it first tries a
    ''' column suffixed "_" plus the culture name, then the base column, then plain Caption, then an
    ''' empty string.
    ''' </summary>
    Private Function GetLocalizedCaption(ByVal row As DataRow, ByVal boolGroup As Boolean) As String
        Dim strFieldName As String
        Dim strFieldNameBase As String
        Dim strFieldNameDefault As String

        strFieldName = conExPropertyCaption
        strFieldNameBase = conExPropertyCaption
        strFieldNameDefault = conExPropertyCaption
        If boolGroup Then
            strFieldNameBase = conExPropertyGroupCaption
            strFieldName = conExPropertyGroupCaption
        Else
            strFieldNameBase = conExPropertyCaption
            strFieldName = conExPropertyCaption
        End If

        ' For en-US and a group record it tries "GroupCaption_en-US", then "GroupCaption", then
        ' "Caption"; only the last may return an empty value.
        If Culture.ToString <> "lt-LT" Then strFieldName &= "_" & Culture.ToString

        If row.Table.Columns.Contains(strFieldName) AndAlso row.Item(strFieldName).ToString.Length > 0 Then Return row.Item(strFieldName).ToString
        If row.Table.Columns.Contains(strFieldNameBase) AndAlso row.Item(strFieldNameBase).ToString.Length > 0 Then Return row.Item(strFieldNameBase).ToString
        If row.Table.Columns.Contains(strFieldNameDefault) Then Return row.Item(strFieldNameDefault).ToString

        Return String.Empty
    End Function
    ''' <summary>
    ''' Expects children to alternate label, editor, so index 1 is the first editor; it copies that
    ''' width to later editors, but only on a tab page and only when the last child's width differs.
    ''' </summary>
    Private Sub ResizeControlsWithBadWidth()
        If Not ParentControl Is Nothing Then
            If String.Compare(ParentControl.GetType.ToString, "System.Windows.Forms.TabPage", True) <> 0 Then
                Exit Sub
            End If
        End If

        Try
            ' For Label1, TextBox1, Label2, txtSelect2 the loop visits index 3 and gives
            ' txtSelect2 the width of TextBox1.
            If ParentControl.Controls.Count > 3 AndAlso _
            ParentControl.Controls.Item(1).Width <> ParentControl.Controls.Item(ParentControl.Controls.Count - 1).Width Then
                Dim CurrentColumn As DataColumn
                For intCounter As Integer = 3 To ParentControl.Controls.Count - 1 Step 2
                    Dim si As Control = ParentControl.Controls.Item(intCounter)
                    CurrentColumn = TryCast(si.Tag, DataColumn)
                    ' Number, date and boolean editors keep their fixed widths; txtSelect has a
                    ' DataRow tag, so TryCast gives Nothing, and the TypeOf check then lets it be
                    ' resized.
                    If CurrentColumn Is Nothing OrElse _
                    CurrentColumn.DataType.Name = "Int32" OrElse _
                    CurrentColumn.DataType.Name = "Int16" OrElse _
                    CurrentColumn.DataType.Name = "Decimal" OrElse _
                    CurrentColumn.DataType.Name = "Byte" OrElse _
                    CurrentColumn.DataType.Name = "DateTime" OrElse _
                    CurrentColumn.DataType.Name = "CheckBox" OrElse _
                    CurrentColumn.DataType.Name = "Boolean" _
                    Then
                        If Not TypeOf ParentControl.Controls.Item(intCounter) Is txtSelect Then Continue For
                    End If
                    ParentControl.Controls.Item(intCounter).Width = ParentControl.Controls.Item(1).Width
                Next
            End If
        Catch Ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Marks one field read-only in the structure; IsFieldReadOnly reads that flag only while
    ''' building editors, so it must come before the first Refresh.
    ''' </summary>
    Public Function SetReadOnlyProperty(ByVal FieldName As String) As Boolean
        Try
            Dim Rows() As DataRow
            ' Quotes are doubled for the filter, so O'Brien becomes 'O''Brien'.
            Rows = tblStructure.Select(String.Format("Name='{0}'", Replace(FieldName, "'", "''")))
            ' Zero or several matches return False; an exception, for example with no structure
            ' loaded, ends the function with its default False.
            If Rows.Length <> 1 Then Return False
            Rows(0).Item(conExPropertyReadOnly) = True
            Return True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Returns the first direct child whose DataColumn tag has the given name, compared
    ''' case-insensitively; reference pickers carry a DataRow tag and are never found, and no match
    ''' or an error gives Nothing.
    ''' </summary>
    Public Function GetControl(ByVal FieldName As String) As Control
        Try
            Return (From ctrl In ParentControl.Controls.Cast(Of Object)() _
            Let c = CType(ctrl, Control) _
                Where (TypeOf c.Tag Is DataColumn AndAlso _
                    CType(c.Tag, DataColumn).ColumnName.ToUpper = FieldName.ToUpper) _
                Select c).FirstOrDefault

        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' True only when the dataset has the group column and its value is non-null and true; a null
    ''' counts as not a group.
    ''' </summary>
    Private Function IsGroup() As Boolean
        If IsWithGroup() Then
            Return Not BCObjectUIO.Fields.IsNull(conGroupFieldName) AndAlso BCObjectUIO.Fields(conGroupFieldName)
        Else
            Return False
        End If
    End Function
    Private Function IsWithGroup() As Boolean
        Return BCObjectUIO.Ds.Tables(0).Columns.Contains(conGroupFieldName)
    End Function

#Region " Форма выбора значения "

    ''' <summary>
    ''' Click, unlike CheckedChanged, is not raised when RefreshFields sets Checked in code, and
    ''' boolChanging covers the first build.
    ''' </summary>
    Private Sub CheckBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox.Click
        If boolChanging Then Exit Sub
        Dim Column As DataColumn
        Column = CType(sender.Tag, DataColumn)
        mvarBCObjectUIO.Fields(Column.ColumnName) = sender.Checked
        RaiseEvent Changed(sender, New BCGridEventArgs(sender.Tag.ColumnName, Nothing, Nothing))
    End Sub

    ''' <summary>
    ''' Stores the text, or DBNull for empty text in a nullable column, then raises Changed; if a
    ''' Changed handler altered the stored value, the box is updated to show it.
    ''' </summary>
    Private Sub TextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox.TextChanged
        If boolChanging Then Exit Sub
        ' Text that the box reports as invalid is not stored at all.
        If TypeOf sender Is TextBox AndAlso Not sender.IsValid Then Exit Sub

        Dim Column As DataColumn = sender.Tag
        If Column Is Nothing Then Exit Sub

        Dim strOldValue As String
        Try
            ' A column missing from the schema throws here and the Catch puts the stored value
            ' back into the box.
            If sender.Text.ToString.Length = 0 AndAlso tblScema.Item(Column.ColumnName).AllowDBNull Then
                mvarBCObjectUIO.Fields(Column.ColumnName) = DBNull.Value
            Else
                mvarBCObjectUIO.Fields(Column.ColumnName) = sender.Text
            End If
            strOldValue = mvarBCObjectUIO.Fields(Column.ColumnName).ToString
            RaiseEvent Changed(sender, New BCGridEventArgs(sender.Tag.ColumnName, Nothing, Nothing))
            ' For example, the user clears a nullable box: DBNull is stored and strOldValue is "";
            ' a handler that sets "X" makes the box show "X".
            If String.Compare(strOldValue, mvarBCObjectUIO.Fields(Column.ColumnName).ToString) <> 0 Then
                sender.Text = mvarBCObjectUIO.Fields(Column.ColumnName).ToString
            End If
        Catch ex As Exception
            ' A value that Fields rejects, such as letters for a numeric column, is replaced by
            ' the stored value.
            sender.Text = mvarBCObjectUIO.Fields(Column.ColumnName).ToString
        End Try
    End Sub

    'событие изменения в Date Time Picker
    Private Sub DateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker.ValueChanged
        If boolChanging Then Exit Sub
        Dim Column As DataColumn = sender.Tag 'обьявляем нашу колонку
        Dim dg As DateTimePicker = sender
        ' An unchecked picker stores DBNull.
        If dg.ShowCheckBox AndAlso Not dg.Checked Then
            mvarBCObjectUIO.Fields(Column.ColumnName) = DBNull.Value
            'сделали видимой дату
        Else

            ' Checking a picker whose field was null jumps to today's date; boolChanging keeps
            ' that change from re-entering this handler before the value is stored.
            If mvarBCObjectUIO.Fields.IsNull(Column.ColumnName) AndAlso dg.ShowCheckBox AndAlso dg.Checked Then
                boolChanging = True
                sender.value = Today
                boolChanging = False
            End If
            mvarBCObjectUIO.Fields(Column.ColumnName) = sender.value
        End If
        RaiseEvent Changed(sender, New BCGridEventArgs(sender.Tag.ColumnName, Nothing, Nothing))
    End Sub

    ''' <summary>
    ''' sender.tag is a text box whose own tag is the structure row; the button stays disabled while
    ''' the modal dialog is open.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        If boolChanging Then Exit Sub

        sender.enabled = False
        mvarSelectFieldName = sender.tag.tag.Item(conExPropertyName)
        BCSelect = New BCSelect
        With BCSelect
            .BCObjectUIO = mvarBCObjectUIO.BCMainUI.GetObjectUIOtemp(sender.tag.tag.Item(conExPropertyRelatedOID), True)
            .TextBox = sender.tag
            .TextBoxParentControl = RootParent
            .Adjusting = BCSelect.enumBCSelectAdjusting.AdjustToTextboxAdvance
            ' Nullability here comes from the dataset column, not from tblScema.
            .boolAllowNull = mvarBCObjectUIO.Ds.Tables(0).Columns(mvarSelectFieldName).AllowDBNull
            .ShowDialog()
            If .boolOK Then
                If .SelectedItem Is Nothing Then
                    mvarBCObjectUIO.Ds.Tables(0).Rows(0).Item(mvarSelectFieldName) = DBNull.Value
                Else
                    ' Keeps the part of the selected OIDR after its first 8 characters, so an
                    ' 8-character prefix followed by "42" stores "42".
                    mvarBCObjectUIO.Ds.Tables(0).Rows(0).Item(mvarSelectFieldName) = .SelectedItem.Item("OIDR").ToString.Substring(8)
                End If
                RaiseEvent Changed(sender, New BCGridEventArgs(mvarSelectFieldName, .SelectedItem, Nothing))
            End If
        End With
        ' Clearing the field ends the dialog's Handles subscriptions before the next selection.
        BCSelect = Nothing

        sender.enabled = True

    End Sub

#End Region

#Region " События вызываемые при обновлении дерева в форме выбора "

    Private Sub BCSelect_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As ViewEventNodeArgs) Handles BCSelect.BCTreeViewNodeAdd
        ' Reports the column being picked, not the dialog, as the field name.
        RaiseEvent BCTreeViewNodeAdd(mvarSelectFieldName, e.Row, e.Cancel)
    End Sub

    Private Sub BCSelect_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As ViewEventNodeArgs) Handles BCSelect.BCTreeViewNodeClick
        RaiseEvent BCTreeViewNodeClick(mvarSelectFieldName, e.Row, e.Cancel)
    End Sub

#End Region

    Private _RootParent As Object
    Private Culture As System.Globalization.CultureInfo
    ''' <summary>
    ''' Computed on first use and cached, so a later re-parenting of the grid does not change it.
    ''' </summary>
    Private ReadOnly Property RootParent()
        Get
            If _RootParent Is Nothing Then
                _RootParent = GetRootParent(Me)
            End If
            Return _RootParent
        End Get
    End Property
    ''' <summary>
    ''' Climbs Parent until it reaches a control without one, usually the form, or the grid itself
    ''' when it has no parent.
    ''' </summary>
    Private Function GetRootParent(ByVal objParent As Object) As Object
        If objParent Is Nothing Then Return Nothing
        If objParent.Parent Is Nothing Then Return objParent
        Return GetRootParent(objParent.Parent)
    End Function

#End Region

#Region "Grid Events"

    Private Sub BCGrid_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' At run time the grid takes its parent's background colour.
        If DesignMode Then
            Me.BackColor = Color.AliceBlue
        Else : BackColor = Parent.BackColor
        End If
        ' Refresh's first build needs this culture for captions, so Load must run before it.
        Culture = System.Globalization.CultureInfo.CurrentCulture

    End Sub
    ''' <summary>
    ''' Forwards the selection twice: AfterSelect with the column name, then Changed with the
    ''' selected row and picked object when the sender's type name is exactly txtSelect, else with
    ''' the original args.
    ''' </summary>
    Private Sub txtSelect_AfterSelect(ByVal sender As Object, ByVal e As EventArgs)
        Dim e_ As txtSelectEventArgs
        e_ = CType(e, txtSelectEventArgs)
        RaiseEvent AfterSelect(sender.ColumnName, e)

        If sender.GetType.Name = "txtSelect" Then
            RaiseEvent Changed(sender, New BCGridEventArgs(sender.ColumnName, sender.SelectedRow, sender.BCObjectUIO))
        Else
            RaiseEvent Changed(sender, e)
        End If

    End Sub

    Private Sub txtSelect_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As ViewEventNodeArgs)
        RaiseEvent BCTreeViewNodeAdd(sender.ColumnName, e.Row, e.Cancel)
    End Sub

    ''' <summary>
    ''' Cancels clicks on nodes whose OIDR has a non-numeric part after the first 8 characters, and
    ''' on nodes whose value in ParameterNodeClickField differs from ParameterNodeClickValue; other
    ''' clicks go to BCTreeViewNodeClick.
    ''' </summary>
    Private Sub txtSelect_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As ViewEventNodeArgs)
        'For Сотрудники
        If Not e.Row Is Nothing AndAlso e.Row.Table.Columns.Contains("OIDR") AndAlso e.Row.Item("OIDR").ToString.Length > 8 AndAlso _
        Not IsNumeric(e.Row.Item("OIDR").ToString.Substring(8)) Then

            ' A node whose OIDR is the 8-character prefix followed by "12" passes; one followed by
            ' "AB" is cancelled here.
            e.Cancel = True
            Exit Sub
        End If

        'For Сотрудники
        Dim drTag As DataRow
        drTag = TryCast(sender.tag, DataRow)
        If Not drTag Is Nothing AndAlso drTag.Table.Columns.Contains("ParameterNodeClickField") AndAlso _
        drTag.Item("ParameterNodeClickField").ToString.Length > 0 AndAlso _
        e.Row.Item(drTag.Item("ParameterNodeClickField").ToString).ToString <> drTag.Item("ParameterNodeClickValue").ToString Then

            e.Cancel = True
            Exit Sub
        End If

        ' e.Cancel is passed ByRef, so a cancel set by the outer handler flows back to the picker.
        RaiseEvent BCTreeViewNodeClick(sender.ColumnName, e.Row, e.Cancel)

    End Sub

    Private Sub txtSelect_BCTreeViewBeforeRefresh(ByVal sender As Object, ByVal e As ViewEventRefreshArgs)
        Dim drTag As DataRow
        drTag = TryCast(sender.tag, DataRow)
        ' Only the main node's refresh gets the parameters, taken as text from the structure row's
        ' ParameterBeforeRefresh column.
        If e.IsMainNodeRefresh AndAlso drTag IsNot Nothing AndAlso drTag.Table.Columns.Contains("ParameterBeforeRefresh") Then
            e.Params = drTag.Item("ParameterBeforeRefresh").ToString
        End If
    End Sub

#End Region

#Region "Tools"
    Private ParameterBeforeRefresh As String

#End Region

    ''' <summary>
    ''' Encodes to UTF-8, converts those bytes to UTF-16 and decodes them as UTF-16.
    ''' </summary>
    Private Function UTF8toUnicode(ByVal str As String) As String
        Dim originalBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(str)
        Dim convertedBytes() As Byte = System.Text.Encoding.Convert(System.Text.Encoding.UTF8, System.Text.Encoding.Unicode, originalBytes)
        Return System.Text.Encoding.Unicode.GetString(convertedBytes)
    End Function
    ''' <summary>
    ''' StreamWriter writes UTF-8 without a byte order mark; ToArray is read after Using has closed
    ''' the stream, which MemoryStream allows, and an empty string yields an empty array.
    ''' </summary>
    Public Shared Function ConvertStringToBytes(ByVal input As String) As Byte()
        Dim s As New System.IO.MemoryStream
        Using sw As New System.IO.StreamWriter(s)
            sw.Write(input)
            sw.Flush()
        End Using
        Return s.ToArray
    End Function


End Class
