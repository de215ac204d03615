' Checks that the enum names the modules use are aliases of existing members and behave like them
' when set on the real controls. TypedBox feeds a single key into a text box's protected
' OnKeyPress and reports whether it was accepted. The date and button tests compare an alias's
' effect with that of the member it stands for.
Imports Xunit

''' <summary>
''' Enum names the modules use are aliases of existing members and act as them in the real controls.
''' </summary>
Public Class EnumAliasTests

    Private Class TypedBox
        Inherits BCBaseViews.BCTextBox
        ''' <summary>
        ''' A key counts as accepted when the box's KeyPress handling leaves Handled False; a
        ''' filtered key comes back handled.
        ''' </summary>
        Public Function Accepts(ByVal KeyChar As Char) As Boolean
            Dim e As New KeyPressEventArgs(KeyChar)
            OnKeyPress(e)
            Return Not e.Handled
        End Function
    End Class

    <Fact>
    Public Sub NumericAliasFiltersLettersAndTextAliasKeepsThem()
        Using Box As New TypedBox
            Box.InputType = BCBaseViews.BCTextBox.enumInputType.Digital
            Assert.False(Box.Accepts("a"c))
            Assert.True(Box.Accepts("5"c))
            ' Switching the input type at run time must lift the filter at once.
            Box.InputType = BCBaseViews.BCTextBox.enumInputType.Tekstas
            Assert.True(Box.Accepts("a"c))
        End Using
    End Sub

    <Fact>
    Public Sub BCViewsControlsTakeTheModulesNames()
        Using Picker As New BCViews.BCDate, Reference As New BCBaseViews.BCDate, Button As New BCViews.BCButton
            Picker.LabelTextType = BCViews.enumLabelTextType.StartDate
            Reference.LabelTextType = BCBaseViews.enumLabelTextType.LabelTextBegin
            ' The alias and the reference member must produce the same label text on two different
            ' date controls.
            Assert.Equal(Reference.LabelText, Picker.LabelText)
            Button.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.Add
            ' Reading the property back gives Plus, so Add is the same value under another name.
            Assert.Equal(BCBaseViews.BCButton.BCButtonStyle.Plus, Button.BCButtonAppearance)
        End Using
    End Sub

End Class
