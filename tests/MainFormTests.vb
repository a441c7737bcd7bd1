<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' These tests need no database and check only the window's own state; test parallelization is
''' disabled for the whole assembly, since Answering scans every open form and would also answer
''' boxes raised by another test.
''' </summary>
Public Class MainFormTests
    <Fact>
    Sub StartShowsOnlyTheAccess2003Tab()
        Using f As New MainForm
            f.Show()
            Assert.Equal("Consultas em Banco de dados Access", f.Text)
            Assert.Equal("Access 2003", f.cboDatabase.Text)
            Assert.Same(f.tbAccess2003, Assert.Single(f.TabConDB.TabPages.Cast(Of TabPage)))
        End Using
    End Sub

    <Fact>
    Sub ChoosingAccess2007ShowsOnlyItsTabAndClearsTheTree()
        Using f As New MainForm
            f.Show()
            f.trvTables.Nodes.Add("Old")
            ' Index 1 is Access 2007; switching format also empties the tree left by a previous
            ' database.
            f.cboDatabase.SelectedIndex = 1
            Assert.Same(f.tbAccess2007, Assert.Single(f.TabConDB.TabPages.Cast(Of TabPage)))
            Assert.Empty(f.trvTables.Nodes)
        End Using
    End Sub

    <Fact>
    Sub SelectingATableMarksItRedAndTheOthersBlack()
        Using f As New MainForm
            f.Show()
            f.trvTables.Nodes.Add("A").Nodes.Add("Id (Int64)")
            f.trvTables.Nodes.Add("B")
            f.trvTables.SelectedNode = f.trvTables.Nodes(0)
            f.trvTables.SelectedNode = f.trvTables.Nodes(1)
            ' The last selection is a field under A, yet A stays black and B red: selecting a
            ' field leaves the table colours as they were.
            f.trvTables.SelectedNode = f.trvTables.Nodes(0).Nodes(0)
            Assert.Equal(Color.Black, f.trvTables.Nodes(0).ForeColor)
            Assert.Equal(Color.Red, f.trvTables.Nodes(1).ForeColor)
        End Using
    End Sub

    <Fact>
    Sub LimparClearsConsultaAndRecentes()
        Using f As New MainForm
            f.Show()
            f.txtQuery.Text = "Select * from A"
            f.cboRecent.Items.Add("Select * from A")
            f.cboRecent.Text = "Select * from A"
            ' Limpar empties the query box, and the Recentes button empties both the list and its
            ' text.
            f.btnClearQuery.PerformClick()
            f.btnClearRecents.PerformClick()
            Assert.Equal("", f.txtQuery.Text)
            Assert.Equal("", f.cboRecent.Text)
            Assert.Empty(f.cboRecent.Items)
        End Using
    End Sub
End Class
