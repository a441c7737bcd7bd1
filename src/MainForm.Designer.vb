<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cboDatabase = New System.Windows.Forms.ComboBox
        Me.TabConDB = New System.Windows.Forms.TabControl
        Me.tbAccess2003 = New System.Windows.Forms.TabPage
        Me.txtPassAccess2003 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnFileAccess2003 = New System.Windows.Forms.Button
        Me.txtFileAccess2003 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbAccess2007 = New System.Windows.Forms.TabPage
        Me.txtPassAccess2007 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnFileAccess2007 = New System.Windows.Forms.Button
        Me.txtFileAccess2007 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnOpenDbase = New System.Windows.Forms.Button
        Me.trvTables = New System.Windows.Forms.TreeView
        Me.ConMenuTrv = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSelect = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtConnString = New System.Windows.Forms.TextBox
        Me.btnConnStringCheck = New System.Windows.Forms.Button
        Me.txtQuery = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnExecuteQuery = New System.Windows.Forms.Button
        Me.TabResult = New System.Windows.Forms.TabControl
        Me.ConMenuResult = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnRClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mnRCloseOther = New System.Windows.Forms.ToolStripMenuItem
        Me.tbPage1 = New System.Windows.Forms.TabPage
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.Status = New System.Windows.Forms.ToolStripStatusLabel
        Me.dgv1 = New System.Windows.Forms.DataGridView
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboRecent = New System.Windows.Forms.ComboBox
        Me.btnClearQuery = New System.Windows.Forms.Button
        Me.btnClearRecents = New System.Windows.Forms.Button
        Me.infofile = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusFile = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.GroupBox1.SuspendLayout()
        Me.TabConDB.SuspendLayout()
        Me.tbAccess2003.SuspendLayout()
        Me.tbAccess2007.SuspendLayout()
        Me.ConMenuTrv.SuspendLayout()
        Me.TabResult.SuspendLayout()
        Me.ConMenuResult.SuspendLayout()
        Me.tbPage1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.dgv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboDatabase)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(140, 79)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Database"
        '
        'cboDatabase
        '
        Me.cboDatabase.ForeColor = System.Drawing.Color.Red
        Me.cboDatabase.FormattingEnabled = True
        Me.cboDatabase.Items.AddRange(New Object() {"Access 2003", "Access 2007"})
        Me.cboDatabase.Location = New System.Drawing.Point(13, 36)
        Me.cboDatabase.Name = "cboDatabase"
        Me.cboDatabase.Size = New System.Drawing.Size(118, 21)
        Me.cboDatabase.TabIndex = 0
        Me.cboDatabase.Text = "Access 2003"
        '
        'TabConDB
        '
        Me.TabConDB.Controls.Add(Me.tbAccess2003)
        Me.TabConDB.Controls.Add(Me.tbAccess2007)
        Me.TabConDB.Location = New System.Drawing.Point(157, 19)
        Me.TabConDB.Name = "TabConDB"
        Me.TabConDB.SelectedIndex = 0
        Me.TabConDB.Size = New System.Drawing.Size(647, 72)
        Me.TabConDB.TabIndex = 1
        '
        'tbAccess2003
        '
        Me.tbAccess2003.Controls.Add(Me.txtPassAccess2003)
        Me.tbAccess2003.Controls.Add(Me.Label3)
        Me.tbAccess2003.Controls.Add(Me.btnFileAccess2003)
        Me.tbAccess2003.Controls.Add(Me.txtFileAccess2003)
        Me.tbAccess2003.Controls.Add(Me.Label2)
        Me.tbAccess2003.Location = New System.Drawing.Point(4, 22)
        Me.tbAccess2003.Name = "tbAccess2003"
        Me.tbAccess2003.Padding = New System.Windows.Forms.Padding(3)
        Me.tbAccess2003.Size = New System.Drawing.Size(639, 46)
        Me.tbAccess2003.TabIndex = 0
        Me.tbAccess2003.Text = "Access 2003"
        Me.tbAccess2003.UseVisualStyleBackColor = True
        '
        'txtPassAccess2003
        '
        Me.txtPassAccess2003.Location = New System.Drawing.Point(567, 14)
        Me.txtPassAccess2003.Name = "txtPassAccess2003"
        Me.txtPassAccess2003.Size = New System.Drawing.Size(66, 20)
        Me.txtPassAccess2003.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(502, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Senha :"
        '
        'btnFileAccess2003
        '
        Me.btnFileAccess2003.Location = New System.Drawing.Point(475, 10)
        Me.btnFileAccess2003.Name = "btnFileAccess2003"
        Me.btnFileAccess2003.Size = New System.Drawing.Size(21, 20)
        Me.btnFileAccess2003.TabIndex = 3
        Me.btnFileAccess2003.Text = "..."
        Me.btnFileAccess2003.UseVisualStyleBackColor = True
        '
        'txtFileAccess2003
        '
        Me.txtFileAccess2003.Location = New System.Drawing.Point(52, 10)
        Me.txtFileAccess2003.Name = "txtFileAccess2003"
        Me.txtFileAccess2003.Size = New System.Drawing.Size(417, 20)
        Me.txtFileAccess2003.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Arquivo :"
        '
        'tbAccess2007
        '
        Me.tbAccess2007.Controls.Add(Me.txtPassAccess2007)
        Me.tbAccess2007.Controls.Add(Me.Label4)
        Me.tbAccess2007.Controls.Add(Me.btnFileAccess2007)
        Me.tbAccess2007.Controls.Add(Me.txtFileAccess2007)
        Me.tbAccess2007.Controls.Add(Me.Label1)
        Me.tbAccess2007.Location = New System.Drawing.Point(4, 22)
        Me.tbAccess2007.Name = "tbAccess2007"
        Me.tbAccess2007.Padding = New System.Windows.Forms.Padding(3)
        Me.tbAccess2007.Size = New System.Drawing.Size(639, 46)
        Me.tbAccess2007.TabIndex = 1
        Me.tbAccess2007.Text = "Access 2007"
        Me.tbAccess2007.UseVisualStyleBackColor = True
        '
        'txtPassAccess2007
        '
        Me.txtPassAccess2007.Location = New System.Drawing.Point(567, 12)
        Me.txtPassAccess2007.Name = "txtPassAccess2007"
        Me.txtPassAccess2007.Size = New System.Drawing.Size(66, 20)
        Me.txtPassAccess2007.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(502, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Senha :"
        '
        'btnFileAccess2007
        '
        Me.btnFileAccess2007.Location = New System.Drawing.Point(475, 12)
        Me.btnFileAccess2007.Name = "btnFileAccess2007"
        Me.btnFileAccess2007.Size = New System.Drawing.Size(21, 20)
        Me.btnFileAccess2007.TabIndex = 8
        Me.btnFileAccess2007.Text = "..."
        Me.btnFileAccess2007.UseVisualStyleBackColor = True
        '
        'txtFileAccess2007
        '
        Me.txtFileAccess2007.Location = New System.Drawing.Point(70, 12)
        Me.txtFileAccess2007.Name = "txtFileAccess2007"
        Me.txtFileAccess2007.Size = New System.Drawing.Size(399, 20)
        Me.txtFileAccess2007.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Arquivo :"
        '
        'btnOpenDbase
        '
        Me.btnOpenDbase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpenDbase.Location = New System.Drawing.Point(806, 41)
        Me.btnOpenDbase.Name = "btnOpenDbase"
        Me.btnOpenDbase.Size = New System.Drawing.Size(61, 46)
        Me.btnOpenDbase.TabIndex = 6
        Me.btnOpenDbase.Text = "Abrir"
        Me.btnOpenDbase.UseVisualStyleBackColor = True
        '
        'trvTables
        '
        Me.trvTables.ContextMenuStrip = Me.ConMenuTrv
        Me.trvTables.Location = New System.Drawing.Point(15, 102)
        Me.trvTables.Name = "trvTables"
        Me.trvTables.Size = New System.Drawing.Size(218, 497)
        Me.trvTables.TabIndex = 7
        '
        'ConMenuTrv
        '
        Me.ConMenuTrv.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelect, Me.mnuSearch})
        Me.ConMenuTrv.Name = "ConMenuTrv"
        Me.ConMenuTrv.Size = New System.Drawing.Size(141, 48)
        '
        'mnuSelect
        '
        Me.mnuSelect.Name = "mnuSelect"
        Me.mnuSelect.Size = New System.Drawing.Size(140, 22)
        Me.mnuSelect.Text = "Select Query"
        '
        'mnuSearch
        '
        Me.mnuSearch.Name = "mnuSearch"
        Me.mnuSearch.Size = New System.Drawing.Size(140, 22)
        Me.mnuSearch.Text = "Search"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(239, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Connection String"
        '
        'txtConnString
        '
        Me.txtConnString.Location = New System.Drawing.Point(330, 102)
        Me.txtConnString.Name = "txtConnString"
        Me.txtConnString.Size = New System.Drawing.Size(470, 20)
        Me.txtConnString.TabIndex = 10
        '
        'btnConnStringCheck
        '
        Me.btnConnStringCheck.Location = New System.Drawing.Point(806, 101)
        Me.btnConnStringCheck.Name = "btnConnStringCheck"
        Me.btnConnStringCheck.Size = New System.Drawing.Size(61, 21)
        Me.btnConnStringCheck.TabIndex = 11
        Me.btnConnStringCheck.Text = "Checar"
        Me.btnConnStringCheck.UseVisualStyleBackColor = True
        '
        'txtQuery
        '
        Me.txtQuery.Location = New System.Drawing.Point(330, 128)
        Me.txtQuery.Multiline = True
        Me.txtQuery.Name = "txtQuery"
        Me.txtQuery.Size = New System.Drawing.Size(452, 79)
        Me.txtQuery.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(239, 131)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Consulta"
        '
        'btnExecuteQuery
        '
        Me.btnExecuteQuery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExecuteQuery.Location = New System.Drawing.Point(789, 128)
        Me.btnExecuteQuery.Name = "btnExecuteQuery"
        Me.btnExecuteQuery.Size = New System.Drawing.Size(78, 51)
        Me.btnExecuteQuery.TabIndex = 14
        Me.btnExecuteQuery.Text = "Executar"
        Me.btnExecuteQuery.UseVisualStyleBackColor = True
        '
        'TabResult
        '
        Me.TabResult.ContextMenuStrip = Me.ConMenuResult
        Me.TabResult.Controls.Add(Me.tbPage1)
        Me.TabResult.Location = New System.Drawing.Point(242, 240)
        Me.TabResult.Name = "TabResult"
        Me.TabResult.SelectedIndex = 0
        Me.TabResult.Size = New System.Drawing.Size(625, 359)
        Me.TabResult.TabIndex = 15
        '
        'ConMenuResult
        '
        Me.ConMenuResult.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnRClose, Me.mnRCloseOther})
        Me.ConMenuResult.Name = "ConMenuResult"
        Me.ConMenuResult.Size = New System.Drawing.Size(167, 48)
        '
        'mnRClose
        '
        Me.mnRClose.Name = "mnRClose"
        Me.mnRClose.Size = New System.Drawing.Size(166, 22)
        Me.mnRClose.Text = "Close"
        '
        'mnRCloseOther
        '
        Me.mnRCloseOther.Name = "mnRCloseOther"
        Me.mnRCloseOther.Size = New System.Drawing.Size(166, 22)
        Me.mnRCloseOther.Text = "Close All But This"
        '
        'tbPage1
        '
        Me.tbPage1.ContextMenuStrip = Me.ConMenuResult
        Me.tbPage1.Controls.Add(Me.StatusStrip1)
        Me.tbPage1.Controls.Add(Me.dgv1)
        Me.tbPage1.Controls.Add(Me.txt1)
        Me.tbPage1.Location = New System.Drawing.Point(4, 22)
        Me.tbPage1.Name = "tbPage1"
        Me.tbPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.tbPage1.Size = New System.Drawing.Size(617, 333)
        Me.tbPage1.TabIndex = 0
        Me.tbPage1.Text = "Resultado 1"
        Me.tbPage1.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Status})
        Me.StatusStrip1.Location = New System.Drawing.Point(3, 308)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(611, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'Status
        '
        Me.Status.Name = "Status"
        Me.Status.Size = New System.Drawing.Size(109, 17)
        Me.Status.Text = "No. De Registros : 0"
        '
        'dgv1
        '
        Me.dgv1.AllowUserToAddRows = False
        Me.dgv1.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv1.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgv1.Location = New System.Drawing.Point(9, 34)
        Me.dgv1.Name = "dgv1"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv1.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgv1.RowHeadersVisible = False
        Me.dgv1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv1.Size = New System.Drawing.Size(590, 270)
        Me.dgv1.TabIndex = 1
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(6, 6)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(593, 20)
        Me.txt1.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(243, 213)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Recentes"
        '
        'cboRecent
        '
        Me.cboRecent.FormattingEnabled = True
        Me.cboRecent.Location = New System.Drawing.Point(331, 213)
        Me.cboRecent.Name = "cboRecent"
        Me.cboRecent.Size = New System.Drawing.Size(451, 21)
        Me.cboRecent.TabIndex = 17
        '
        'btnClearQuery
        '
        Me.btnClearQuery.Location = New System.Drawing.Point(789, 185)
        Me.btnClearQuery.Name = "btnClearQuery"
        Me.btnClearQuery.Size = New System.Drawing.Size(78, 22)
        Me.btnClearQuery.TabIndex = 18
        Me.btnClearQuery.Text = "Limpar"
        Me.btnClearQuery.UseVisualStyleBackColor = True
        '
        'btnClearRecents
        '
        Me.btnClearRecents.Location = New System.Drawing.Point(789, 213)
        Me.btnClearRecents.Name = "btnClearRecents"
        Me.btnClearRecents.Size = New System.Drawing.Size(78, 21)
        Me.btnClearRecents.TabIndex = 19
        Me.btnClearRecents.Text = "Limpar"
        Me.btnClearRecents.UseVisualStyleBackColor = True
        '
        'infofile
        '
        Me.infofile.Name = "infofile"
        Me.infofile.Size = New System.Drawing.Size(86, 17)
        Me.infofile.Text = "Adaptado por :"
        '
        'StatusFile
        '
        Me.StatusFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.infofile, Me.ToolStripStatusLabel1})
        Me.StatusFile.Location = New System.Drawing.Point(0, 602)
        Me.StatusFile.Name = "StatusFile"
        Me.StatusFile.Padding = New System.Windows.Forms.Padding(1, 0, 12, 0)
        Me.StatusFile.Size = New System.Drawing.Size(880, 22)
        Me.StatusFile.TabIndex = 8
        Me.StatusFile.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.Red
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(86, 17)
        Me.ToolStripStatusLabel1.Text = "Lanvevio .net"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ClientSize = New System.Drawing.Size(880, 624)
        Me.Controls.Add(Me.btnClearRecents)
        Me.Controls.Add(Me.btnClearQuery)
        Me.Controls.Add(Me.cboRecent)
        Me.Controls.Add(Me.btnExecuteQuery)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TabResult)
        Me.Controls.Add(Me.txtQuery)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnConnStringCheck)
        Me.Controls.Add(Me.txtConnString)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.StatusFile)
        Me.Controls.Add(Me.trvTables)
        Me.Controls.Add(Me.btnOpenDbase)
        Me.Controls.Add(Me.TabConDB)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consultas em Banco de dados Access"
        Me.GroupBox1.ResumeLayout(False)
        Me.TabConDB.ResumeLayout(False)
        Me.tbAccess2003.ResumeLayout(False)
        Me.tbAccess2003.PerformLayout()
        Me.tbAccess2007.ResumeLayout(False)
        Me.tbAccess2007.PerformLayout()
        Me.ConMenuTrv.ResumeLayout(False)
        Me.TabResult.ResumeLayout(False)
        Me.ConMenuResult.ResumeLayout(False)
        Me.tbPage1.ResumeLayout(False)
        Me.tbPage1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.dgv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusFile.ResumeLayout(False)
        Me.StatusFile.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboDatabase As System.Windows.Forms.ComboBox
    Friend WithEvents TabConDB As System.Windows.Forms.TabControl
    Friend WithEvents tbAccess2003 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbAccess2007 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPassAccess2003 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnFileAccess2003 As System.Windows.Forms.Button
    Friend WithEvents txtFileAccess2003 As System.Windows.Forms.TextBox
    Friend WithEvents txtPassAccess2007 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnFileAccess2007 As System.Windows.Forms.Button
    Friend WithEvents txtFileAccess2007 As System.Windows.Forms.TextBox
    Friend WithEvents btnOpenDbase As System.Windows.Forms.Button
    Friend WithEvents trvTables As System.Windows.Forms.TreeView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtConnString As System.Windows.Forms.TextBox
    Friend WithEvents btnConnStringCheck As System.Windows.Forms.Button
    Friend WithEvents txtQuery As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnExecuteQuery As System.Windows.Forms.Button
    Friend WithEvents TabResult As System.Windows.Forms.TabControl
    Friend WithEvents tbPage1 As System.Windows.Forms.TabPage
    Friend WithEvents dgv1 As System.Windows.Forms.DataGridView
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents ConMenuResult As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnRClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnRCloseOther As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboRecent As System.Windows.Forms.ComboBox
    Friend WithEvents btnClearQuery As System.Windows.Forms.Button
    Friend WithEvents btnClearRecents As System.Windows.Forms.Button
    Friend WithEvents ConMenuTrv As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents infofile As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusFile As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel

End Class
