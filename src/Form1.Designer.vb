<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form 替代 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RegisterButton = New System.Windows.Forms.Button
        Me.ReplaceButton = New System.Windows.Forms.Button
        Me.UnregisterButton = New System.Windows.Forms.Button
        Me.HotkeyGroupBox = New System.Windows.Forms.GroupBox
        Me.HotkeyID = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.AltCheckBox = New System.Windows.Forms.CheckBox
        Me.KeyComboBox = New System.Windows.Forms.ComboBox
        Me.ShiftCheckBox = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.CtrlCheckBox = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.ClearButton = New System.Windows.Forms.Button
        Me.NameLabel = New System.Windows.Forms.Label
        Me.IdLabel = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.HotkeyGroupBox.SuspendLayout()
        CType(Me.HotkeyID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RegisterButton
        '
        Me.RegisterButton.Enabled = False
        Me.RegisterButton.Location = New System.Drawing.Point(3, 3)
        Me.RegisterButton.Name = "RegisterButton"
        Me.RegisterButton.Size = New System.Drawing.Size(72, 23)
        Me.RegisterButton.TabIndex = 0
        Me.RegisterButton.Text = "注册热键"
        Me.RegisterButton.UseVisualStyleBackColor = True
        '
        'ReplaceButton
        '
        Me.ReplaceButton.Enabled = False
        Me.ReplaceButton.Location = New System.Drawing.Point(81, 3)
        Me.ReplaceButton.Name = "ReplaceButton"
        Me.ReplaceButton.Size = New System.Drawing.Size(72, 23)
        Me.ReplaceButton.TabIndex = 1
        Me.ReplaceButton.Text = "Replace"
        Me.ReplaceButton.UseVisualStyleBackColor = True
        '
        'UnregisterButton
        '
        Me.UnregisterButton.Enabled = False
        Me.UnregisterButton.Location = New System.Drawing.Point(159, 3)
        Me.UnregisterButton.Name = "UnregisterButton"
        Me.UnregisterButton.Size = New System.Drawing.Size(72, 23)
        Me.UnregisterButton.TabIndex = 2
        Me.UnregisterButton.Text = "删除热键"
        Me.UnregisterButton.UseVisualStyleBackColor = True
        '
        'HotkeyGroupBox
        '
        Me.HotkeyGroupBox.Controls.Add(Me.HotkeyID)
        Me.HotkeyGroupBox.Controls.Add(Me.Label1)
        Me.HotkeyGroupBox.Controls.Add(Me.Label5)
        Me.HotkeyGroupBox.Controls.Add(Me.AltCheckBox)
        Me.HotkeyGroupBox.Controls.Add(Me.KeyComboBox)
        Me.HotkeyGroupBox.Controls.Add(Me.ShiftCheckBox)
        Me.HotkeyGroupBox.Controls.Add(Me.Label6)
        Me.HotkeyGroupBox.Controls.Add(Me.CtrlCheckBox)
        Me.HotkeyGroupBox.Location = New System.Drawing.Point(204, 12)
        Me.HotkeyGroupBox.Name = "HotkeyGroupBox"
        Me.HotkeyGroupBox.Size = New System.Drawing.Size(234, 134)
        Me.HotkeyGroupBox.TabIndex = 1
        Me.HotkeyGroupBox.TabStop = False
        Me.HotkeyGroupBox.Text = "注册新的热键"
        '
        'HotkeyID
        '
        Me.HotkeyID.Location = New System.Drawing.Point(64, 95)
        Me.HotkeyID.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.HotkeyID.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.HotkeyID.Name = "HotkeyID"
        Me.HotkeyID.Size = New System.Drawing.Size(56, 20)
        Me.HotkeyID.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "ID:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(28, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "单独热键:"
        '
        'AltCheckBox
        '
        Me.AltCheckBox.AutoSize = True
        Me.AltCheckBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AltCheckBox.Location = New System.Drawing.Point(184, 25)
        Me.AltCheckBox.Name = "AltCheckBox"
        Me.AltCheckBox.Size = New System.Drawing.Size(38, 17)
        Me.AltCheckBox.TabIndex = 3
        Me.AltCheckBox.Text = "Alt"
        Me.AltCheckBox.UseVisualStyleBackColor = True
        '
        'KeyComboBox
        '
        Me.KeyComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.KeyComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.KeyComboBox.Location = New System.Drawing.Point(64, 56)
        Me.KeyComboBox.Name = "KeyComboBox"
        Me.KeyComboBox.Size = New System.Drawing.Size(157, 21)
        Me.KeyComboBox.Sorted = True
        Me.KeyComboBox.TabIndex = 5
        '
        'ShiftCheckBox
        '
        Me.ShiftCheckBox.AutoSize = True
        Me.ShiftCheckBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ShiftCheckBox.Location = New System.Drawing.Point(124, 25)
        Me.ShiftCheckBox.Name = "ShiftCheckBox"
        Me.ShiftCheckBox.Size = New System.Drawing.Size(47, 17)
        Me.ShiftCheckBox.TabIndex = 2
        Me.ShiftCheckBox.Text = "Shift"
        Me.ShiftCheckBox.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "组合键:"
        '
        'CtrlCheckBox
        '
        Me.CtrlCheckBox.AutoSize = True
        Me.CtrlCheckBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrlCheckBox.Location = New System.Drawing.Point(64, 25)
        Me.CtrlCheckBox.Name = "CtrlCheckBox"
        Me.CtrlCheckBox.Size = New System.Drawing.Size(41, 17)
        Me.CtrlCheckBox.TabIndex = 1
        Me.CtrlCheckBox.Text = "Ctrl"
        Me.CtrlCheckBox.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.RegisterButton, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.UnregisterButton, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ReplaceButton, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(202, 191)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(234, 30)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(12, 12)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(186, 134)
        Me.ListBox1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "热键:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.ClearButton)
        Me.GroupBox1.Controls.Add(Me.NameLabel)
        Me.GroupBox1.Controls.Add(Me.IdLabel)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 152)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(186, 68)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "最后热键被按下"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button1.Location = New System.Drawing.Point(125, 42)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(55, 23)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "保存!"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'ClearButton
        '
        Me.ClearButton.Location = New System.Drawing.Point(140, 11)
        Me.ClearButton.Name = "ClearButton"
        Me.ClearButton.Size = New System.Drawing.Size(40, 23)
        Me.ClearButton.TabIndex = 2
        Me.ClearButton.Text = "Clear"
        Me.ClearButton.UseVisualStyleBackColor = True
        '
        'NameLabel
        '
        Me.NameLabel.Location = New System.Drawing.Point(50, 44)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.Size = New System.Drawing.Size(130, 23)
        Me.NameLabel.TabIndex = 4
        '
        'IdLabel
        '
        Me.IdLabel.Location = New System.Drawing.Point(50, 16)
        Me.IdLabel.Name = "IdLabel"
        Me.IdLabel.Size = New System.Drawing.Size(84, 23)
        Me.IdLabel.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(19, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Id:"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(448, 233)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.HotkeyGroupBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(454, 257)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "热键管理  "
        Me.HotkeyGroupBox.ResumeLayout(False)
        Me.HotkeyGroupBox.PerformLayout()
        CType(Me.HotkeyID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RegisterButton As System.Windows.Forms.Button
    Friend WithEvents ReplaceButton As System.Windows.Forms.Button
    Friend WithEvents UnregisterButton As System.Windows.Forms.Button
    Friend WithEvents HotkeyGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents AltCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents KeyComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ShiftCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CtrlCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents IdLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents HotkeyID As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
