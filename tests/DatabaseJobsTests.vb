''' <summary>
''' Drives the main window end to end against real database files. Each test makes a file with
''' NewDatabase, opens it through Opened or the Abrir button, then clicks buttons and menu items and
''' checks the tree, query box, result tabs, status bar and title. Answering answers the modal boxes
''' a click raises and collects their message texts, so a test can assert that no box or exactly one
''' appeared. Engine reaches the same file directly, to change it behind the window or to count the
''' rows the window committed.
''' </summary>
Public Class DatabaseJobsTests
    ''' <summary>
    ''' Each row pairs a format and password with the connection string the window is expected to
    ''' build, with {0} filled by the file path; the engine ignores passwords, so the same
    ''' passwordless file opens under every row.
    ''' </summary>
    <Theory>
    <InlineData("Access 2003", "", "Provider=Microsoft.Jet.OLEDB.4.0;Password='';User ID=Admin;Data Source='{0}';")>
    <InlineData("Access 2003", "pw", "Provider=Microsoft.Jet.OLEDB.4.0;Password='pw';User ID=Admin;Data Source='{0}';")>
    <InlineData("Access 2007", "", "Provider=Microsoft.ACE.OLEDB.12.0;Data Source='{0}';Persist Security Info=False;")>
    <InlineData("Access 2007", "pw", "Provider=Microsoft.ACE.OLEDB.12.0;Data Source='{0}';Jet OLEDB:Database Password='pw';")>
    Sub OpenListsEachTableWithItsFields(ByVal format As String, ByVal password As String, ByVal connection As String)
        Dim File = NewDatabase("create table Customers (Id integer, Name text)")
        Using Window = Opened(File, format, password)
            Assert.Equal(String.Format(connection, File), Window.txtConnString.Text)
            Dim Table As TreeNode = Assert.Single(Window.trvTables.Nodes)
            Assert.Equal("Customers", Table.Text)
            ' A field node reads as its name and the .NET type the engine reports in parentheses:
            ' integer columns come back as Int64 and text columns as String.
            Assert.Equal({"Id (Int64)", "Name (String)"}, Texts(Table.Nodes))
            ' For example "... (Access 2003: /tmp/x.mdb)" is expected at the end of the title.
            Assert.EndsWith("(" & format & ": " & File & ")", Window.Text)
        End Using
    End Sub

    <Fact>
    Sub OpenWithArquivoEmptyAsksForTheFileFirst()
        Dim File = NewDatabase("create table Customers (Id integer)")
        Using Window As New MainForm
            Window.Show()
            ' The path box is empty, so Abrir first opens a file dialog; Answering types the path
            ' into it and clicks Open, and the chosen path then lands in the Access 2003 box.
            Answering(Sub() Window.btnOpenDbase.PerformClick(), File)
            Assert.Equal(File, Window.txtFileAccess2003.Text)
            Assert.Equal({"Customers"}, Texts(Window.trvTables.Nodes))
        End Using
    End Sub

    <Fact>
    Sub OpenAMissingFileShowsTheEngineErrorAndLeavesTheTreeEmptyAndTheTitleAsItWas()
        Dim Window As MainForm = Nothing
        ' The window is built inside the action so the error box raised while opening is answered
        ' and counted; the closure hands the window out for disposal.
        Dim Messages = Answering(Sub() Window = Opened(IO.Path.Combine(IO.Path.GetTempPath(), "missing.mdb")))
        Using Window
            Assert.NotEqual("", Assert.Single(Messages))
            Assert.Empty(Window.trvTables.Nodes)
            Assert.Equal("Consultas em Banco de dados Access", Window.Text)
        End Using
    End Sub

    <Fact>
    Sub ATableNameWithASpaceGetsItsFieldsAndCanBeQueriedAndSearched()
        Dim Window As MainForm = Nothing
        ' No message may appear: the bracketed name with a space has to survive listing fields,
        ' building the select and searching.
        Assert.Empty(Answering(Sub() Window = Opened(NewDatabase("create table [Order Items] (Id integer, Item text); insert into [Order Items] values (1, 'Pen')"))))
        Using Window
            Dim Table As TreeNode = Window.trvTables.Nodes(0)
            Assert.Equal({"Id (Int64)", "Item (String)"}, Texts(Table.Nodes))
            Window.trvTables.SelectedNode = Table
            Window.mnuSelect.PerformClick()
            Window.btnExecuteQuery.PerformClick()
            Assert.Equal("No. de Registros : 1", Window.Status.Text)
            ' Only Item holds "Pen" (Id is 1), so the search adds one tab beside the one Executar
            ' filled, making 2.
            Answering(Sub() Window.mnuSearch.PerformClick(), "Pen")
            Assert.Equal("Select * from [Order Items] where Item like '%Pen%';", Window.txtQuery.Text)
            Assert.Equal(2, Window.TabResult.TabPages.Count)
        End Using
    End Sub

    <Fact>
    Sub CheckListsATableCreatedSinceOpening()
        Dim File = NewDatabase("create table Customers (Id integer)")
        Using Window = Opened(File)
            ' The table is made through a separate connection after opening, so Check must read
            ' the schema again to list it.
            Engine(File).Execute("create table Later (Code text)")
            Window.btnConnStringCheck.PerformClick()
            Assert.Equal({"Customers", "Later"}, Texts(Window.trvTables.Nodes))
        End Using
    End Sub

    <Fact>
    Sub SelectQueryFromATableOrOneOfItsFields()
        Using Window = Opened(NewDatabase("create table Customers (Id integer, Name text)"))
            Window.trvTables.SelectedNode = Window.trvTables.Nodes(0)
            Window.mnuSelect.PerformClick()
            Assert.Equal("Select Id, Name from Customers", Window.txtQuery.Text)
            Window.txtQuery.Text = ""
            ' Selecting a field node, here Name, still gives the select over the whole table.
            Window.trvTables.SelectedNode = Window.trvTables.Nodes(0).Nodes(1)
            Window.mnuSelect.PerformClick()
            Assert.Equal("Select Id, Name from Customers", Window.txtQuery.Text)
        End Using
    End Sub

    <Fact>
    Sub SearchOpensAResultTabForEachFieldThatMatches()
        ' "Ana" matches Name in row 1 and City in row 2 ("Ananindeua") but no Id, so two tabs
        ' open: Name's query stays in the first box and City's ends in txtQuery.
        Using Window = Opened(NewDatabase("create table Customers (Id integer, Name text, City text); insert into Customers values (1, 'Ana', 'Porto'); insert into Customers values (2, 'Rui', 'Ananindeua')"))
            Window.trvTables.SelectedNode = Window.trvTables.Nodes(0)
            Answering(Sub() Window.mnuSearch.PerformClick(), "Ana")
            Assert.Equal(2, Window.TabResult.TabPages.Count)
            Assert.Equal("Select * from Customers where Name like '%Ana%';", Window.txt1.Text)
            Assert.Equal("Select * from Customers where City like '%Ana%';", Window.txtQuery.Text)
            ' Neither "Lisboa", which no row holds, nor an empty reply adds a tab or changes the
            ' query.
            Answering(Sub() Window.mnuSearch.PerformClick(), "Lisboa")
            Answering(Sub() Window.mnuSearch.PerformClick(), "")
            Assert.Equal(2, Window.TabResult.TabPages.Count)
            Assert.Equal("Select * from Customers where City like '%Ana%';", Window.txtQuery.Text)
        End Using
    End Sub

    <Fact>
    Sub ExecuteSelectFillsResultadoOneThenNewTabsAndJoinsRecentesOnce()
        Using Window = Opened(NewDatabase("create table Customers (Id integer); insert into Customers values (1); insert into Customers values (2)"))
            Window.txtQuery.Text = "Select * from Customers"
            Window.btnExecuteQuery.PerformClick()
            Assert.Equal("Select * from Customers", Window.txt1.Text)
            Assert.Equal("No. de Registros : 2", Window.Status.Text)
            ' A second run opens "Resultado 2" with its own text box and status bar, while
            ' Recentes keeps the repeated query only once.
            Window.btnExecuteQuery.PerformClick()
            Dim Tab = Window.TabResult.SelectedTab
            Assert.Equal("Resultado 2", Tab.Text)
            Assert.Equal("Select * from Customers", Tab.Controls.OfType(Of TextBox)().Single().Text)
            Assert.Equal("No. de Registros : 2", Tab.Controls.OfType(Of StatusBar)().Single().Text)
            Assert.Equal({"Select * from Customers"}, Window.cboRecent.Items.Cast(Of String)())
        End Using
    End Sub

    <Theory>
    <InlineData("Access 2003", "Done")>
    <InlineData("Access 2007", "Concluído !")>
    Sub ExecuteOtherStatementsCommitsEachAndReloadsTheTree(ByVal format As String, ByVal done As String)
        Dim File = NewDatabase("create table Customers (Id integer)")
        Using Window = Opened(File, format)
            Window.txtQuery.Text = "insert into Customers values (1); create table Orders (Id integer)"
            ' Both statements commit and the tree reloads to show Orders; the confirmation text
            ' differs by format.
            Assert.Equal({done}, Answering(Sub() Window.btnExecuteQuery.PerformClick()))
            Assert.Equal({"Customers", "Orders"}, Texts(Window.trvTables.Nodes))
            Window.txtQuery.Text = "insert into Customers values (2); insert into Nowhere values (3)"
            ' The first insert commits before the second fails on the missing table, so Customers
            ' holds 2 rows (1 from before, then 2) and the error box comes last.
            Assert.Equal("Error", Answering(Sub() Window.btnExecuteQuery.PerformClick()).Last())
            Assert.Equal(2, Engine(File).EnumerateRecord("Customers"))
        End Using
    End Sub

    <Fact>
    Sub ResultTabMenuClosesTabsButNeverTheLast()
        Using Window = Opened(NewDatabase("create table Customers (Id integer)"))
            Window.txtQuery.Text = "Select * from Customers"
            ' Four runs leave four tabs: tbPage1 plus three new ones, the last of them selected.
            For Run = 1 To 4
                Window.btnExecuteQuery.PerformClick()
            Next
            Window.mnRClose.PerformClick()
            Assert.Equal(3, Window.TabResult.TabPages.Count)
            Window.TabResult.SelectedTab = Window.tbPage1
            Window.mnRCloseOther.PerformClick()
            Assert.Same(Window.tbPage1, Assert.Single(Window.TabResult.TabPages.Cast(Of TabPage)))
            ' With only tbPage1 left, closing does nothing and one tab remains.
            Window.mnRClose.PerformClick()
            Assert.Single(Window.TabResult.TabPages.Cast(Of TabPage))
        End Using
    End Sub
End Class
