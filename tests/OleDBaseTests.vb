''' <summary>
''' Exercises clsDatabase.OleDBase directly, each test opening a fresh file through Engine and
''' checking what the calls return or fill. Execute runs statements one by one, and Answering
''' catches the error box a failing statement raises. The reading methods skip null and empty
''' values, sort rows and stripe them, write tab-separated text, or hand back an empty DataSet on
''' error.
''' </summary>
Public Class OleDBaseTests
    <Fact>
    Sub ExecuteCarriesOnPastAFailureAndIsTrueOnlyWhenAllCommit()
        Dim Base = Engine(NewDatabase("create table T (N integer)"))
        Assert.True(Base.Execute("insert into T values (1); insert into T values (2);"))
        ' Statement 3 commits, 4 fails on the missing table and raises one box, and 5 still runs,
        ' so T ends with 1, 2, 3 and 5, four rows in all, and Execute returns False.
        Dim Messages = Answering(Sub() Assert.False(Base.Execute("insert into T values (3); insert into Nowhere values (4); insert into T values (5)")))
        Assert.Single(Messages)
        Assert.Equal(4, Base.EnumerateRecord("T"))
    End Sub

    <Fact>
    Sub OneFieldsNonEmptyValues()
        Dim Base = Engine(NewDatabase("create table T (Name text); insert into T values ('a'); insert into T values (null); insert into T values (''); insert into T values ('b')"))
        ' Null and empty values are skipped, so "a" and "b" are all that is left of four rows.
        Assert.Equal({"a", "b"}, Base.Carregar_Valor("Name", "select Name from T").Cast(Of String)())
        ' With no row matching, the result is a single empty string rather than an empty list.
        Assert.Equal({""}, Base.Carregar_Valor("Name", "select Name from T where Name = 'z'").Cast(Of String)())
        Dim List As New ListBox
        Assert.True(Base.ToListbox(List, "Name", "select Name from T"))
        Assert.Equal({"a", "b"}, List.Items.Cast(Of String)())
        Dim Combo As New ComboBox
        Assert.True(Base.ToCombobox(Combo, "Name", "select Name from T"))
        Assert.Equal({"a", "b"}, Combo.Items.Cast(Of String)())
        ' The combo box also shows its first value as its text.
        Assert.Equal("a", Combo.Text)
    End Sub

    <Fact>
    Sub ToListViewSortsThenStripesTheRows()
        Dim Base = Engine(NewDatabase("create table T (Name text, Qty integer); insert into T values ('z', 3); insert into T values ('x', 1); insert into T values ('y', 2)"))
        Dim View As New ListView
        Using Host As New Form
            Host.Controls.Add(View)
            Host.Show()
            Assert.True(Base.ToListView(View, "select * from T"))
            Assert.Equal({"Name", "Qty"}, View.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text))
            ' Rows come back sorted by the first column, x y z, though they were inserted as z x
            ' y.
            Assert.Equal({"x", "y", "z"}, View.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
            Assert.Equal("2", View.Items(1).SubItems(1).Text)
            ' Stripes alternate from White on the first row, after sorting.
            Assert.Equal({Color.White, Color.LightBlue, Color.White}, View.Items.Cast(Of ListViewItem)().Select(Function(i) i.BackColor))
        End Using
    End Sub

    <Fact>
    Sub ToTextBoxWritesAHeaderABlankLineAndTabbedRows()
        Dim Base = Engine(NewDatabase("create table T (Name text, Qty integer); insert into T values ('x', 1); insert into T values (null, null)"))
        Dim Box As New TextBox
        Assert.True(Base.ToTextBox(Box, "select * from T"))
        ' A header line and a blank line come first; each value is followed by a tab, each row
        ' ends with CRLF, and nulls are written as one space.
        Assert.Equal("Name" & vbTab & "Qty" & vbTab & vbCrLf & vbCrLf & "x" & vbTab & "1" & vbTab & vbCrLf & " " & vbTab & " " & vbTab & vbCrLf, Box.Text)
    End Sub

    <Fact>
    Sub ToDataSetFillsTheRowsAndLetsNoErrorEscape()
        Dim Base = Engine(NewDatabase("create table T (N integer); insert into T values (1)"))
        Assert.Equal(1, Base.ToDataSet("select * from T").Tables(0).Rows.Count)
        ' A query on a missing table yields a DataSet with no tables instead of raising an error.
        Assert.Empty(Base.ToDataSet("select * from Nowhere").Tables)
    End Sub

    <Fact>
    Sub EnumerateRecordCountsRowsAndGivesZeroForAMissingTable()
        Dim Base = Engine(NewDatabase("create table [Order Items] (N integer); insert into [Order Items] values (1); insert into [Order Items] values (2)"))
        ' The name is passed without brackets even though it contains a space; a missing table
        ' counts as 0.
        Assert.Equal(2, Base.EnumerateRecord("Order Items"))
        Assert.Equal(0, Base.EnumerateRecord("Nowhere"))
    End Sub
End Class
