' Loads a salary person record together with its extra-charge tables, and opens a dialog to add or
' edit one extra charge. GetBCObject creates a fresh instance that copies this object's OID,
' rewrites the OIDR and reads it at once. Read either calls the base read alone or passes it a
' source collection, which is built on first use and kept in a field for later reads.
' PersonalExtraCharge looks up rows in the SalaryPersonalExtraCharges table of Ds, so that table
' must be present when it is called.
Imports System.Data
Imports DalriVan
Public Class SalaryPersonalUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements DalriVan.ISalaryPersonal

    Dim colDependedSources As Collection
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim objReturn As New SalaryPersonalUIO()
        With objReturn
            ' The OID on the right is this instance's own OID, because the method has no parameter
            ' with that name.
            .OID = OID
            ' Every occurrence of the first code is replaced by the second, and an OIDR that lacks
            ' it passes through unchanged.
            .OIDR = OIDR.Replace("O0400100", "O0001401")
        End With
        objReturn.Read(boolWithoutDependedSources)
        Return objReturn
    End Function

    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        If boolWithoutDependedSources Then
            Return MyBase.Read(False)
        Else
            ' The collection is built only once, and each later read reuses the same one.
            If colDependedSources Is Nothing Then colDependedSources = PrepareDependedSources()
            Dim objReturn As DalriVan.BOResult = MyBase.Read(colDependedSources)
            If objReturn.ErrCode = 0 Then

            End If
            Return objReturn
        End If
    End Function

    Private Function PrepareDependedSources() As Collection
        Dim objReturn As New Collection()

        Dim objSource As New DalriVan.BCSource()
        With objSource
            .Table = "SalaryPersonalExtraCharges"
            .StProcedure = "GetPersonalExtraCharges OIDR"
            .NotCreateRelation = True
            .NotCreateConstraint = True
        End With
        objReturn.Add(objSource)

        With objSource
            .Table = "SalaryPersonalExtraChargesRows"
            .StProcedure = "GetPersonalExtraChargesRows OIDR"
            .NotCreateRelation = True
            .NotCreateConstraint = True
        End With
        objReturn.Add(objSource)
        Return objReturn
    End Function

    ''' <summary>
    ''' Returns BCProperty True only when the dialog closes with OK and the charges are saved; a
    ''' cancel leaves ErrCode 0, a failed save reports its error.
    ''' </summary>
    Public Function PersonalExtraCharge(Optional ByVal PersonalExtraChargeGUID As String = "") As DalriVan.BOResultCommon Implements DalriVan.ISalaryPersonal.PersonalExtraCharge
        Dim objBOResultCommon As BOResultCommon = New BOResultCommon()
        With objBOResultCommon
            ' These defaults are what a cancelled dialog returns: no change and no error.
            .BCProperty = False
            .ErrCode = 0
            .ErrDescription = String.Empty
        End With

        Dim objRow As DataRow = Nothing
        ' An empty GUID, or one that matches no row, leaves objRow as Nothing. If several rows
        ' share the GUID, the first one is used.
        If PersonalExtraChargeGUID.Length > 0 Then
            objRow = (From objRowResult As DataRow In Ds.Tables("SalaryPersonalExtraCharges").Rows.Cast(Of DataRow)() Where objRowResult("GUID").ToString() = PersonalExtraChargeGUID).FirstOrDefault
        End If

        Dim objForm As SalaryPersonalExtraChargeView = New SalaryPersonalExtraChargeView()
        objForm.ParentRow = Row
        objForm.Row = objRow
        objForm.TableSource = Ds.Tables("SalaryPersonalExtraCharges")
        objForm.BCObjectUIO = Me
        ' The dialog is modal and owned by the active MDI form, and any result other than OK skips
        ' the save.
        If objForm.ShowDialog(MDIParent.ActiveForm) = Windows.Forms.DialogResult.OK Then
            ' The accepted row is saved here: the card reads its list back from the database.
            Dim objSaved As BOResult = Save()
            objBOResultCommon.ErrCode = objSaved.ErrCode
            objBOResultCommon.ErrDescription = objSaved.ErrDescription
            ' For example, a save that returns ErrCode 5 copies 5 and its description and sets
            ' BCProperty to False.
            objBOResultCommon.BCProperty = (objSaved.ErrCode = 0)
        End If
        Return objBOResultCommon
    End Function

End Class
