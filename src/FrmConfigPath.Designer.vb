<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfigPath
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConfigPath))
        Me.rbDefault = New System.Windows.Forms.RadioButton()
        Me.rbCustom = New System.Windows.Forms.RadioButton()
        Me.btConfigPath = New System.Windows.Forms.Button()
        Me.tbConfigPath = New System.Windows.Forms.TextBox()
        Me.ToolTipOpt = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'rbDefault
        '
        Me.rbDefault.AutoSize = True
        Me.rbDefault.ForeColor = System.Drawing.Color.White
        Me.rbDefault.Location = New System.Drawing.Point(13, 13)
        Me.rbDefault.Margin = New System.Windows.Forms.Padding(6)
        Me.rbDefault.Name = "rbDefault"
        Me.rbDefault.Size = New System.Drawing.Size(81, 22)
        Me.rbDefault.TabIndex = 106
        Me.rbDefault.TabStop = True
        Me.rbDefault.Text = "Standard"
        Me.rbDefault.UseVisualStyleBackColor = True
        '
        'rbCustom
        '
        Me.rbCustom.AutoSize = True
        Me.rbCustom.ForeColor = System.Drawing.Color.White
        Me.rbCustom.Location = New System.Drawing.Point(13, 45)
        Me.rbCustom.Margin = New System.Windows.Forms.Padding(4)
        Me.rbCustom.Name = "rbCustom"
        Me.rbCustom.Size = New System.Drawing.Size(136, 22)
        Me.rbCustom.TabIndex = 107
        Me.rbCustom.TabStop = True
        Me.rbCustom.Text = "Benutzerdefiniert"
        Me.rbCustom.UseVisualStyleBackColor = True
        '
        'btConfigPath
        '
        Me.btConfigPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btConfigPath.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.btConfigPath.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btConfigPath.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btConfigPath.ForeColor = System.Drawing.Color.White
        Me.btConfigPath.Location = New System.Drawing.Point(423, 46)
        Me.btConfigPath.Margin = New System.Windows.Forms.Padding(4)
        Me.btConfigPath.Name = "btConfigPath"
        Me.btConfigPath.Size = New System.Drawing.Size(33, 23)
        Me.btConfigPath.TabIndex = 110
        Me.btConfigPath.Text = "..."
        Me.btConfigPath.UseVisualStyleBackColor = True
        '
        'tbConfigPath
        '
        Me.tbConfigPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbConfigPath.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbConfigPath.Location = New System.Drawing.Point(165, 46)
        Me.tbConfigPath.Margin = New System.Windows.Forms.Padding(4)
        Me.tbConfigPath.Name = "tbConfigPath"
        Me.tbConfigPath.ReadOnly = True
        Me.tbConfigPath.Size = New System.Drawing.Size(250, 23)
        Me.tbConfigPath.TabIndex = 111
        Me.tbConfigPath.Text = "C:\Users\Public"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.btConfigPath)
        Me.Panel1.Controls.Add(Me.rbDefault)
        Me.Panel1.Controls.Add(Me.tbConfigPath)
        Me.Panel1.Controls.Add(Me.rbCustom)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(460, 85)
        Me.Panel1.TabIndex = 113
        '
        'butOK
        '
        Me.butOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butOK.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.butOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butOK.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butOK.ForeColor = System.Drawing.Color.White
        Me.butOK.Location = New System.Drawing.Point(265, 97)
        Me.butOK.Margin = New System.Windows.Forms.Padding(4)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(100, 35)
        Me.butOK.TabIndex = 103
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
        Me.butCancel.Location = New System.Drawing.Point(372, 97)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(100, 35)
        Me.butCancel.TabIndex = 104
        Me.butCancel.Text = "Abbrechen"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'FrmConfigPath
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(484, 144)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(410, 175)
        Me.Name = "FrmConfigPath"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Verzeichnis für Konfigurationsdatei"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents rbDefault As RadioButton
    Friend WithEvents rbCustom As RadioButton
    Friend WithEvents btConfigPath As Button
    Friend WithEvents tbConfigPath As TextBox
    Friend WithEvents ToolTipOpt As ToolTip
    Friend WithEvents Panel1 As Panel
    Friend WithEvents butOK As Button
    Friend WithEvents butCancel As Button
End Class
