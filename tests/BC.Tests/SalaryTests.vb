Imports Xunit
Imports System.Windows.Forms

''' <summary>SalaryUI's salary data objects as the employee card uses them (its UIOs and the extra-charge row view).</summary>
Public Class SalaryTests

    ''' <summary>The extra-charge row view on an employee's salary data, as SalaryPersonalUIO.PersonalExtraCharge fills it.</summary>
    Private Shared Function OpenRowView(ByVal Salary As BCSystem2007.BCObjectUIO) As SalaryUI.SalaryPersonalExtraChargeRowView
        Dim View As New SalaryUI.SalaryPersonalExtraChargeRowView With {.ParentRow = Salary.Row, .BCObjectUIO = Salary,
            .TableSource = Salary.Ds.Tables("SalaryPersonalExtraCharges"), .ValueCaption = "Koeficientas", .UserPreview = Salary.Preview}
        View.Show()
        Return View
    End Function

    <Fact>
    Public Sub NewExtraChargeRowClosesTheOpenOneAndIsSaved()
        Dim Salary As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0400100").GetBCObject("O0400100401")
        Using View As SalaryUI.SalaryPersonalExtraChargeRowView = OpenRowView(Salary)
            CType(View.Controls("txtValue"), BCBaseViews.BCTextBoxWithLabel).TextBox.Text = "1.5"
            CType(View.Controls("btnSave"), Button).PerformClick()
        End Using
        Assert.Equal(0, Salary.Save().ErrCode)
        Dim Charges As DataTable = LoggedIn.GetObjectUI("O0400100").GetBCObject("O0400100401").Ds.Tables("SalaryPersonalExtraCharges")
        Dim FirstDay As Date = DalriVan.Extensions.ToFirstDateOfMounth(Today)
        Assert.Equal(FirstDay.AddDays(-1), CDate(Charges.Select("GUID = '40100000-0000-0000-0000-000000000001'")(0)("DateTo")).Date)
        Dim Added As DataRow = Charges.Select("DateTo IS NULL")(0)
        Assert.Equal(1.5D, CDec(Added("ExtraPayValue")))
        Assert.Equal(FirstDay, CDate(Added("DateFrom")).Date)
    End Sub

    ''' <summary>Jurgis Jurgaitis (703): PersonalExtraCharge shows the window modally, as the employee card calls it.</summary>
    <Fact>
    Public Sub ExtraChargeIsSavedThroughTheSalaryWindowForASeededEmployee()
        Dim Answer As New Timer With {.Interval = 300, .Enabled = True}
        AddHandler Answer.Tick, Sub()
                                    Dim Dlg = Application.OpenForms.OfType(Of SalaryUI.SalaryPersonalExtraChargeRowView).FirstOrDefault(Function(f) f.Visible)
                                    If Dlg Is Nothing Then Exit Sub
                                    Answer.Stop()
                                    Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtValue").TextBox.Text = "1.3"
                                    Find(Of Button)(Dlg, "btnSave").PerformClick()
                                End Sub
        Dim Saved As DalriVan.BOResultCommon = CType(LoggedIn.GetObjectUIO("O0400100703"), DalriVan.ISalaryPersonal).PersonalExtraCharge()
        Answer.Dispose()
        Assert.True(Saved.BCProperty, Saved.ErrDescription)
        Dim Charges As DataTable = LoggedIn.GetObjectUI("O0400100").GetBCObject("O0400100703").Ds.Tables("SalaryPersonalExtraCharges")
        Assert.Equal(1.3D, CDec(Charges.Rows.Cast(Of DataRow).Single()("ExtraPayValue")))
    End Sub

    <Fact>
    Public Sub CancelledRowChangesNothingAndAChargeIsDeletedByItsGuid()
        Dim Salary As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0400100").GetBCObject("O0400100402")
        Using View As SalaryUI.SalaryPersonalExtraChargeRowView = OpenRowView(Salary)
            CType(View.Controls("btnCancel"), Button).PerformClick()
        End Using
        Assert.Null(Salary.Ds.Tables("SalaryPersonalExtraCharges").GetChanges())
        Assert.Equal(0, Salary.Methods("DeletePersonalExtraCharge", "40200000-0000-0000-0000-000000000002").ErrCode)
        Assert.Empty(LoggedIn.GetObjectUI("O0400100").GetBCObject("O0400100402").Ds.Tables("SalaryPersonalExtraCharges").Rows)
    End Sub

    <Fact>
    Public Sub SalaryCodesShowTheirKindAndCardsReadTheEmployee()
        Dim Codes As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0400400")
        Dim List As DataTable = Codes.GetBCObjectList("").Table
        Assert.Equal({"SalaryCodeIncome", "SalaryCodeTax", "SalaryCodeTax", "SalaryCodePayment"}, From Row As DataRow In List.Rows Select Codes.GetIconKey(Row).Icon)
        Assert.True(CType(Codes, DalriVan.IAsyncGetObjectListParameters).GetBCObjectListParemeters("", List.Rows(0)).IsNotBrowsable)
        Assert.Equal("01 Darbo užmokestis", Codes.GetBCObject("O04004001").Preview)
        Assert.Equal("Algirdas Algaitis", LoggedIn.GetObjectUI("O0400300").GetBCObject("O0400300401").Preview)
    End Sub

End Class
