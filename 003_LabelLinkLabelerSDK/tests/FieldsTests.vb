''' <summary>
''' Tests the DSPreFields data set and ILabeler.LabelTemplateFile. Fill turns a template's
''' transaction fields, then its item fields, into Fields rows and drops the rows already there.
''' IsSelected and Formula look a field up by name in Fields and FormulaList. A template hands out
''' its two field lists through its Boolean indexer and writes its stream out with ExportFile.
''' </summary>
Public Class FieldsTests

    Private Shared Function Template(ByVal stream As IO.Stream) As ILabeler.LabelTemplateFile
        Return New ILabeler.LabelTemplateFile(Guid.NewGuid(), "Shipping", stream, _
            {New ILabeler.Field("OrderNo", 20, "number"), New ILabeler.Field("Shipped", 10, " Date ")}, _
            {New ILabeler.Field("Sku", 30, "text")}, "A shipping label", 1, False, ".lbl")
    End Function

    <Fact>
    Public Sub FillListsTheTransactionFieldsThenTheItemFields()
        Dim data As New DSPreFields()
        ' This row is left over from before, and it is missing from the list that Fill leaves.
        data.Fields.AddFieldsRow("Old", False, "Old", 5, "", "Any", False)
        data.Fields.Fill(Template(Nothing))

        Dim rows = data.Fields.Select("", "", DataViewRowState.CurrentRows).Cast(Of DSPreFields.FieldsRow)() _
            .Select(Function(r) String.Join("|", r.Name, r.IsItem, r.FormulaName, r.MaxLength, r.Type, r.DefaultValue, r.IsRequired, r.IsSelected))
        ' The raw types "number", " Date " and "text" come out as Number, Date and Any. Each gets
        ' its own default: 0, a zero Date, and an empty string.
        Assert.Equal({"OrderNo|False|OrderNo|20|Number|0|True|True", _
                      "Shipped|False|Shipped|10|Date|" & CStr(New Date) & "|True|True", _
                      "Sku|True|Sku|30|Any||True|True"}, rows)

        data.Fields.Fill(Nothing)
        Assert.Empty(data.Fields.Select())
    End Sub

    <Fact>
    Public Sub IsSelectedAndFormulaReadTheirLists()
        Dim data As New DSPreFields()
        data.Fields.AddFieldsRow("Sku", True, "Sku", 30, "", "Any", False)
        Dim total As DSPreFields.FieldsRow = data.Fields.AddFieldsRow("Total", False, "Total", 10, "0", "Number", True)
        data.FormulaList.AddFormulaListRow("Total", False, "Sum(Price)", "Number")

        ' IsSelected gives the row's IsSelected column, and False for a name that has no row.
        Assert.False(data.Fields.IsSelected("Sku"))
        Assert.True(data.Fields.IsSelected("Total"))
        Assert.False(data.Fields.IsSelected("Missing"))
        Assert.Equal("Sum(Price)", total.Formula)
        ' A field with no FormulaList row gives an empty formula rather than Nothing.
        Assert.Equal(String.Empty, data.Fields.FindByName("Sku").Formula)
    End Sub

    <Fact>
    Public Sub ATemplateGivesItsFieldListsAndExportsItsStream()
        Dim shipping As ILabeler.LabelTemplateFile = Template(New IO.MemoryStream({1, 2, 3}))
        Assert.Equal({"OrderNo", "Shipped"}, shipping(True).Select(Function(f) f.Name))
        Assert.Equal({"Sku"}, shipping(False).Select(Function(f) f.Name))
        ' When both field lists are Nothing, the indexer still gives empty lists.
        Dim empty As New ILabeler.LabelTemplateFile(Guid.Empty, "Empty", Nothing, Nothing, Nothing, "", 1, False, ".lbl")
        Assert.Empty(empty(True))
        Assert.Empty(empty(False))

        Dim path As String = IO.Path.GetTempFileName()
        shipping.ExportFile(path)
        Assert.Equal(New Byte() {1, 2, 3}, IO.File.ReadAllBytes(path))
        ' A second export writes the whole template again.
        shipping.ExportFile(path)
        Assert.Equal(New Byte() {1, 2, 3}, IO.File.ReadAllBytes(path))
        IO.File.Delete(path)
    End Sub
End Class
