Module Helpers
    ''' <summary>
    ''' A new database file holding what the statements make, as the README tells a user to make one.
    ''' </summary>
    Function NewDatabase(ByVal statements As String) As String
        Dim File As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString & ".mdb")
        IO.File.WriteAllBytes(File, New Byte() {})
        Assert.True(Engine(File).Execute(statements))
        Return File
    End Function

    Function Engine(ByVal file As String) As clsDatabase.OleDBase
        Return New clsDatabase.OleDBase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" & file & "';")
    End Function

    ''' <summary>
    ''' Runs act and answers each modal box it opens: types reply into the box's empty text fields
    ''' and clicks its OK or Open button. Returns the texts of the message boxes in order.
    ''' </summary>
    Function Answering(ByVal act As Action, Optional ByVal reply As String = "") As List(Of String)
        Dim Messages As New List(Of String)
        Dim Clock As New Timer With {.Interval = 50}
        AddHandler Clock.Tick,
            Sub()
                For Each Box As Form In New ArrayList(Application.OpenForms)
                    If Not Box.Modal Then Continue For
                    ' Mono's message box draws its text itself and keeps it in this field.
                    Dim Text = Box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    If Text IsNot Nothing Then Messages.Add(CStr(Text.GetValue(Box)))
                    For Each Field As Control In Box.Controls
                        If (TypeOf Field Is TextBox OrElse TypeOf Field Is ComboBox) AndAlso Field.Text = "" Then Field.Text = reply
                    Next
                    For Each Answer In Box.Controls.OfType(Of Button)().Where(Function(b) b.Text = "OK" OrElse b.Text = "Open").ToList()
                        Answer.PerformClick()
                    Next
                Next
            End Sub
        Clock.Start()
        Try
            act()
        Finally
            Clock.Dispose()
        End Try
        Return Messages
    End Function

    ''' <summary>
    ''' The main window, shown, with the format chosen and the file opened through "Abrir".
    ''' </summary>
    Function Opened(ByVal file As String, Optional ByVal format As String = "Access 2003", Optional ByVal password As String = "") As MainForm
        Dim Window As New MainForm
        Window.Show()
        Window.cboDatabase.SelectedItem = format
        If format = "Access 2003" Then
            Window.txtFileAccess2003.Text = file
            Window.txtPassAccess2003.Text = password
        Else
            Window.txtFileAccess2007.Text = file
            Window.txtPassAccess2007.Text = password
        End If
        Window.btnOpenDbase.PerformClick()
        Return Window
    End Function

    Function Texts(ByVal nodes As TreeNodeCollection) As String()
        Return nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()
    End Function
End Module
