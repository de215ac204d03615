' Edits one goods-related record in a property grid and saves it. The caller must set BCObjectUIO
' before the form loads, because the setter and the Load handler both branch on its OID. They use
' it to lock a field, size the form and set the caption width. Any grid change enables Save. A
' click runs the validation for that OID, which may write default values into Fields, then saves
' and closes only when ErrCode is 0.
Imports BCSystem2007

Public Class frmGoodProperty

    Public WriteOnly Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Set(ByVal value As BCSystem2007.BCObjectUIO)
            ' The grid must get the object before SetReadOnlyProperty runs. value must not be
            ' Nothing, since its OID is read.
            BcGrid.BCObjectUIO = value
            Select Case value.OID
                Case "O0000800" 'Prekės matavimų pakuotės Tipas
                    BcGrid.SetReadOnlyProperty("GoodBRTemplateTypeID")
            End Select
        End Set
    End Property

    Private Sub frmFirmProperty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An OID with no case here keeps the form's current height and caption width. Refresh then
        ' redraws the grid.
        Select Case BcGrid.BCObjectUIO.OID
            Case "O0000800" 'Prekės matavimų pakuotės Tipas
                Me.Height = 150
            Case "O0000400" 'Prekės matavimai
                Me.Height = 200
                BcGrid.CaptionWidth = 100
            Case "O0000600" 'Prekės kainos
                Me.Height = 200
                BcGrid.CaptionWidth = 80
            Case "O0000700" 'prekės minimalus likutis
                Me.Height = 150
                BcGrid.CaptionWidth = 80
        End Select

        BcGrid.Refresh()
    End Sub

    Private Sub BCGrid_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles BcGrid.Changed
        btnSave.Enabled = True
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim res As DalriVan.BOResult

        With BcGrid.BCObjectUIO
            '--------------- specialios patikros prieš išsaugant  ------------------------
            'Prekės matavimai
            Select Case .OID
                Case "O0000400" 'Prekės matavimai
                    If ValidateGoodMeasures() = False Then Exit Sub
                Case "O0000600" 'Prekės kainos
                    If ValidateGoodPrices() = False Then Exit Sub
                Case "O0000700" 'prekės minimalus likutis
                    If ValidateGoodMinAmount() = False Then Exit Sub
            End Select

            '-------------------- Įrašo išsaugojimas --------------------------------------
            res = .Save(Nothing)
            ' A nonzero ErrCode keeps the form open. For OID "O0000700", one specific code gets a
            ' fixed message in place of the returned description.
            If res.ErrCode <> 0 Then
                Select Case BcGrid.BCObjectUIO.OID
                    Case "O0000700" 'Prekės minimalus likutis
                        If res.ErrCode = -2146232060 Then
                            BCMainUI.MessageExclamation("Panašus įrašas jau yra duomenų bazėje!")
                            Exit Sub
                        End If
                End Select

                BCMainUI.MessageExclamation(res.ErrDescription)
                Exit Sub
            End If

            boolOK = True
            Me.Close()
        End With
    End Sub


    Private Function ValidateGoodMinAmount() As Boolean
        Dim dblScale As Decimal
        With BcGrid.BCObjectUIO.Fields

            'Sandelis
            If .IsNull("LocationID") Then
                BCMainUI.MessageExclamation("Nenurodytas sandėlis!")
                Return False
            End If

            dblScale = 1
            ' When the text does not parse, TryParse sets dblScale to 0 and the preset 1 is lost.
            ' So an empty or non-numeric MinAmount, or -5, is stored as 1, while 2.5 is kept.
            Decimal.TryParse(.Item("MinAmount").ToString, dblScale)
            If dblScale <= 0 Then
                .Item("MinAmount") = 1
            End If

        End With
        Return True
    End Function

    Private Function ValidateGoodPrices() As Boolean
        Dim dblScale As Decimal
        With BcGrid.BCObjectUIO.Fields

            'Kainos tipas
            If .IsNull("GoodPriceTypeID") Then
                BCMainUI.MessageExclamation("Nenurodytas kainos tipas!")
                Return False
            End If

            dblScale = 1
            ' Price follows the same rule: 0, a negative value or unparsable text becomes 1.
            Decimal.TryParse(.Item("Price").ToString, dblScale)
            If dblScale <= 0 Then
                .Item("Price") = 1
            End If

        End With
        Return True
    End Function

    Private Function ValidateGoodMeasures() As Boolean
        'Prekės matavimai

        Dim intMeasureID As Integer

        ' Any exception, such as a MeasureID that CInt cannot convert, returns False without a
        ' message, so the save does not happen.
        Try
            With BcGrid.BCObjectUIO.Fields

                'Matavimo vienetas
                If .IsNull("MeasureID") Then
                    BCMainUI.MessageExclamation("Nenurodytas matavimo vienetas!")
                    Return False
                End If

                intMeasureID = CInt(.Item("MeasureID"))

                ' Only null values get defaults (Scale 1, Scale2 0, Price 0). Existing values,
                ' even zero or negative ones, are kept.
                If .IsNull("Scale") Then
                    .Item("Scale") = 1
                End If

                If .IsNull("Scale2") Then
                    .Item("Scale2") = 0
                End If

                If .IsNull("Price") Then
                    .Item("Price") = 0
                End If

            End With
        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

End Class
