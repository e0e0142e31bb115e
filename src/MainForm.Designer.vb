<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.search = New System.Windows.Forms.TextBox()
        Me.РегистрацияToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.РегистрацияToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ВыгрузкаToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.НастройкиToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ПорталAnimalIDToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.СправкаToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.РегистрацияToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.РегистрацияToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ВыгрузкаToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.СайтAnimalIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.СправкаToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(12, 440)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScrollBarsEnabled = False
        Me.WebBrowser1.Size = New System.Drawing.Size(928, 161)
        Me.WebBrowser1.TabIndex = 2
        Me.WebBrowser1.Url = New System.Uri("", System.UriKind.Relative)
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowDrop = True
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.ControlLight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.GridColor = System.Drawing.SystemColors.ActiveBorder
        Me.DataGridView1.Location = New System.Drawing.Point(12, 38)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(928, 386)
        Me.DataGridView1.TabIndex = 0
        '
        'search
        '
        Me.search.Location = New System.Drawing.Point(688, 8)
        Me.search.Name = "search"
        Me.search.Size = New System.Drawing.Size(253, 20)
        Me.search.TabIndex = 1
        '
        'РегистрацияToolStripMenuItem1
        '
        Me.РегистрацияToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.РегистрацияToolStripMenuItem1.Name = "РегистрацияToolStripMenuItem1"
        Me.РегистрацияToolStripMenuItem1.Size = New System.Drawing.Size(88, 20)
        Me.РегистрацияToolStripMenuItem1.Text = "Регистрация"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.РегистрацияToolStripMenuItem3, Me.ВыгрузкаToolStripMenuItem3, Me.НастройкиToolStripMenuItem3, Me.ПорталAnimalIDToolStripMenuItem3, Me.СправкаToolStripMenuItem3})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(953, 32)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'РегистрацияToolStripMenuItem3
        '
        Me.РегистрацияToolStripMenuItem3.Image = CType(resources.GetObject("РегистрацияToolStripMenuItem3.Image"), System.Drawing.Image)
        Me.РегистрацияToolStripMenuItem3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.РегистрацияToolStripMenuItem3.Name = "РегистрацияToolStripMenuItem3"
        Me.РегистрацияToolStripMenuItem3.Size = New System.Drawing.Size(112, 28)
        Me.РегистрацияToolStripMenuItem3.Text = "Регистрация"
        '
        'ВыгрузкаToolStripMenuItem3
        '
        Me.ВыгрузкаToolStripMenuItem3.Image = CType(resources.GetObject("ВыгрузкаToolStripMenuItem3.Image"), System.Drawing.Image)
        Me.ВыгрузкаToolStripMenuItem3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ВыгрузкаToolStripMenuItem3.Name = "ВыгрузкаToolStripMenuItem3"
        Me.ВыгрузкаToolStripMenuItem3.Size = New System.Drawing.Size(94, 28)
        Me.ВыгрузкаToolStripMenuItem3.Text = "Выгрузка"
        '
        'НастройкиToolStripMenuItem3
        '
        Me.НастройкиToolStripMenuItem3.Image = CType(resources.GetObject("НастройкиToolStripMenuItem3.Image"), System.Drawing.Image)
        Me.НастройкиToolStripMenuItem3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.НастройкиToolStripMenuItem3.Name = "НастройкиToolStripMenuItem3"
        Me.НастройкиToolStripMenuItem3.Size = New System.Drawing.Size(103, 28)
        Me.НастройкиToolStripMenuItem3.Text = "Настройки"
        '
        'ПорталAnimalIDToolStripMenuItem3
        '
        Me.ПорталAnimalIDToolStripMenuItem3.Image = CType(resources.GetObject("ПорталAnimalIDToolStripMenuItem3.Image"), System.Drawing.Image)
        Me.ПорталAnimalIDToolStripMenuItem3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ПорталAnimalIDToolStripMenuItem3.Name = "ПорталAnimalIDToolStripMenuItem3"
        Me.ПорталAnimalIDToolStripMenuItem3.Size = New System.Drawing.Size(141, 28)
        Me.ПорталAnimalIDToolStripMenuItem3.Text = "Портал Animal-ID"
        '
        'СправкаToolStripMenuItem3
        '
        Me.СправкаToolStripMenuItem3.Image = CType(resources.GetObject("СправкаToolStripMenuItem3.Image"), System.Drawing.Image)
        Me.СправкаToolStripMenuItem3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.СправкаToolStripMenuItem3.Name = "СправкаToolStripMenuItem3"
        Me.СправкаToolStripMenuItem3.Size = New System.Drawing.Size(89, 28)
        Me.СправкаToolStripMenuItem3.Text = "Справка"
        '
        'РегистрацияToolStripMenuItem2
        '
        Me.РегистрацияToolStripMenuItem2.Name = "РегистрацияToolStripMenuItem2"
        Me.РегистрацияToolStripMenuItem2.Size = New System.Drawing.Size(104, 20)
        Me.РегистрацияToolStripMenuItem2.Text = "Регистрация"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.Location = New System.Drawing.Point(654, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "     "
        '
        'РегистрацияToolStripMenuItem
        '
        Me.РегистрацияToolStripMenuItem.Image = CType(resources.GetObject("РегистрацияToolStripMenuItem.Image"), System.Drawing.Image)
        Me.РегистрацияToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.РегистрацияToolStripMenuItem.Name = "РегистрацияToolStripMenuItem"
        Me.РегистрацияToolStripMenuItem.Padding = New System.Windows.Forms.Padding(14, 0, 14, 0)
        Me.РегистрацияToolStripMenuItem.Size = New System.Drawing.Size(132, 28)
        Me.РегистрацияToolStripMenuItem.Text = "Регистрация"
        '
        'ВыгрузкаToolStripMenuItem
        '
        Me.ВыгрузкаToolStripMenuItem.Image = CType(resources.GetObject("ВыгрузкаToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ВыгрузкаToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ВыгрузкаToolStripMenuItem.Name = "ВыгрузкаToolStripMenuItem"
        Me.ВыгрузкаToolStripMenuItem.Padding = New System.Windows.Forms.Padding(14, 0, 14, 0)
        Me.ВыгрузкаToolStripMenuItem.Size = New System.Drawing.Size(114, 28)
        Me.ВыгрузкаToolStripMenuItem.Text = "Выгрузка"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Image = CType(resources.GetObject("SettingsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SettingsToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Padding = New System.Windows.Forms.Padding(14, 0, 14, 0)
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(123, 28)
        Me.SettingsToolStripMenuItem.Text = "Настройки"
        '
        'СайтAnimalIDToolStripMenuItem
        '
        Me.СайтAnimalIDToolStripMenuItem.Image = CType(resources.GetObject("СайтAnimalIDToolStripMenuItem.Image"), System.Drawing.Image)
        Me.СайтAnimalIDToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.СайтAnimalIDToolStripMenuItem.Name = "СайтAnimalIDToolStripMenuItem"
        Me.СайтAnimalIDToolStripMenuItem.Padding = New System.Windows.Forms.Padding(14, 0, 14, 0)
        Me.СайтAnimalIDToolStripMenuItem.Size = New System.Drawing.Size(146, 28)
        Me.СайтAnimalIDToolStripMenuItem.Text = "Сайт Animal-ID"
        '
        'СправкаToolStripMenuItem
        '
        Me.СправкаToolStripMenuItem.Image = CType(resources.GetObject("СправкаToolStripMenuItem.Image"), System.Drawing.Image)
        Me.СправкаToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.СправкаToolStripMenuItem.Name = "СправкаToolStripMenuItem"
        Me.СправкаToolStripMenuItem.Padding = New System.Windows.Forms.Padding(14, 0, 14, 0)
        Me.СправкаToolStripMenuItem.Size = New System.Drawing.Size(109, 28)
        Me.СправкаToolStripMenuItem.Text = "Справка"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(953, 613)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.search)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MainForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Программа Animal-ID"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents search As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents СправкаToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents РегистрацияToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents СайтAnimalIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ВыгрузкаToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents РегистрацияToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents РегистрацияToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents РегистрацияToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ВыгрузкаToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents НастройкиToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ПорталAnimalIDToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents СправкаToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem

End Class
