''' <summary>
''' Tests the jobs of Common through the framework's business objects and form.
''' </summary>
Public Class CommonTests

    ''' <summary>
    ''' Makes a business object with the columns Id, Name and Amount, holding one row of values if given.
    ''' </summary>
    Private Shared Function MakeBo(ByVal ParamArray values() As Object) As BusinessLayer
        Dim bo As New BusinessLayer()
        For Each colName As String In {"Id", "Name", "Amount"}
            bo.CurrentDataTable.Columns.Add(colName)
        Next
        If values.Length > 0 Then bo.CurrentDataTable.Rows.Add(values)
        Return bo
    End Function

    Private Shared Function RowText(ByVal bo As BusinessLayer) As String
        Return String.Join("|", bo.CurrentRow.ItemArray)
    End Function

    <Fact>
    Public Sub CopyBoFieldsCopiesAllButExcludedColumns()
        Dim dest = MakeBo("1", "old", "0")
        ' "ID" excludes "Id"
        Common.CopyBoFields(MakeBo("2", "new", "5"), dest, Nothing, {"ID"})
        Assert.Equal("1|new|5", RowText(dest))
        ' a source with no rows leaves the dest as it was
        Common.CopyBoFields(MakeBo(), dest, Nothing, {})
        Assert.Equal("1|new|5", RowText(dest))
    End Sub

    <Fact>
    Public Sub CopyBoFieldsCopiesOnlyListedColumns()
        Dim dest = MakeBo("1", "old", "0")
        Common.CopyBoFields(MakeBo("2", "new", "5"), dest, {"Amount"}, {})
        Assert.Equal("1|old|5", RowText(dest))
    End Sub

    <Fact>
    Public Sub CopyToFormFieldsAddsNewRecord()
        Dim dest = MakeBo("1", "old", "0")
        Using form As New BaseForm With {.PrimaryBusinessObject = dest}
            Common.CopyToFormFields(MakeBo("2", "new", "5"), dest, form, {"Id"})
        End Using
        Assert.Equal(2, dest.Count)
        Assert.Equal("||", RowText(dest))
    End Sub

    <Fact>
    Public Sub ShowHelpRuns()
        Common.ShowHelp(HelpNavigator.TopicId, HelpId.Settings)
    End Sub

    <Fact>
    Public Sub GetResourceContentReadsEmbeddedText()
        Dim testAssembly = GetType(CommonTests).Assembly
        Assert.Equal("Hello from the tests", Common.GetResourceContent("Sample.txt", testAssembly).TrimEnd())
        Assert.Null(Common.GetResourceContent("Missing.txt", testAssembly))
    End Sub

End Class
