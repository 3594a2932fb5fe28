''' <summary>
''' Drives each job of the library's Common class once and prints what came back.
''' </summary>
Module Program

    ''' <summary>
    ''' Makes a business object with the columns Id, Name and Amount, holding one row of values if given.
    ''' </summary>
    Private Function MakeBo(ByVal ParamArray values() As Object) As BusinessLayer
        Dim bo As New BusinessLayer()
        For Each colName As String In {"Id", "Name", "Amount"}
            bo.CurrentDataTable.Columns.Add(colName)
        Next
        ' With no values the table gets its columns but no rows, so RowText on that object would
        ' fail, because CurrentRow indexes row 0.
        If values.Length > 0 Then bo.CurrentDataTable.Rows.Add(values)
        Return bo
    End Function

    Private Function RowText(ByVal bo As BusinessLayer) As String
        ' This shows the row at the current position, which BusinessLayer.Add moves to the newest
        ' row.
        Return "[" & String.Join(", ", bo.CurrentRow.ItemArray) & "]"
    End Function

    Sub Main()
        Dim source = MakeBo("2", "Paper", "12.50")
        Dim dest = MakeBo("1", "Pens", "3.00")
        Console.WriteLine("source row: " & RowText(source) & ", destination row: " & RowText(dest))

        ' The form's Add forwards to PrimaryBusinessObject, so any record the form adds goes into
        ' dest.
        Using form As New BaseForm With {.PrimaryBusinessObject = dest}
            Common.CopyToFormFields(source, dest, form, {"Id"})
        End Using
        ' Count includes the original row, while RowText shows only the current row.
        Console.WriteLine("CopyToFormFields: destination now holds " & dest.Count & " records, new record " & RowText(dest))

        Common.CopyBoFields(source, dest, Nothing, {"Id"})
        Console.WriteLine("CopyBoFields, all but Id: " & RowText(dest))
        Common.CopyBoFields(source, dest, {"Id"}, {})
        Console.WriteLine("CopyBoFields, listing Id: " & RowText(dest))

        Console.WriteLine("GetResourceContent(""Hello.txt""): " & Common.GetResourceContent("Hello.txt").TrimEnd())
        If Common.GetResourceContent("Missing.txt") Is Nothing Then
            Console.WriteLine("GetResourceContent(""Missing.txt""): nothing found")
        End If

        Common.ShowHelp(HelpNavigator.TopicId, HelpId.Settings)
        ' Unless it was reassigned, HelpPath is the executable's own path with its extension
        ' changed to .chm.
        Console.WriteLine("ShowHelp(TopicId, Settings) done; AppSettings.HelpPath: " & AppSettings.HelpPath)

        Using dialog As New SaveFileDialog With {.Filter = Common.ExportText}
            Console.WriteLine("SaveFileDialog.Filter: " & dialog.Filter)
        End Using
        Console.WriteLine("CapitalText: " & Common.CapitalText)
        ' The enum member's name finds its field by reflection, and the EnumDisplayValueAttribute
        ' on that field supplies the text.
        Dim display = CType(Attribute.GetCustomAttribute(GetType(FileType).GetField(FileType.Other.ToString()), GetType(EnumDisplayValueAttribute)), EnumDisplayValueAttribute)
        Console.WriteLine("FileType.Other displays as: " & display.DisplayValue)
    End Sub

End Module
