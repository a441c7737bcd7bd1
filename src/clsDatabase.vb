' Runs SQL and fills WinForms controls through OLE DB, using one connection string held by the
' nested OleDBase. Each public call opens its own connection and closes it before returning, so no
' connection or transaction carries over between calls. Execute splits a batch on semicolons and
' commits each statement in its own transaction. Valor_Dr turns one reader field into text for
' Carregar_Valor, ToListbox and ToCombobox, and EnumerateRecord builds on Carregar_Valor. Most
' methods report errors in a message box and return False, an empty placeholder or a default
' instead of throwing.
Option Explicit On

''' <summary>
''' The outer class has no members of its own, so callers create clsDatabase.OleDBase.
''' </summary>
Public Class clsDatabase
    Public Class OleDBase

        ''' <summary>
        ''' The only state shared by every method; each call builds a new OleDbConnection from it,
        ''' so changing it affects only later calls.
        ''' </summary>
        Private m_StrConnectionString As String = String.Empty

        Public Property ConnectionString() As String
            Get
                Return m_StrConnectionString
            End Get
            Set(ByVal Value As String)
                m_StrConnectionString = Value
            End Set
        End Property

        ''' <summary>
        ''' There is no parameterless constructor, so a connection string must always be supplied.
        ''' It is not checked here; a bad string only fails at the first Open.
        ''' </summary>
        Public Sub New(ByVal strConnectionString As String)
            m_StrConnectionString = strConnectionString
        End Sub

        ''' <summary>
        ''' Returns True only if every executed piece succeeded. Each piece commits on its own, so a
        ''' failure in a later statement leaves earlier ones committed.
        ''' </summary>
        Public Function Execute(ByVal strQuery As String) As Boolean

            Dim cn As System.Data.OleDb.OleDbConnection
            Dim arr As String()
            Dim intCount As Integer
            Dim oCMD As System.Data.OleDb.OleDbCommand
            Dim tRAN As System.Data.OleDb.OleDbTransaction
            Dim ex As Exception
            Dim blnFlag As Boolean

            ' The split is plain text, so a semicolon inside a quoted literal also cuts the
            ' statement in two. A batch must keep semicolons only between statements.
            arr = strQuery.Split(New Char() {";"c})
            blnFlag = True

            cn = New System.Data.OleDb.OleDbConnection(m_StrConnectionString)

            For intCount = 0 To arr.GetUpperBound(0) Step 1
                oCMD = New System.Data.OleDb.OleDbCommand(arr(intCount), cn)

                ' The same connection object is reused for every piece. Open throws on a
                ' connection that is already open, so it is closed first.
                If (cn.State = ConnectionState.Open) Or (cn.State = ConnectionState.Broken) Then
                    cn.Close()
                End If
                cn.Open()

                ' A short piece ends the whole loop rather than being skipped. For "DELETE FROM a;
                ' DELETE FROM b;" the split gives three pieces; the third is empty, so the loop
                ' stops after two statements. In "A; ;B", B never runs. The open connection is
                ' closed by Dispose below.
                If Trim(arr(intCount)).Length < 5 Then
                    Exit For
                End If

                ' OLE DB requires a command on a connection with a pending transaction to be
                ' enlisted in it, hence the explicit Transaction assignment.
                tRAN = cn.BeginTransaction
                oCMD.Connection = cn
                oCMD.Transaction = tRAN

                Try
                    oCMD.CommandText = Trim(arr(intCount))
                    oCMD.ExecuteNonQuery()
                    tRAN.Commit()
                    cn.Close()

                Catch ex
                    ' After rolling back, the loop continues with the next piece; only the
                    ' returned flag records the failure.
                    MsgBox(ex.Message)
                    tRAN.Rollback()
                    cn.Close()
                    blnFlag = False
                End Try

            Next

            cn.Dispose()
            cn = Nothing

            Return blnFlag

        End Function

        ''' <summary>
        ''' Collects the non-empty text of fromField from every row, using the 1-based VB
        ''' Collection. When nothing is found, the result holds a single "" so Item(1) always
        ''' exists; EnumerateRecord relies on this.
        ''' </summary>
        Public Function Carregar_Valor(ByVal fromField As String, ByVal strQuery As String) As Microsoft.VisualBasic.Collection
            ' Create the connection object      

            Dim oConn As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection(m_StrConnectionString)
            ' Open and ExecuteReader sit outside the Try that shows messages, so a bad connection
            ' string or query throws to the caller instead; a bad query closes the connection first.
            oConn.Open()
            ' Create the command object
            Dim oCmd As System.Data.OleDb.OleDbCommand = New System.Data.OleDb.OleDbCommand(strQuery, oConn)

            ' Create also the OleDbDataReader to store the results
            Dim objDataReader As System.Data.OleDb.OleDbDataReader
            Try
                objDataReader = oCmd.ExecuteReader()
            Catch
                ' The connection is closed before the exception is re-thrown, so a bad query
                ' reaches the caller without leaving the connection open.
                oConn.Close()
                Throw
            End Try
            Carregar_Valor = New Collection()
            Try
                ' Check for the existence of rows
                While objDataReader.Read()
                    If objDataReader.HasRows Then
                        ' NULL values, and values from a field name the reader lacks, come back as
                        ' "" and are skipped. Positions in the collection therefore need not match
                        ' row numbers.
                        If Not Valor_Dr(objDataReader, fromField) = "" Then
                            Carregar_Valor.Add(Valor_Dr(objDataReader, fromField))
                        End If
                    End If
                End While
                oConn.Close()
            Catch ex As Exception
                ' A read error shows a message and returns whatever was gathered so far, or the ""
                ' placeholder.
                MsgBox(ex.Message)
            Finally
                oConn.Close()
            End Try
            If Carregar_Valor.Count = 0 Then Carregar_Valor.Add("")
        End Function

        ''' <summary>
        ''' Reads a field by name from the reader's current row, so Read must already have returned
        ''' True. NULL becomes "". Other values are converted to text on return, e.g. 42 becomes
        ''' "42". An unknown field name throws inside the Try and also yields "", so a misspelled
        ''' field silently gives empty results.
        ''' </summary>
        Public Function Valor_Dr(ByVal dr As System.Data.OleDb.OleDbDataReader, ByVal valorCampo As String) As String
            Try
                Valor_Dr = IIf(IsDBNull(dr(valorCampo)) = True, "", dr(valorCampo))
            Catch ex As Exception
                Valor_Dr = ""
            End Try
        End Function

        ''' <summary>
        ''' Binds the grid to the first table of a new DataSet. It returns False after showing the
        ''' message if opening, filling or binding fails.
        ''' </summary>
        Public Function ToDataGrid( _
        ByVal objDataGrid As System.Windows.Forms.DataGridView, _
        ByVal strQuery As String, _
        Optional ByVal strTable As String = "" _
        ) As Boolean
            Dim cn As System.Data.OleDb.OleDbConnection = Nothing
            Try
                Dim da As System.Data.OleDb.OleDbDataAdapter
                Dim ds As System.Data.DataSet

                cn = New System.Data.OleDb.OleDbConnection(m_StrConnectionString)
                cn.Open()

                da = New System.Data.OleDb.OleDbDataAdapter(strQuery, cn)
                ds = New System.Data.DataSet

                ' strTable only names the filled DataTable; Tables(0) is bound either way.
                If strTable = "" Then
                    da.Fill(ds)
                Else
                    da.Fill(ds, strTable)
                End If

                ' The grid keeps a reference to the DataTable itself, so the rows stay visible
                ' after the local DataSet and connection are released below.
                objDataGrid.DataSource = ds.Tables(0)

                cn.Close()
                cn.Dispose()
                ds.Dispose()

                cn = Nothing
                ds = Nothing

                Return True

            Catch ex As Exception
                MsgBox(ex.Message)
                If cn IsNot Nothing Then cn.Close()
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Rebuilds the list view from the query, with one column per result column at
        ''' intDefautColumSize width. Column 0 becomes the item text and the rest become subitems,
        ''' with NULL shown as blank.
        ''' </summary>
        Public Function ToListView( _
        ByVal objListView As System.Windows.Forms.ListView, _
        ByVal strQuery As String, _
        Optional ByVal strTable As String = "", _
        Optional ByVal intDefautColumSize As Integer = 100 _
        ) As Boolean

            objListView.View = View.Details
            objListView.FullRowSelect = True

            Dim cn As System.Data.OleDb.OleDbConnection = Nothing
            Try
                Dim ds As System.Data.DataSet
                Dim da As System.Data.OleDb.OleDbDataAdapter

                Dim intCount As Integer
                Dim itmX As System.Windows.Forms.ListViewItem
                Dim intColum, intColumCount As Integer

                cn = New System.Data.OleDb.OleDbConnection(m_StrConnectionString)
                cn.Open()
                da = New System.Data.OleDb.OleDbDataAdapter(strQuery, cn)
                ds = New System.Data.DataSet

                If strTable = "" Then
                    da.Fill(ds)
                Else
                    da.Fill(ds, strTable)
                End If

                ' When the query returns no rows, existing items and columns are left as they were
                ' rather than cleared.
                If ds.Tables(0).Rows.Count > 0 Then
                    objListView.Items.Clear()
                    objListView.Columns.Clear()
                    ' This holds the last column index, not the count: three result columns give
                    ' 2.
                    intColumCount = ds.Tables(0).Columns.Count - 1

                    For intCount = 0 To intColumCount Step 1
                        objListView.Columns.Add(ds.Tables(0).Columns(intCount).ToString, intDefautColumSize)
                    Next

                    For intCount = 0 To ds.Tables(0).Rows.Count - 1 Step 1

                        If Not IsDBNull(ds.Tables(0).Rows(intCount).Item(0)) Then
                            itmX = objListView.Items.Add(ds.Tables(0).Rows(intCount).Item(0).ToString)
                        Else
                            itmX = objListView.Items.Add("")
                        End If

                        For intColum = 1 To intColumCount Step 1
                            If Not IsDBNull(ds.Tables(0).Rows(intCount).Item(intColum)) Then
                                itmX.SubItems.Add(ds.Tables(0).Rows(intCount).Item(intColum).ToString)
                            Else
                                itmX.SubItems.Add("")

                            End If

                        Next

                    Next

                End If

                ' Ascending sort compares item text, i.e. the first column. It runs before the
                ' colouring loop, so the alternating colours follow the displayed order.
                objListView.Sorting = System.Windows.Forms.SortOrder.Ascending

                For intCount = 0 To objListView.Items.Count - 1 Step 1
                    ' Even positions are white and odd ones light blue, e.g. items 0, 1, 2 are
                    ' white, blue, white.
                    If intCount Mod 2 = 0 Then
                        objListView.Items(intCount).BackColor = System.Drawing.Color.White
                    Else
                        objListView.Items(intCount).BackColor = System.Drawing.Color.LightBlue
                    End If
                Next

                cn.Close()

                ds.Dispose()
                cn.Dispose()
                da.Dispose()

                ds = Nothing
                cn = Nothing
                da = Nothing

                Return True

            Catch ex As Exception
                MsgBox(ex.Message)
                If cn IsNot Nothing Then cn.Close()
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Writes the result as tab-separated text: a header line of column names, a blank line,
        ''' then one line per row. Each value, header or data, is followed by intSepTabs tabs.
        ''' </summary>
        Public Function ToTextBox( _
        ByVal objTextBox As System.Windows.Forms.TextBox, _
        ByVal strQuery As String, _
        Optional ByVal strTable As String = "", _
        Optional ByVal intSepTabs As Integer = 1 _
        ) As Boolean

            objTextBox.Multiline = True

            Dim cn As System.Data.OleDb.OleDbConnection = Nothing
            Try

                Dim ds As System.Data.DataSet
                Dim da As System.Data.OleDb.OleDbDataAdapter

                Dim strxSepTabs, strxString As String
                Dim intCount As Integer
                Dim intColum, intColumCount As Integer

                cn = New System.Data.OleDb.OleDbConnection(m_StrConnectionString)
                cn.Open()
                da = New System.Data.OleDb.OleDbDataAdapter(strQuery, cn)
                ds = New System.Data.DataSet

                If strTable = "" Then
                    da.Fill(ds)
                Else
                    da.Fill(ds, strTable)
                End If

                strxSepTabs = String.Empty
                strxString = String.Empty

                ' For intSepTabs = 2 the separator is two tabs. Zero or a negative value leaves it
                ' empty, and values run together.
                For intCount = 1 To intSepTabs Step 1
                    strxSepTabs &= vbTab
                Next

                ' With no rows, the text box keeps its previous text, although Multiline was
                ' already set.
                If ds.Tables(0).Rows.Count > 0 Then

                    objTextBox.Text = ""

                    intColumCount = ds.Tables(0).Columns.Count - 1

                    For intCount = 0 To intColumCount Step 1
                        strxString &= ds.Tables(0).Columns(intCount).ToString & strxSepTabs
                    Next

                    strxString &= vbCrLf
                    strxString &= vbCrLf

                    For intCount = 0 To ds.Tables(0).Rows.Count - 1 Step 1

                        If Not IsDBNull(ds.Tables(0).Rows(intCount).Item(0)) Then
                            strxString &= ds.Tables(0).Rows(intCount).Item(0).ToString & strxSepTabs
                        Else
                            ' NULL is written as a single space, so the separator count per row
                            ' stays the same. Columns A, B with row (1, NULL) and one tab give
                            ' "A\tB\t", a blank line, then "1\t \t".
                            strxString &= " " & strxSepTabs
                        End If

                        For intColum = 1 To intColumCount Step 1
                            If Not IsDBNull(ds.Tables(0).Rows(intCount).Item(intColum)) Then
                                strxString &= ds.Tables(0).Rows(intCount).Item(intColum).ToString & strxSepTabs
                            Else
                                strxString &= " " & strxSepTabs
                            End If
                        Next

                        strxString &= vbCrLf

                    Next

                    objTextBox.Text = strxString

                End If

                cn.Close()

                ds.Dispose()
                cn.Dispose()
                da.Dispose()

                ds = Nothing
                cn = Nothing
                da = Nothing

                Return True

            Catch ex As Exception
                MsgBox(ex.Message)
                If cn IsNot Nothing Then cn.Close()
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Appends the non-empty values of fromField and never clears the box first, so repeated
        ''' calls accumulate items. Open runs outside the Try, so a connection failure throws to the
        ''' caller instead of returning False.
        ''' </summary>
        Public Function ToListbox( _
        ByVal objListbox As System.Windows.Forms.ListBox, _
        ByVal fromField As String, _
        ByVal strQuery As String _
        ) As Boolean

            Dim cn As System.Data.OleDb.OleDbConnection
            cn = New System.Data.OleDb.OleDbConnection(m_StrConnectionString)
            cn.Open()

            Dim cmd As System.Data.OleDb.OleDbCommand
            cmd = New System.Data.OleDb.OleDbCommand(strQuery, cn)
            Dim dr As System.Data.OleDb.OleDbDataReader

            Dim blnStatus As Boolean = False

            Try
                dr = cmd.ExecuteReader()  ' Execute the command
                While dr.Read()
                    If dr.HasRows Then
                        If Valor_Dr(dr, fromField) <> "" Then
                            objListbox.Items.Add(Valor_Dr(dr, fromField))
                        End If
                    End If
                End While
                cn.Close() ' Close the connection

                blnStatus = True

            Catch ex As Exception
                MsgBox(ex.Message)
                blnStatus = False
            Finally
                cn.Close() ' Close the connection
            End Try

            Return blnStatus

        End Function

        ''' <summary>
        ''' Works like ToListbox, then shows the first item in the text. Existing items are not
        ''' cleared, so that first item may predate this query.
        ''' </summary>
        Public Function ToCombobox( _
        ByVal objCombobox As System.Windows.Forms.ComboBox, _
        ByVal fromField As String, _
        ByVal strQuery As String _
        ) As Boolean

            Dim cn As System.Data.OleDb.OleDbConnection
            cn = New System.Data.OleDb.OleDbConnection(m_StrConnectionString)
            cn.Open()

            Dim cmd As System.Data.OleDb.OleDbCommand
            cmd = New System.Data.OleDb.OleDbCommand(strQuery, cn)
            Dim dr As System.Data.OleDb.OleDbDataReader

            Dim blnStatus As Boolean = False

            Try
                dr = cmd.ExecuteReader()  ' Execute the command
                While dr.Read()
                    If dr.HasRows Then
                        If Valor_Dr(dr, fromField) <> "" Then
                            objCombobox.Items.Add(Valor_Dr(dr, fromField))
                        End If
                    End If
                End While

                If objCombobox.Items.Count > 0 Then
                    ' Items(0) is an Object assigned to a String property, which relies on Option
                    ' Strict being off.
                    objCombobox.Text = objCombobox.Items(0)
                End If

                cn.Close() ' Close the connection

                blnStatus = True

            Catch ex As Exception
                MsgBox(ex.Message)
                blnStatus = False
            Finally
                cn.Close() ' Close the connection
            End Try

            Return blnStatus

        End Function

        ''' <summary>
        ''' With On Error Resume Next, every failing statement is skipped. A bad connection string
        ''' or query returns an empty or partly filled DataSet instead of raising, so callers must
        ''' check the tables themselves.
        ''' </summary>
        Public Function ToDataSet( _
        ByVal strQuery As String _
        ) As System.Data.DataSet

            On Error Resume Next

            Dim cn As System.Data.OleDb.OleDbConnection
            cn = New System.Data.OleDb.OleDbConnection(m_StrConnectionString)
            cn.Open()

            Dim da As System.Data.OleDb.OleDbDataAdapter
            Dim ds As System.Data.DataSet

            da = New System.Data.OleDb.OleDbDataAdapter(strQuery, cn)
            ds = New System.Data.DataSet

            da.Fill(ds)

            cn.Close() ' Close the connection

            Return ds

        End Function

        ''' <summary>
        ''' Lists table names from the provider schema, returning a single "" when there are none or
        ''' on error.
        ''' </summary>
        Public Function EnumerateTables() As Microsoft.VisualBasic.Collection

            Dim objTable As System.Data.DataTable
            Dim intCount As Integer

            EnumerateTables = New Collection

            Dim cnJet As System.Data.OleDb.OleDbConnection = Nothing
            Try

                cnJet = New System.Data.OleDb.OleDbConnection(m_StrConnectionString)
                cnJet.Open()

                ' The restriction array follows the OLE DB order: catalog, schema, table name,
                ' table type. Only type "TABLE" is kept, so views and system tables are left out.
                objTable = cnJet.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

                For intCount = 0 To objTable.Rows.Count - 1 Step 1
                    EnumerateTables.Add(objTable.Rows(intCount)("TABLE_NAME").ToString)
                Next

                objTable.Dispose()
                objTable = Nothing

                cnJet.Close()
                cnJet.Dispose()
                cnJet = Nothing

            Catch ex As Exception
                MsgBox(ex.Message)
                If cnJet IsNot Nothing Then cnJet.Close()
            End Try

            If EnumerateTables.Count < 1 Then EnumerateTables.Add("")

        End Function

        ''' <summary>
        ''' An empty name returns Nothing, unlike the "" placeholder the other enumerators return.
        ''' Each entry reads like "ID (Int32)".
        ''' </summary>
        Public Function EnumerateFields(ByVal namaTable As String) As Microsoft.VisualBasic.Collection

            If namaTable = "" Then Return Nothing

            Dim dcColumn As System.Data.DataColumn

            EnumerateFields = New Collection

            Dim cn As System.Data.OleDb.OleDbConnection = Nothing
            Try

                Dim da As System.Data.OleDb.OleDbDataAdapter
                Dim dt As System.Data.DataTable

                cn = New System.Data.OleDb.OleDbConnection(m_StrConnectionString)
                cn.Open()

                ' The name is concatenated without brackets, so a table name containing spaces
                ' fails here, while EnumerateRecord brackets it.
                da = New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM " & namaTable, cn)
                dt = New System.Data.DataTable

                ' FillSchema reads only column metadata, so no rows are fetched.
                da.FillSchema(dt, SchemaType.Source)

                For Each dcColumn In dt.Columns
                    EnumerateFields.Add(dcColumn.ColumnName & " (" & dcColumn.DataType.Name & ")")
                Next

                cn.Close()
                cn.Dispose()

            Catch ex As Exception
                MsgBox(ex.Message)
                If cn IsNot Nothing Then cn.Close()
            End Try

            If EnumerateFields.Count < 1 Then EnumerateFields.Add("")

        End Function

        ''' <summary>
        ''' Returns the row count through Carregar_Valor, using the alias ukur as the field name. An
        ''' empty table yields the non-empty text "0", so Item(1) is 0.
        ''' </summary>
        Public Function EnumerateRecord(ByVal namaTable As String) As Integer

            If namaTable = "" Then Return 0

            Try

                ' On any failure, Carregar_Valor either re-throws or returns its "" placeholder,
                ' and CInt("") throws. Both are swallowed, and the function returns its default of
                ' 0, the same result as an empty table.
                EnumerateRecord = CInt(Carregar_Valor("ukur", "Select count(*) as ukur from [" & namaTable & "]").Item(1))

            Catch ex As Exception

            End Try

        End Function

        Enum XmlType As Short
            Normal = 0
            Schema = 1
        End Enum

    End Class

End Class
