''' <summary>
''' Lets the user open a Microsoft Access file, lists its tables and columns in a tree, and runs SQL
''' typed in or built from that tree. ChooseDb is set from the database combo box, and that one
''' choice picks which connection tab is shown, which OLE DB provider string is built, and which
''' branch every query method takes. Opening a file builds the shared ConnString and calls
''' EnumerateTable to fill trvTables, and the query builders and search read the tree's node text
''' back. Query sends statements through clsDatabase.OleDBase and puts select results in result
''' tabs. Every run query is also added to the recent list.
''' </summary>
Public Class MainForm
    ''' <summary>
    ''' Counts select queries run by Query and supplies the number in each added result tab's name
    ''' and caption.
    ''' </summary>
    Dim i As Int32 = 0
    Public Enum Database As Int32
        Access2003 = 0
        Access2007 = 1
        Outros = 2
    End Enum

    ''' <summary>
    ''' Starts as Access2003, so the form opens on the Access 2003 connection tab.
    ''' </summary>
    Public ChooseDb As Database = Database.Access2003

    ''' <summary>
    ''' Rebuilds the connection tab strip so that it shows only the page for the current ChooseDb,
    ''' or no page for Outros.
    ''' </summary>
    Private Sub OrderTab()
        ' Walks a copy of the pages, so removing a page doesn't change the collection being
        ' enumerated.
        For Each Abat As TabPage In New ArrayList(TabConDB.TabPages)
            TabConDB.TabPages.Remove(Abat)
        Next
        ' Clears the tree, so a schema read over the previous connection is not shown under a
        ' newly chosen engine.
        trvTables.Nodes.Clear()
        With TabConDB.TabPages
            Select Case ChooseDb
                Case Database.Access2003
                    .Add(tbAccess2003)
                Case Database.Access2007
                    .Add(tbAccess2007)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Maps the combo's display text to ChooseDb and then redraws the tabs.
    ''' </summary>
    Private Sub cboDatabase_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDatabase.SelectedIndexChanged
        Select Case cboDatabase.Text
            Case "Access 2003"
                ChooseDb = Database.Access2003
            Case "Access 2007"
                ChooseDb = Database.Access2007
            ' Any other text leaves ChooseDb as it was, but OrderTab still runs and clears the
            ' tree.
            Case Else

        End Select
        OrderTab()
    End Sub

    ''' <summary>
    ''' Shows the tab for the default ChooseDb when the form first appears.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        OrderTab()
    End Sub

    ''' <summary>
    ''' Also called directly, with Nothing arguments, by btnOpenDbase_Click when no path has been
    ''' entered.
    ''' </summary>
    Private Sub btnFileAccess2003_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileAccess2003.Click
        On Error Resume Next
        With New OpenFileDialog
            .Title = "Access 2003 (*.mdb)"
            .Filter = "File Access  (*.mdb)|*.mdb"
            ' A cancelled dialog leaves the path box unchanged, so it can still be empty
            ' afterward.
            If .ShowDialog() = DialogResult.OK Then
                txtFileAccess2003.Text = .FileName
            End If
        End With
    End Sub

    ''' <summary>
    ''' Works the same way as the 2003 picker, but for .accdb files.
    ''' </summary>
    Private Sub btnFileAccess2007_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileAccess2007.Click
        On Error Resume Next
        With New OpenFileDialog
            .Title = "Access 2007 (*.accdb)"
            .Filter = "File Access  (*.accdb)|*.accdb"
            If .ShowDialog() = DialogResult.OK Then
                txtFileAccess2007.Text = .FileName
            End If
        End With
    End Sub

    ''' <summary>
    ''' Builds ConnString for the chosen engine, shows it in txtConnString, and then loads the
    ''' schema into the tree.
    ''' </summary>
    Private Sub btnOpenDbase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDbase.Click
        Select Case ChooseDb
            Case Database.Access2003
                ' An empty path first opens the file picker, and if the user cancels, the string
                ' is still built with an empty Data Source.
                If txtFileAccess2003.Text = "" Then
                    btnFileAccess2003_Click(Nothing, Nothing)
                End If
                ' Jet 4.0 serves .mdb files, and its string always carries User ID=Admin, with the
                ' password in the Password key.
                If txtPassAccess2003.Text = "" Then
                    ConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Password='';User ID=Admin;Data Source='" & txtFileAccess2003.Text & "';"
                Else
                    ConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Password='" & txtPassAccess2003.Text & "';User ID=Admin;Data Source='" & txtFileAccess2003.Text & "';"
                End If
            Case Database.Access2007
                If txtFileAccess2007.Text = "" Then
                    btnFileAccess2007_Click(Nothing, Nothing)
                End If
                ' ACE 12.0 serves .accdb files, and its database password goes in the "Jet
                ' OLEDB:Database Password" key.
                If txtPassAccess2007.Text = "" Then
                    ConnString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source='" & txtFileAccess2007.Text & "';Persist Security Info=False;"
                Else
                    ConnString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source='" & txtFileAccess2007.Text & "';Jet OLEDB:Database Password='" & txtPassAccess2007.Text & "';"
                End If
            ' For Outros the string is empty, which makes EnumerateTable return at once.
            Case Else
                ConnString = ""
        End Select
        ' EnumerateTable's empty check reads this box, not ConnString itself.
        txtConnString.Text = ConnString
        EnumerateTable()
    End Sub

    ''' <summary>
    ''' Fills trvTables with one node per table, each with one child per column, as returned by
    ''' OleDBase.
    ''' </summary>
    Private Sub EnumerateTable()
        On Error Resume Next
        ' Returns with nothing cleared, so an empty connection box leaves the tree as it was.
        If txtConnString.Text = "" Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Dim ndTable As Windows.Forms.TreeNode
        trvTables.Nodes.Clear()
        ' A file that can't be opened (missing, or a wrong password) shows the engine's error and
        ' leaves the tree empty and the title as it was.
        Dim cn As New System.Data.OleDb.OleDbConnection(ConnString)
        ' The connection is opened only as a test and closed again, and OleDBase does the real
        ' reads.
        cn.Open()
        ' With On Error Resume Next in force, a failed Open sets Err, and the cursor is reset
        ' before leaving.
        If Err.Number <> 0 Then
            MsgBox(Err.Description)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        cn.Close()
        Select Case ChooseDb
            Case Database.Access2003
                ' Both engine branches are the same apart from the label in the title.
                Dim Base As New clsDatabase.OleDBase(ConnString)
                For Each Tabla As String In Base.EnumerateTables
                    ndTable = trvTables.Nodes.Add(Tabla)
                    ' A table name with a space is bracketed before its fields are asked for:
                    ' "Order Details" becomes "[Order Details]", while "Orders" is passed as it
                    ' is.
                    For Each Column As String In Base.EnumerateFields(IIf(Tabla.Contains(" "), "[" & Tabla & "]", Tabla))
                        ndTable.Nodes.Add(Column)
                    Next
                Next
                ' The title carries the engine and file path, so the user can see which file the
                ' tree belongs to.
                Text = "Consulta Banco de dados 1.0 (Access 2003: " & txtFileAccess2003.Text & ")"
            Case Database.Access2007
                Dim Base As New clsDatabase.OleDBase(ConnString)
                For Each Tabla As String In Base.EnumerateTables
                    ndTable = trvTables.Nodes.Add(Tabla)
                    For Each Column As String In Base.EnumerateFields(IIf(Tabla.Contains(" "), "[" & Tabla & "]", Tabla))
                        ndTable.Nodes.Add(Column)
                    Next
                Next
                Text = "Consulta Banco de dados 1.0 (Access 2007: " & txtFileAccess2007.Text & ")"
            Case Else
                trvTables.Nodes.Clear()
        End Select
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reloads the schema using ConnString.
    ''' </summary>
    Private Sub btnConnStringCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnStringCheck.Click
        EnumerateTable()
    End Sub

    ''' <summary>
    ''' Builds "Select f1, f2, … from table" over every column of the selected table, or of the
    ''' parent table when a column node is selected.
    ''' </summary>
    Private Function cmdSelect() As String
        On Error Resume Next
        Dim strReturn As String
        Dim ndTableField As Windows.Forms.TreeNode
        strReturn = "Select "
        ' Level 0 is a table node, and any deeper node is a column whose parent is the table.
        If trvTables.SelectedNode.Level = 0 Then
            For Each ndTableField In Me.trvTables.SelectedNode.Nodes
                strReturn &= Splitx(ndTableField.Text) & ", "
            Next
            ' Left(…, Len-2) drops the trailing ", ". For example, columns "Id (Long Integer)" and
            ' "Total (Currency)" under Orders give "Select Id, Total from Orders".
            If Not Me.trvTables.SelectedNode.Text.Contains(" ") Then
                strReturn = Microsoft.VisualBasic.Left(strReturn, Len(strReturn) - 2) & " from " & Me.trvTables.SelectedNode.Text
            Else
                strReturn = Microsoft.VisualBasic.Left(strReturn, Len(strReturn) - 2) & " from [" & Me.trvTables.SelectedNode.Text & "]"
            End If
        Else
            ' Selecting a column still selects all the columns of its table, not just that one.
            For Each ndTableField In Me.trvTables.SelectedNode.Parent.Nodes
                strReturn &= Splitx(ndTableField.Text) & ", "
            Next
            If Not Me.trvTables.SelectedNode.Parent.Text.Contains(" ") Then
                strReturn = Microsoft.VisualBasic.Left(strReturn, Len(strReturn) - 2) & " from " & Me.trvTables.SelectedNode.Parent.Text
            Else
                strReturn = Microsoft.VisualBasic.Left(strReturn, Len(strReturn) - 2) & " from [" & Me.trvTables.SelectedNode.Parent.Text & "]"
            End If
        End If
        Return strReturn
    End Function

    ''' <summary>
    ''' Splits a column node's text such as "Total (Currency)" at the first "(".
    ''' </summary>
    Private Function Splitx(ByVal value As String, Optional ByVal isName As Boolean = True) As String
        On Error Resume Next
        Dim NameParts() As String
        Dim TypeParts() As String
        ' With isName True, the part before "(" is trimmed, so "Total (Currency)" gives "Total".
        If isName Then
            NameParts = value.Split("("c)
            Splitx = NameParts(0).Trim
        Else
            ' With isName False, the part after "(" is taken with ")" stripped and some type names
            ' mapped, so "Total (Currency)" gives "Double" and "Name (Text)" gives "String".
            TypeParts = value.Split("("c)
            Splitx = TypeParts(1).Replace(")", "").Replace("Long Integer", "Double").Replace("Single", "Double").Replace("Currency", "Double").Replace("Text", "String")
        End If
        Return Splitx
    End Function

    ''' <summary>
    ''' Puts the generated select in the query box and focuses it, without running it.
    ''' </summary>
    Private Sub mnuSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelect.Click
        txtQuery.Text = Me.cmdSelect
        txtQuery.Select()
    End Sub

    ''' <summary>
    ''' Searches every column of the selected table for a substring and runs a select for each
    ''' column that has a match. It works only when a table node is selected.
    ''' </summary>
    Private Sub mnuSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSearch.Click
        On Error Resume Next
        If trvTables.SelectedNode.Level = 0 Then
            Dim strFind As String
            strFind = InputBox("Value to find", "Search Record")
            If strFind = "" Then Exit Sub
            ' Single quotes are doubled so the value can sit inside the quoted LIKE literal; for
            ' example, O'Neil becomes O''Neil.
            strFind = strFind.Replace("'", "''")

            Me.Cursor = Cursors.WaitCursor

            Dim ndTable As Windows.Forms.TreeNode
            Dim ndTableField As Windows.Forms.TreeNode
            Dim strField As String
            ndTable = trvTables.SelectedNode
            ' A table name with a space is bracketed, as cmdSelect does.
            Dim strTable As String = IIf(ndTable.Text.Contains(" "), "[" & ndTable.Text & "]", ndTable.Text)
            ' One query per column, so a value found in three columns opens three results.
            For Each ndTableField In ndTable.Nodes
                ' Takes the column name before " (", so "Name (Text)" gives "Name", and text with
                ' no " (" is used whole.
                If ndTableField.Text.IndexOf(" (") > 0 Then
                    strField = Microsoft.VisualBasic.Left(ndTableField.Text, ndTableField.Text.IndexOf(" ("))
                Else
                    strField = ndTableField.Text
                End If
                ' Test runs the query first, so a column with no matching rows, or one where the
                ' query fails, adds no result tab.
                If Test("Select * from " & strTable & " where " & strField & " like '%" & strFind & "%';") Then
                    txtQuery.Text = "Select * from " & strTable & " where " & strField & " like '%" & strFind & "%';"
                    Query()
                End If
            Next
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btnClearQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearQuery.Click
        txtQuery.Text = ""
    End Sub

    ''' <summary>
    ''' Returns True only when the query returns at least one table with at least one row. Any
    ''' exception returns False.
    ''' </summary>
    Private Function Test(ByVal cmdQuery As String) As Boolean
        Select Case ChooseDb
            Case Database.Access2003
                Dim Base As New clsDatabase.OleDBase(ConnString)
                Try
                    ' Under Outros neither branch runs, and the function returns the Boolean
                    ' default, False.
                    If Base.ToDataSet(cmdQuery).Tables.Count > 0 Then
                        If Base.ToDataSet(cmdQuery).Tables(0).Rows.Count > 0 Then
                            Return True
                        Else
                            Return False
                        End If
                    Else
                        Return False
                    End If
                Catch ex As Exception
                    Return False
                End Try
            Case Database.Access2007
                Dim Base As New clsDatabase.OleDBase(ConnString)
                Try
                    If Base.ToDataSet(cmdQuery).Tables.Count > 0 Then
                        If Base.ToDataSet(cmdQuery).Tables(0).Rows.Count > 0 Then
                            Return True
                        Else
                            Return False
                        End If
                    Else
                        Return False
                    End If
                Catch ex As Exception
                    Return False
                End Try
        End Select
    End Function

    ''' <summary>
    ''' Runs txtQuery. Text starting with "select " fills a grid, and any other text goes to
    ''' OleDBase.Execute. Either way, the text is then offered to the recent list.
    ''' </summary>
    Sub Query()
        If txtQuery.Text = "" Then
            Exit Sub
        Else
            Me.Cursor = Cursors.WaitCursor
            Select Case ChooseDb
                Case Database.Access2003
                    Dim Base As New clsDatabase.OleDBase(ConnString)
                    ' The check is on the lowercased first seven characters, so "SELECT * from T"
                    ' counts as a select.
                    If Microsoft.VisualBasic.Left(txtQuery.Text.ToLower, 7) = "select " Then
                        ' The counter rises even when the first select fills the fixed page, so
                        ' the first added tab is "Resultado 2".
                        i += 1
                        ' The fixed page, tbPage1 with dgv1, takes the first select while txt1 is
                        ' empty, and each later select gets a new tab.
                        If txt1.Text = "" Then
                            Base.ToDataGrid(dgv1, txtQuery.Text, "")
                            TabResult.SelectTab(tbPage1)
                            txt1.Text = txtQuery.Text
                            Status.Text = "No. de Registros : " & dgv1.RowCount.ToString
                        Else
                            ' A built result tab holds an address box showing the query, a grid,
                            ' and a status bar with the row count.
                            Dim NewTab As New TabPage
                            Dim NewTextBox As New TextBox
                            Dim NewGridView As New DataGridView
                            Dim Newstatus As New StatusBar
                            ' The numbered name keeps tabs apart when mnRCloseOther compares them
                            ' by Name.
                            NewTab.Name = "Pag." & i.ToString
                            NewTab.Text = "Resultado " & i.ToString
                            NewTextBox.Name = "txtAddress" & i.ToString
                            NewTextBox.Size = New Size(593, 20)
                            NewTextBox.Location = New Point(6, 6)
                            NewTextBox.Enabled = True
                            Newstatus.Name = "status" & i.ToString
                            Newstatus.Location = New Point(3, 308)
                            NewGridView.Name = "lstResult" & i.ToString
                            SetGridview(NewGridView)
                            NewTab.Show()
                            TabResult.TabPages.Add(NewTab)
                            NewTab.Controls.Add(NewTextBox)
                            NewTab.Controls.Add(Newstatus)
                            NewTab.Controls.Add(NewGridView)
                            Base.ToDataGrid(NewGridView, txtQuery.Text, "")
                            TabResult.SelectTab(NewTab)
                            NewTextBox.Text = txtQuery.Text
                            Newstatus.Text = "No. de Registros : " & NewGridView.RowCount.ToString
                        End If
                    Else
                        ' After a successful non-select statement the tree is reloaded, since the
                        ' statement may have changed tables or columns.
                        If Base.Execute(txtQuery.Text) = True Then
                            MsgBox("Done", MsgBoxStyle.Exclamation)
                            EnumerateTable()
                        Else
                            MsgBox("Error", MsgBoxStyle.Critical)
                        End If
                    End If
                Case Database.Access2007
                    Dim Base As New clsDatabase.OleDBase(ConnString)
                    If Microsoft.VisualBasic.Left(txtQuery.Text.ToLower, 7) = "select " Then
                        i += 1
                        If txt1.Text = "" Then
                            Base.ToDataGrid(dgv1, txtQuery.Text, "")
                            TabResult.SelectTab(tbPage1)
                            txt1.Text = txtQuery.Text
                            Status.Text = "No. de Registros : " & dgv1.RowCount.ToString
                        Else
                            Dim NewTab As New TabPage
                            Dim NewTextBox As New TextBox
                            Dim NewGridView As New DataGridView
                            Dim Newstatus As New StatusBar
                            NewTab.Name = "Pag." & i.ToString
                            NewTab.Text = "Resultado " & i.ToString
                            NewTextBox.Name = "txtAddress" & i.ToString
                            NewTextBox.Size = New Size(593, 20)
                            NewTextBox.Location = New Point(6, 6)
                            NewTextBox.Enabled = True
                            Newstatus.Name = "status" & i.ToString
                            Newstatus.Location = New Point(3, 308)
                            NewGridView.Name = "lstResult" & i.ToString
                            SetGridview(NewGridView)
                            NewTab.Show()
                            TabResult.TabPages.Add(NewTab)
                            NewTab.Controls.Add(NewTextBox)
                            NewTab.Controls.Add(Newstatus)
                            NewTab.Controls.Add(NewGridView)
                            Base.ToDataGrid(NewGridView, txtQuery.Text, "")
                            TabResult.SelectTab(NewTab)
                            NewTextBox.Text = txtQuery.Text
                            Newstatus.Text = "No. de Registros : " & NewGridView.RowCount.ToString
                        End If
                    Else
                        If Base.Execute(txtQuery.Text) = True Then
                            MsgBox("Concluído !", MsgBoxStyle.Exclamation)
                            EnumerateTable()
                        Else
                            MsgBox("Error", MsgBoxStyle.Critical)
                        End If
                    End If
            End Select

            ' A query is added to the recent list only when no item equals its current text.
            Dim blnNew As Boolean = True
            For Each Data As String In cboRecent.Items
                If txtQuery.Text = Data Then
                    blnNew = False
                End If
            Next
            If blnNew Then
                Dim txtQryChange As String
                ' CR and LF are removed before storing, so a multi-line query becomes one line in
                ' the combo.
                txtQryChange = txtQuery.Text.Replace(vbCr, "").Replace(vbLf, "")
                cboRecent.Items.Add(txtQryChange)
                cboRecent.Text = txtQryChange
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Places a result grid under the address box at (6,6) in a built tab. The grid has no new-row
    ''' or delete-row editing and selects whole rows.
    ''' </summary>
    Private Sub SetGridview(ByVal GridName As DataGridView)
        With GridName
            .Size = New Size(590, 270)
            .Location = New Point(9, 34)
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
        End With
    End Sub

    ''' <summary>
    ''' Runs whatever is in txtQuery.
    ''' </summary>
    Private Sub btnExecuteQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExecuteQuery.Click
        Query()
    End Sub

    ''' <summary>
    ''' Marks the selected table in red and resets every other table to black. Selecting a column
    ''' node leaves the colours as they were.
    ''' </summary>
    Private Sub trvTables_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvTables.AfterSelect
        If trvTables.SelectedNode.Level = 0 Then
            For Each ndTable As Windows.Forms.TreeNode In trvTables.Nodes
                ndTable.ForeColor = Color.Black
            Next
            trvTables.SelectedNode.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Closes the current result tab and disposes it with its controls, but never the last
    ''' remaining tab.
    ''' </summary>
    Private Sub mnRClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnRClose.Click
        If TabResult.TabPages.Count > 1 Then
            Dim Abat As TabPage = TabResult.SelectedTab
            TabResult.TabPages.Remove(Abat)
            Abat.Dispose()
        End If
    End Sub

    Private Sub mnRCloseOther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnRCloseOther.Click
        If TabResult.TabPages.Count > 1 Then
            ' Keeps only the tab whose Name matches the selected one and walks a copy so the
            ' removals are not seen while enumerating.
            For Each Abat As TabPage In New ArrayList(TabResult.TabPages)
                If Not Abat.Name = TabResult.SelectedTab.Name Then
                    TabResult.TabPages.Remove(Abat)
                    Abat.Dispose()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Empties the recent list and its text, so any query after this counts as new again.
    ''' </summary>
    Private Sub btnClearRecents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearRecents.Click
        cboRecent.Text = ""
        cboRecent.Items.Clear()
    End Sub
End Class
