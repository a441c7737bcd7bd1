<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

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
            f.cboDatabase.SelectedIndex = 1
            Assert.Same(f.tbAccess2007, Assert.Single(f.TabConDB.TabPages.Cast(Of TabPage)))
            Assert.Empty(f.trvTables.Nodes)
        End Using
    End Sub
End Class
