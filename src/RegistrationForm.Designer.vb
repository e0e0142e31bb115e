<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegistrationForm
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chip = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nick = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.kind = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.breed = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.sex = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.birthday = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.color = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.o_name = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.o_address = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.o_passport = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.o_email = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.o_phone = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.o_desc = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.o_before = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Чип"
        '
        'chip
        '
        Me.chip.MaxLength = 15
        Me.chip.Location = New System.Drawing.Point(150, 15)
        Me.chip.Name = "chip"
        Me.chip.Size = New System.Drawing.Size(300, 20)
        Me.chip.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Кличка"
        '
        'nick
        '
        Me.nick.Location = New System.Drawing.Point(150, 43)
        Me.nick.Name = "nick"
        Me.nick.Size = New System.Drawing.Size(300, 20)
        Me.nick.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Вид"
        '
        'kind
        '
        Me.kind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.kind.Location = New System.Drawing.Point(150, 71)
        Me.kind.Name = "kind"
        Me.kind.Size = New System.Drawing.Size(300, 20)
        Me.kind.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 102)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Порода"
        '
        'breed
        '
        Me.breed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.breed.Location = New System.Drawing.Point(150, 99)
        Me.breed.Name = "breed"
        Me.breed.Size = New System.Drawing.Size(300, 20)
        Me.breed.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 130)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Пол"
        '
        'sex
        '
        Me.sex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.sex.Items.AddRange(New Object() {"самец", "самка"})
        Me.sex.Location = New System.Drawing.Point(150, 127)
        Me.sex.Name = "sex"
        Me.sex.Size = New System.Drawing.Size(300, 20)
        Me.sex.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 158)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Дата рождения"
        '
        'birthday
        '
        Me.birthday.Location = New System.Drawing.Point(150, 155)
        Me.birthday.Name = "birthday"
        Me.birthday.Size = New System.Drawing.Size(300, 20)
        Me.birthday.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 186)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Окрас"
        '
        'color
        '
        Me.color.Location = New System.Drawing.Point(150, 183)
        Me.color.Name = "color"
        Me.color.Size = New System.Drawing.Size(300, 20)
        Me.color.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 214)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Владелец"
        '
        'o_name
        '
        Me.o_name.Location = New System.Drawing.Point(150, 211)
        Me.o_name.Name = "o_name"
        Me.o_name.Size = New System.Drawing.Size(300, 20)
        Me.o_name.TabIndex = 7
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 242)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Адрес владельца"
        '
        'o_address
        '
        Me.o_address.Location = New System.Drawing.Point(150, 239)
        Me.o_address.Name = "o_address"
        Me.o_address.Size = New System.Drawing.Size(300, 20)
        Me.o_address.TabIndex = 8
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 270)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Паспорт владельца"
        '
        'o_passport
        '
        Me.o_passport.Location = New System.Drawing.Point(150, 267)
        Me.o_passport.Name = "o_passport"
        Me.o_passport.Size = New System.Drawing.Size(300, 20)
        Me.o_passport.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 298)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "E-mail"
        '
        'o_email
        '
        Me.o_email.Location = New System.Drawing.Point(150, 295)
        Me.o_email.Name = "o_email"
        Me.o_email.Size = New System.Drawing.Size(300, 20)
        Me.o_email.TabIndex = 10
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 326)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Телефон"
        '
        'o_phone
        '
        Me.o_phone.Location = New System.Drawing.Point(150, 323)
        Me.o_phone.Name = "o_phone"
        Me.o_phone.Size = New System.Drawing.Size(300, 20)
        Me.o_phone.TabIndex = 11
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 354)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Примечание"
        '
        'o_desc
        '
        Me.o_desc.Location = New System.Drawing.Point(150, 351)
        Me.o_desc.Name = "o_desc"
        Me.o_desc.Size = New System.Drawing.Size(300, 20)
        Me.o_desc.TabIndex = 12
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 382)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Прежний владелец"
        '
        'o_before
        '
        Me.o_before.Location = New System.Drawing.Point(150, 379)
        Me.o_before.Name = "o_before"
        Me.o_before.Size = New System.Drawing.Size(300, 20)
        Me.o_before.TabIndex = 13
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(12, 420)
        Me.Label15.Name = "Label15"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(350, 412)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 30)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "Сохранить"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'RegistrationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(465, 457)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chip)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nick)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.kind)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.breed)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.sex)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.birthday)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.color)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.o_name)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.o_address)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.o_passport)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.o_email)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.o_phone)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.o_desc)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.o_before)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "RegistrationForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Регистрация животного"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chip As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nick As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents kind As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents breed As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents sex As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents birthday As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents color As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents o_name As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents o_address As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents o_passport As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents o_email As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents o_phone As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents o_desc As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents o_before As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
