Imports System.Reflection
Imports Xunit
Imports EvvoLin
Imports Microsoft.Tools.Graphs.Bars

Public Class GraphTests

    ''' <summary>
    ''' Age at first child, in the one-row table Graph.AgeAtFirstChild counts into (M0..M19, F0..F19):
    ''' in Percent mode each bar is its count's share of all parents, empty ranges draw as 0.09, and
    ''' the graph is drawn at the picture box's size.
    ''' </summary>
    <Fact>
    Public Sub AgeAtFirstChildGraphDrawsSharesOfAllParents()
        Dim dt As New DataTable
        For i As Integer = 0 To 19
            dt.Columns.Add("M" & i, GetType(Short))
            dt.Columns.Add("F" & i, GetType(Short))
        Next
        Dim dr As DataRow = dt.NewRow
        For Each c As DataColumn In dt.Columns
            dr(c) = 0
        Next
        dr("M5") = 3 ' three fathers aged 25-29
        dr("F4") = 1 ' one mother aged 20-24
        dt.Rows.Add(dr)

        Using f As New frmStatisticsPreview(Options.Graph_AgeAtFirstChild, dt, "Age at first child")
            Dim pic As PictureBox = CType(f.Controls.Find("lblGraph", True)(0), PictureBox)
            CType(f.Controls.Find("optAmount", True)(0), RadioButton).Checked = False
            CType(f.Controls.Find("optPercent", True)(0), RadioButton).Checked = True

            Assert.Equal(pic.Size, pic.Image.Size)
            Dim graph As BarGraph = CType(GetType(frmStatisticsPreview).GetField("currentGraph", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), BarGraph)
            Dim slices As BarSliceCollection = graph.BarSliceCollection
            ' Each range adds the male slice, then the female slice that carries the label.
            Assert.Equal(40, slices.Count)
            Assert.Equal(75.0F, slices(10).Value)
            Assert.Equal(25.0F, slices(9).Value)
            Assert.Equal(0.09F, slices(0).Value)
            Assert.Equal("25-29", slices(11).Text)
            Assert.Equal("", slices(10).Text)
        End Using
    End Sub

End Class
