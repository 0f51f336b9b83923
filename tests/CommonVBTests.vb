Imports System.Windows.Forms
Imports Xunit
Imports CommonVB
Imports CommonVB.CommonFunc

''' <summary>Rules of the shared library that the jobs rest on.</summary>
Public Class CommonVBTests

    Private Shared Function Sorted(ByVal column As Integer, ByVal kind As ListViewItemComparer.enmSortItem, ByVal order As SortOrder, ParamArray cells() As String) As String()
        ' Rows as frmDispLog / frmHome fill them: the value under test in the given column.
        Using lv As New ListView
            lv.CreateControl()
            For Each cell As String In cells
                lv.Items.Add(New ListViewItem(New String() {"x", cell}))
            Next
            ' Assigning the sorter sorts at once, as the column-click handlers rely on.
            lv.ListViewItemSorter = New ListViewItemComparer(column, order, kind)
            Return lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(column).Text).ToArray
        End Using
    End Function

    <Fact>
    Public Sub ListsSortDatesAsDatesAndNumbersAsNumbers()
        Assert.Equal({"2026/12/09 08:00:00", "2026/12/10 07:00:00", "2026/12/10 10:00:00"},
                     Sorted(1, ListViewItemComparer.enmSortItem.FullDate, SortOrder.Ascending, "2026/12/10 10:00:00", "2026/12/09 08:00:00", "2026/12/10 07:00:00"))
        Assert.Equal({"1,024", "20", "3"},
                     Sorted(1, ListViewItemComparer.enmSortItem.Size, SortOrder.Descending, "3", "1,024", "20"))
        ' Numeric columns that hold text fall back to text order.
        Assert.Equal({"abc", "abd", "b"},
                     Sorted(1, ListViewItemComparer.enmSortItem.GGFSNumeric, SortOrder.Ascending, "b", "abd", "abc"))
    End Sub

    <Fact>
    Public Sub PathsSizesAndPassphrasesKeepTheirForm()
        Assert.Equal("E:\bk\", AddFolderSlash("E:\bk"))
        Assert.Equal("E:\bk\", AddFolderSlash("E:\bk\\"))
        Assert.Equal({"1.50 GB", "0.50 GB"}, CnvUnit(enmCalUnitType.ectGB, 1610612736L, 536870912L))
        Assert.Equal({"512 バイト", "1.50 MB"}, CnvUnit(enmCalUnitType.Byte, 512L, 1572864L))
        Dim stored As String = DoEncryptPassphrase("秘密|pass")
        Assert.DoesNotContain("|", stored)
        Assert.Equal("秘密|pass", DoDecryptPassphrase(stored))
        Assert.True(ChallengePassphrase(stored, "秘密|pass"))
        Assert.False(ChallengePassphrase(stored, "秘密"))
        Assert.Equal("", DoDecryptPassphrase(DoEncryptPassphrase("")))
    End Sub
End Class
