<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Verzeichnisse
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Verzeichnisse))
        Me.butCancel = New System.Windows.Forms.Button()
        Me.butOK = New System.Windows.Forms.Button()
        Me.lblConfigPath = New System.Windows.Forms.Label()
        Me.rbMeasRoutinePath = New System.Windows.Forms.RadioButton()
        Me.rbCustom = New System.Windows.Forms.RadioButton()
        Me.btMeasRoutinePath = New System.Windows.Forms.Button()
        Me.tboxlMeasRoutinePath = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'butCancel
        '
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCancel.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.butCancel.FlatAppearance.BorderSize = 2
        Me.butCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butCancel.ForeColor = System.Drawing.Color.White
        Me.butCancel.Location = New System.Drawing.Point(546, 257)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(112, 25)
        Me.butCancel.TabIndex = 104
        Me.butCancel.Text = "Abbrechen"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'butOK
        '
        Me.butOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butOK.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.butOK.FlatAppearance.BorderSize = 2
        Me.butOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butOK.ForeColor = System.Drawing.Color.White
        Me.butOK.Location = New System.Drawing.Point(428, 256)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(112, 26)
        Me.butOK.TabIndex = 103
        Me.butOK.Text = "Ok"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'lblConfigPath
        '
        Me.lblConfigPath.AutoSize = True
        Me.lblConfigPath.ForeColor = System.Drawing.Color.White
        Me.lblConfigPath.Location = New System.Drawing.Point(18, 27)
        Me.lblConfigPath.Name = "lblConfigPath"
        Me.lblConfigPath.Size = New System.Drawing.Size(176, 13)
        Me.lblConfigPath.TabIndex = 105
        Me.lblConfigPath.Text = "Konfigurationsdatei speichern unter:"
        '
        'rbMeasRoutinePath
        '
        Me.rbMeasRoutinePath.AutoSize = True
        Me.rbMeasRoutinePath.ForeColor = System.Drawing.Color.White
        Me.rbMeasRoutinePath.Location = New System.Drawing.Point(41, 52)
        Me.rbMeasRoutinePath.Name = "rbMeasRoutinePath"
        Me.rbMeasRoutinePath.Size = New System.Drawing.Size(125, 17)
        Me.rbMeasRoutinePath.TabIndex = 106
        Me.rbMeasRoutinePath.TabStop = True
        Me.rbMeasRoutinePath.Text = "Pfad der Messroutine"
        Me.rbMeasRoutinePath.UseVisualStyleBackColor = True
        '
        'rbCustom
        '
        Me.rbCustom.AutoSize = True
        Me.rbCustom.ForeColor = System.Drawing.Color.White
        Me.rbCustom.Location = New System.Drawing.Point(41, 75)
        Me.rbCustom.Name = "rbCustom"
        Me.rbCustom.Size = New System.Drawing.Size(104, 17)
        Me.rbCustom.TabIndex = 107
        Me.rbCustom.TabStop = True
        Me.rbCustom.Text = "Benutzerdefiniert"
        Me.rbCustom.UseVisualStyleBackColor = True
        '
        'btMeasRoutinePath
        '
        Me.btMeasRoutinePath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btMeasRoutinePath.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.btMeasRoutinePath.FlatAppearance.BorderSize = 2
        Me.btMeasRoutinePath.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btMeasRoutinePath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btMeasRoutinePath.ForeColor = System.Drawing.Color.White
        Me.btMeasRoutinePath.Location = New System.Drawing.Point(625, 70)
        Me.btMeasRoutinePath.Name = "btMeasRoutinePath"
        Me.btMeasRoutinePath.Size = New System.Drawing.Size(33, 26)
        Me.btMeasRoutinePath.TabIndex = 110
        Me.btMeasRoutinePath.Text = "..."
        Me.btMeasRoutinePath.UseVisualStyleBackColor = True
        '
        'tboxlMeasRoutinePath
        '
        Me.tboxlMeasRoutinePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tboxlMeasRoutinePath.Location = New System.Drawing.Point(172, 74)
        Me.tboxlMeasRoutinePath.Name = "tboxlMeasRoutinePath"
        Me.tboxlMeasRoutinePath.Size = New System.Drawing.Size(447, 20)
        Me.tboxlMeasRoutinePath.TabIndex = 111
        Me.tboxlMeasRoutinePath.Text = "C:\Users\Public"
        '
        'Verzeichnisse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(670, 294)
        Me.Controls.Add(Me.tboxlMeasRoutinePath)
        Me.Controls.Add(Me.btMeasRoutinePath)
        Me.Controls.Add(Me.rbCustom)
        Me.Controls.Add(Me.rbMeasRoutinePath)
        Me.Controls.Add(Me.lblConfigPath)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Verzeichnisse"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Verzeichnisse"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents butCancel As Button
    Friend WithEvents butOK As Button
    Friend WithEvents lblConfigPath As Label
    Friend WithEvents rbMeasRoutinePath As RadioButton
    Friend WithEvents rbCustom As RadioButton
    Friend WithEvents btMeasRoutinePath As Button
    Friend WithEvents tboxlMeasRoutinePath As TextBox
End Class
