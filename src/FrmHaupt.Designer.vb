<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmHaupt
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmHaupt))
        Me.Dgv1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.lblStempelKey = New System.Windows.Forms.Label()
        Me.cbxStempelKey = New System.Windows.Forms.ComboBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MnuFHauptFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuConfigPath = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuConfigFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTipFirst = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusSConfig = New System.Windows.Forms.StatusStrip()
        Me.StatusConfig = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TogButTheme = New CeCreator.CustControl.CustomToggleButton()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.StatusSImport = New System.Windows.Forms.StatusStrip()
        Me.StatusImport = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.Dgv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusSConfig.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.StatusSImport.SuspendLayout()
        Me.SuspendLayout()
        '
        'Dgv1
        '
        Me.Dgv1.AllowUserToAddRows = False
        Me.Dgv1.AllowUserToDeleteRows = False
        Me.Dgv1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.Dgv1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.Dgv1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        Me.Dgv1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dgv1.Location = New System.Drawing.Point(0, 0)
        Me.Dgv1.Name = "Dgv1"
        Me.Dgv1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.Dgv1.RowTemplate.Height = 24
        Me.Dgv1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.Dgv1.Size = New System.Drawing.Size(784, 316)
        Me.Dgv1.TabIndex = 2
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle1
        Me.Column1.HeaderText = "Q-DAS K-Feld"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 87
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle2
        Me.Column2.HeaderText = "Stempel Nummer"
        Me.Column2.MinimumWidth = 200
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'butOK
        '
        Me.butOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butOK.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.butOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butOK.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butOK.ForeColor = System.Drawing.Color.White
        Me.butOK.Location = New System.Drawing.Point(553, 11)
        Me.butOK.Margin = New System.Windows.Forms.Padding(12, 4, 4, 4)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(100, 35)
        Me.butOK.TabIndex = 101
        Me.butOK.Text = "Ok"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'butCancel
        '
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCancel.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.butCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butCancel.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butCancel.ForeColor = System.Drawing.Color.White
        Me.butCancel.Location = New System.Drawing.Point(666, 11)
        Me.butCancel.Margin = New System.Windows.Forms.Padding(9)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(100, 35)
        Me.butCancel.TabIndex = 102
        Me.butCancel.Text = "Abbrechen"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'lblStempelKey
        '
        Me.lblStempelKey.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStempelKey.AutoSize = True
        Me.lblStempelKey.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStempelKey.ForeColor = System.Drawing.Color.White
        Me.lblStempelKey.Location = New System.Drawing.Point(9, 16)
        Me.lblStempelKey.Margin = New System.Windows.Forms.Padding(9)
        Me.lblStempelKey.Name = "lblStempelKey"
        Me.lblStempelKey.Size = New System.Drawing.Size(86, 18)
        Me.lblStempelKey.TabIndex = 104
        Me.lblStempelKey.Text = "Stempel Key"
        '
        'cbxStempelKey
        '
        Me.cbxStempelKey.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbxStempelKey.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.cbxStempelKey.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxStempelKey.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbxStempelKey.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxStempelKey.ForeColor = System.Drawing.Color.White
        Me.cbxStempelKey.FormattingEnabled = True
        Me.cbxStempelKey.Items.AddRange(New Object() {"K2001", "K2002"})
        Me.cbxStempelKey.Location = New System.Drawing.Point(126, 13)
        Me.cbxStempelKey.Name = "cbxStempelKey"
        Me.cbxStempelKey.Size = New System.Drawing.Size(100, 26)
        Me.cbxStempelKey.TabIndex = 106
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.MenuStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MenuStrip1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuFHauptFile, Me.MnuConfigPath, Me.MnuConfigFile})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Margin = New System.Windows.Forms.Padding(3)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(9, 2, 0, 2)
        Me.MenuStrip1.ShowItemToolTips = True
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 42)
        Me.MenuStrip1.TabIndex = 108
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MnuFHauptFile
        '
        Me.MnuFHauptFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.MnuFHauptFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.MnuFHauptFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuExit})
        Me.MnuFHauptFile.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuFHauptFile.ForeColor = System.Drawing.Color.White
        Me.MnuFHauptFile.Image = My.Resources.Resources.FileWhite
        Me.MnuFHauptFile.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(29, Byte), Integer), CType(CType(56, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.MnuFHauptFile.Name = "MnuFHauptFile"
        Me.MnuFHauptFile.Size = New System.Drawing.Size(53, 38)
        Me.MnuFHauptFile.Text = "Datei"
        Me.MnuFHauptFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'MnuExit
        '
        Me.MnuExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.MnuExit.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuExit.ForeColor = System.Drawing.Color.White
        Me.MnuExit.Name = "MnuExit"
        Me.MnuExit.Size = New System.Drawing.Size(129, 22)
        Me.MnuExit.Text = "Beenden"
        '
        'MnuConfigPath
        '
        Me.MnuConfigPath.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.MnuConfigPath.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuConfigPath.ForeColor = System.Drawing.Color.White
        Me.MnuConfigPath.Image = My.Resources.Resources.FolderWhite
        Me.MnuConfigPath.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(29, Byte), Integer), CType(CType(56, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.MnuConfigPath.Name = "MnuConfigPath"
        Me.MnuConfigPath.Size = New System.Drawing.Size(64, 38)
        Me.MnuConfigPath.Text = "Ordner"
        Me.MnuConfigPath.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'MnuConfigFile
        '
        Me.MnuConfigFile.ForeColor = System.Drawing.Color.White
        Me.MnuConfigFile.Image = My.Resources.Resources.ImportWhite
        Me.MnuConfigFile.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(29, Byte), Integer), CType(CType(56, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.MnuConfigFile.Name = "MnuConfigFile"
        Me.MnuConfigFile.Size = New System.Drawing.Size(59, 38)
        Me.MnuConfigFile.Text = "Konfig"
        Me.MnuConfigFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'StatusSConfig
        '
        Me.StatusSConfig.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.StatusSConfig.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusSConfig.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusConfig})
        Me.StatusSConfig.Location = New System.Drawing.Point(0, 439)
        Me.StatusSConfig.Name = "StatusSConfig"
        Me.StatusSConfig.Size = New System.Drawing.Size(784, 22)
        Me.StatusSConfig.TabIndex = 112
        Me.StatusSConfig.Text = "StatusStrip1"
        '
        'StatusConfig
        '
        Me.StatusConfig.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusConfig.ForeColor = System.Drawing.Color.White
        Me.StatusConfig.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusConfig.Name = "StatusConfig"
        Me.StatusConfig.Size = New System.Drawing.Size(769, 22)
        Me.StatusConfig.Spring = True
        Me.StatusConfig.Text = "Konfiguration:"
        Me.StatusConfig.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TogButTheme
        '
        Me.TogButTheme.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TogButTheme.AutoSize = True
        Me.TogButTheme.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.TogButTheme.Location = New System.Drawing.Point(733, 14)
        Me.TogButTheme.Margin = New System.Windows.Forms.Padding(6)
        Me.TogButTheme.MinimumSize = New System.Drawing.Size(36, 18)
        Me.TogButTheme.Name = "TogButTheme"
        Me.TogButTheme.OffBackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.TogButTheme.OffToggleColor = System.Drawing.Color.White
        Me.TogButTheme.OnBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.TogButTheme.OnToggleColor = System.Drawing.Color.White
        Me.TogButTheme.Size = New System.Drawing.Size(36, 18)
        Me.TogButTheme.TabIndex = 107
        Me.TogButTheme.Text = ""
        Me.TogButTheme.UseVisualStyleBackColor = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 42)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Dgv1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.cbxStempelKey)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStempelKey)
        Me.SplitContainer1.Panel2.Controls.Add(Me.butOK)
        Me.SplitContainer1.Panel2.Controls.Add(Me.butCancel)
        Me.SplitContainer1.Size = New System.Drawing.Size(784, 375)
        Me.SplitContainer1.SplitterDistance = 316
        Me.SplitContainer1.TabIndex = 115
        '
        'StatusSImport
        '
        Me.StatusSImport.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.StatusSImport.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusSImport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusImport})
        Me.StatusSImport.Location = New System.Drawing.Point(0, 417)
        Me.StatusSImport.Name = "StatusSImport"
        Me.StatusSImport.Size = New System.Drawing.Size(784, 22)
        Me.StatusSImport.TabIndex = 107
        Me.StatusSImport.Text = "StatusStrip1"
        '
        'StatusImport
        '
        Me.StatusImport.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusImport.ForeColor = System.Drawing.Color.White
        Me.StatusImport.Name = "StatusImport"
        Me.StatusImport.Size = New System.Drawing.Size(769, 17)
        Me.StatusImport.Spring = True
        Me.StatusImport.Text = "Import:"
        Me.StatusImport.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmHaupt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TogButTheme)
        Me.Controls.Add(Me.StatusSImport)
        Me.Controls.Add(Me.StatusSConfig)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(535, 240)
        Me.Name = "FrmHaupt"
        Me.RightToLeftLayout = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CeCreator"
        CType(Me.Dgv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusSConfig.ResumeLayout(False)
        Me.StatusSConfig.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.StatusSImport.ResumeLayout(False)
        Me.StatusSImport.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Dgv1 As DataGridView
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents butOK As Button
    Friend WithEvents butCancel As Button
    Friend WithEvents lblStempelKey As Label
    Friend WithEvents cbxStempelKey As ComboBox
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents MnuFHauptFile As ToolStripMenuItem
    Friend WithEvents MnuExit As ToolStripMenuItem
    Friend WithEvents MnuConfigPath As ToolStripMenuItem
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents ToolTipFirst As ToolTip
    Friend WithEvents StatusSConfig As StatusStrip
    Friend WithEvents StatusConfig As ToolStripStatusLabel
    Friend WithEvents MnuConfigFile As ToolStripMenuItem
    Friend WithEvents TogButTheme As CustControl.CustomToggleButton
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents StatusSImport As StatusStrip
    Friend WithEvents StatusImport As ToolStripStatusLabel
End Class
