Imports Xunit
Imports GlacialComponents.Controls

Public Class GlacialListTests

    ' As FRMoptions.PopulateDateFormat fills lstDateFormat and its handlers read the picked row back.
    <Fact>
    Public Sub PopulateGlacialList_FillsRows_AndSelectedRowReadsBack()
        ' The table name and the three column names match the field list passed below, and the row
        ' with id 7 is added second, so it becomes item 1.
        Dim ds As New System.Data.DataSet
        Dim t As System.Data.DataTable = ds.Tables.Add("dateformat")
        t.Columns.Add("id", GetType(Integer))
        t.Columns.Add("dateformat", GetType(String))
        t.Columns.Add("datesample", GetType(String))
        t.Rows.Add(3, "dd/MM/yyyy", "31/12/2001")
        t.Rows.Add(7, "yyyy-MM-dd", "2001-12-31")

        Dim lst As New GlacialList
        ' Three columns give each row three cells: the id in the item's text, and the format and
        ' sample in sub-items 1 and 2.
        lst.Columns.AddRange(New GLColumn() {New GLColumn With {.Name = "colID"}, New GLColumn With {.Name = "colFormat"}, New GLColumn With {.Name = "colSample"}})
        ' "id" is passed as the key column, which the Tag assertion below checks.
        EvvoLin.BusinessRules.populateGlacialList(lst, New String() {"id", "dateformat", "datesample"}, "id", ds, True, False)

        Assert.Equal(2, lst.Items.Count)
        ' Selecting index 1 should leave exactly one selected item, the row whose id is 7.
        lst.Items(1).Selected = True
        Assert.Equal(1, lst.SelectedItems.Count)
        Assert.Equal("7", lst.SelectedItems(0).Text)
        Assert.Equal("yyyy-MM-dd", lst.SelectedItems(0).SubItems(1).Text)
        Assert.Equal("2001-12-31", lst.SelectedItems(0).SubItems(2).Text)
        ' Tag carries the key column's value, which reads back as 7.
        Assert.Equal(7, CInt(lst.SelectedItems(0).Tag))
    End Sub

End Class
