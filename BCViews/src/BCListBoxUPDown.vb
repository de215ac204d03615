''' <summary>
''' A CheckedListBox with up and down buttons that reorder its entries and raise ItemOrderChanged
''' after each move. The Items setter fills the list from any enumerable, and
''' SetCheckedItemCollection puts a checked set first and then appends, unchecked, every other entry
''' of the stored Items whose Key differs. The shared boolChanging flag stops those bulk fills from
''' forwarding ItemCheck. Other check changes are relayed through TimerItemCheck, so listeners hear
''' about them only after the list has applied the new state.
''' </summary>
Public Class BCListBoxUPDown

#Region "Events"
    Public Delegate Sub ItemOrderChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub ItemCheckEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
    Public Event ItemCheck As ItemCheckEventHandler
    Public Event ItemOrderChanged As ItemOrderChangedEventHandler
#End Region


    ''' <summary>
    ''' Definir la lista de Items que se desea manipular
    ''' </summary>
    Public Property Items() As System.Collections.IEnumerable

        Get
            Return mvarItems
        End Get

        Set(ByVal value As System.Collections.IEnumerable)
            ' Stored before the Nothing check, so passing Nothing clears the reference but leaves
            ' the current list entries in place.
            mvarItems = value
            Dim ObjItems As Object
            If value Is Nothing Then
                Exit Property
            End If
            boolChanging = True
            Me.CheckedListBox.Items.Clear()
            For Each ObjItems In mvarItems
                Me.CheckedListBox.Items.Add(ObjItems)
            Next
            boolChanging = False
        End Set
    End Property
    Public ReadOnly Property CheckedItems() As System.Windows.Forms.CheckedListBox.CheckedItemCollection
        Get
            Return Me.CheckedListBox.CheckedItems
        End Get
    End Property

    ''' <summary>
    ''' Incluir los datos de la colección de items y poner todos los items marcados
    ''' </summary>
    Public Sub SetCheckedItemCollection(ByVal col As Collection)
        Dim ObjItems As Object
        Dim itm As Object
        Dim boolDistinct As Boolean

        ' The list is cleared even when mvarItems is Nothing, so the result is then just the
        ' checked collection.
        Me.CheckedListBox.Items.Clear()
        boolChanging = True

        For Each ObjItems In col
            Me.CheckedListBox.Items.Add(ObjItems, True)
        Next
        If mvarItems Is Nothing Then
            boolChanging = False
            Exit Sub
        End If

        Try
            For Each ObjItems In mvarItems
                boolDistinct = True
                For Each itm In col
                    ' Late-bound, so both objects must expose a Key member; a missing member
                    ' throws, the error is shown, and the loop stops, leaving only the entries
                    ' added so far.
                    If itm.key = ObjItems.Key Then
                        boolDistinct = False
                        Exit For
                    End If
                Next
                If boolDistinct Then
                    Me.CheckedListBox.Items.Add(ObjItems)
                End If
            Next
        Catch ex As Exception
            BCSystem2007.BCMainUI.MessageError(ex.Message)
        End Try
        ' Reset after the Try so that a failed merge still lets later check changes through.
        boolChanging = False
    End Sub
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        moveUpDown(True, sender, e)
    End Sub

    Private mvarItems As System.Collections.IEnumerable
    Private Sub CheckedListBox_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles CheckedListBox.ItemCheck

        ' Saved before the flag test, so eItem always holds the most recent check arguments,
        ' including those from bulk fills.
        eItem = e


        If boolChanging Then Exit Sub
        ' ItemCheck fires before CheckedItems changes, so the timer delays the public event until
        ' the new state is visible.
        Me.TimerItemCheck.Enabled = True
    End Sub

    Private Sub CheckedListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListBox.SelectedIndexChanged
        ' Both buttons are enabled on any selection; moveUpDown itself rejects moves past either
        ' end.
        Me.btnUp.Enabled = True
        Me.btnDown.Enabled = True

    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        moveUpDown(False, sender, e)

    End Sub

    ''' <summary>
    ''' Swaps the selected entry with its neighbour, together with their check states, and moves the
    ''' selection with it. Example: selected index 2 moving up gives Incremento -1, items 2 and 1
    ''' trade places, and index 1 becomes selected.
    ''' </summary>
    Private Sub moveUpDown(ByVal boolUp As Boolean, ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim itmSeleccion As Object
        Dim boolSeleccion As Boolean
        Dim Incremento As Integer
        Dim SelectedIdx As Integer

        If Me.CheckedListBox.SelectedIndex < 0 Then Exit Sub
        If boolUp Then
            If Me.CheckedListBox.SelectedIndex = 0 Then Exit Sub
            Incremento = -1
        Else
            If Me.CheckedListBox.SelectedIndex = Me.CheckedListBox.Items.Count - 1 Then Exit Sub
            Incremento = +1
        End If

        SelectedIdx = Me.CheckedListBox.SelectedIndex
        itmSeleccion = Me.CheckedListBox.Items(SelectedIdx)

        ' The moving item's check state is saved here because its slot is overwritten below.
        boolSeleccion = Me.CheckedListBox.CheckedItems.Contains(Me.CheckedListBox.Items(SelectedIdx))
        If Me.CheckedListBox.CheckedItems.Contains(Me.CheckedListBox.Items(SelectedIdx + Incremento)) Then
            ' boolChanging stays False here, so these check changes also reach the ItemCheck
            ' handler and start the timer.
            Me.CheckedListBox.SetItemCheckState(SelectedIdx, CheckState.Checked)
        Else
            Me.CheckedListBox.SetItemCheckState(SelectedIdx, CheckState.Unchecked)
        End If

        Me.CheckedListBox.Items(SelectedIdx) = Me.CheckedListBox.Items(SelectedIdx + Incremento)
        Me.CheckedListBox.SetItemChecked(SelectedIdx, Me.CheckedListBox.CheckedItems.Contains(Me.CheckedListBox.Items(SelectedIdx + Incremento)))
        Me.CheckedListBox.Items(SelectedIdx + Incremento) = itmSeleccion

        ' The saved state follows the moved item to its new slot.
        If boolSeleccion Then
            Me.CheckedListBox.SetItemCheckState(SelectedIdx + Incremento, CheckState.Checked)

        Else
            Me.CheckedListBox.SetItemCheckState(SelectedIdx + Incremento, CheckState.Unchecked)
        End If
        Me.CheckedListBox.SetSelected(SelectedIdx + Incremento, True)
        RaiseEvent ItemOrderChanged(sender, e)

    End Sub

#Region "Timer control"

    Dim boolChanging As Boolean = False
    Dim mvarCheckedItems As System.Windows.Forms.CheckedListBox.CheckedItemCollection
    Dim eItem As System.Windows.Forms.ItemCheckEventArgs
    Private Sub TimerItemCheck_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerItemCheck.Tick
        ' Disabled first so each start of the timer raises the event once; several checks before a
        ' tick collapse into one event carrying the last arguments.
        Me.TimerItemCheck.Enabled = False
        RaiseEvent ItemCheck(sender, eItem)
    End Sub

#End Region
End Class
