' Lets the user edit the server address and script name held in the XML settings document, and
' refresh the local animals table from the server. On load, the form fills its fields from
' MainForm.xmlSettings. Saving validates both fields, rewrites settings.xml beside the executable
' and reloads MainForm.xmlSettings from that file. A refresh posts the clinic number and
' MainForm.CPU to the server and reads an XML reply; on an "ok" status it empties the animals
' table, inserts one row per returned animal and reloads the main grid. All network and database
' work runs on the UI thread, with Application.DoEvents used to repaint the progress label.
Imports System.Xml.Linq
Imports System.IO
Imports System.Data.OleDb
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Net
Imports System.Xml


Public Class SettingsForm

    ''' <summary>
    ''' Copies the current settings into the controls and drops the backup tab when MainForm.IC is
    ''' False. It also clears the red validation labels so a reopened form shows no old errors, and
    ''' resets the save caption because a successful save changes it.
    ''' </summary>
    Private Sub SettingsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = MainForm.xmlSettings.Element("Settings").Element("server").Value()
        TextBox2.Text = MainForm.xmlSettings.Element("Settings").Element("script").Value()
        Label4.Text = MainForm.clinicN
        Label5.Text = MainForm.xmlSettings.Element("Settings").Element("versionKinds").Value()
        Label7.Text = MainForm.xmlSettings.Element("Settings").Element("versionBreeds").Value()
        
        If Not MainForm.IC Then
            TabControl1.TabPages.RemoveByKey("backup")
        End If

        Label3.ForeColor = Color.Red
        Label6.ForeColor = Color.Red

        Label3.Text = ""
        Label6.Text = ""
        Button1.Text = "Сохранить"

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click

        ' Refresh is refused while MainForm.checkUnuploaded reports a positive count, because the
        ' refresh below deletes the whole local animals table. The dialog offers only OK, so the
        ' handler then exits.
        If MainForm.checkUnuploaded > 0 Then
            Dim dres = MessageBox.Show("Для обновления данных с сервера, выгрузите данные с компьютера.", "Обновление данных", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            If dres = Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        End If

        Label10.Text = "Соединение с сервером"
        ' DoEvents lets the status label repaint before the blocking network call, which runs on
        ' the UI thread.
        Application.DoEvents()

        ' The body is form-encoded as id=<clinic number>&code=<MainForm.CPU>, with both values
        ' inserted as they are.
        Dim command As String = "id=" & MainForm.clinicN & "&code=" & MainForm.CPU

        Dim data As Byte() = Encoding.UTF8.GetBytes(command)

        Dim request As WebRequest = WebRequest.Create(MainForm.Server + "a-animals")

        With request
            .Method = "POST"
            .ContentType = "application/x-www-form-urlencoded"
            ' ContentLength is the UTF-8 byte count rather than the character count, so it matches
            ' what is written to the request stream.
            .ContentLength = data.Length
        End With

        Dim rStream As Stream
        rStream = request.GetRequestStream()
        rStream.Write(data, 0, data.Length)
        rStream.Close()

        Label10.Text = "Получение данных"
        Application.DoEvents()
        ' GetResponse blocks until the server answers, and the whole reply is read into Output
        ' before any XML is parsed.
        Dim response As WebResponse = request.GetResponse()
        rStream = response.GetResponseStream()
        Dim sReader As New StreamReader(rStream)
        Dim Output As String = sReader.ReadToEnd()

        'поток закрыт, полученный ответ в переменной Output
        sReader.Close()
        rStream.Close()
        response.Close()

        Dim doc As New XmlDocument()
        doc.LoadXml(Output)

        Dim xstatus As XmlNodeList

        xstatus = doc.GetElementsByTagName("status")
        ' Only the first status element is inspected. "error" closes the form and "ok" replaces
        ' the data; any other value leaves the table unchanged and the label still showing the
        ' receiving step.
        If xstatus(0).InnerText = "error" Then
            'ошибка
            MessageBox.Show("Возможно вы используете незарегистрированную версию программы", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        ElseIf xstatus(0).InnerText = "ok" Then

            Label10.Text = "Обновление данных"

            'обновление данных
            Dim xanimals As XmlNodeList
            xanimals = doc.SelectNodes("/data/animals/animal")

            ' The table is emptied first, so after the loop it holds exactly those server records
            ' that inserted without error. An empty animals list leaves it empty.
            MainForm.makeRequest("DELETE FROM `animals`")

            For Each animal As XmlNode In xanimals
                ' Each record has its own Try. A missing attribute (GetNamedItem returns Nothing)
                ' or a rejected value shows the exception text, the loop moves on, and that record
                ' is absent from the table.
                Try
                    ' Every downloaded row gets status 1. OleDb binds parameters by position, so
                    ' the Add calls below must stay in the same order as the VALUES list.
                    Dim cmdInsert As New OleDb.OleDbCommand("INSERT INTO `animals` (`chip`, `nick`, `kind`, `breed`, `sex`, `birthday`, `color`, `o_name`, `o_address`, `o_passport`, `o_email`, `o_phone`, `o_desc`, `o_before`, `date_local`, `status`) VALUES (@chip, @nick, @kind, @breed, @sex, @birthday, @color, @o_name, @o_address, @o_passport, @o_email, @o_phone, @o_desc, @o_before, @date_local, 1)", MainForm.Connection)

                    cmdInsert.Parameters.Add("@chip", OleDbType.VarChar, 15)
                    cmdInsert.Parameters("@chip").Value = animal.Attributes.GetNamedItem("chip").Value
                    cmdInsert.Parameters.Add("@nick", OleDbType.VarChar, 100)
                    ' The nickname comes from the element's text; every other field comes from an
                    ' attribute.
                    cmdInsert.Parameters("@nick").Value = animal.InnerText
                    cmdInsert.Parameters.Add("@kind", OleDbType.Integer, 3)
                    cmdInsert.Parameters("@kind").Value = animal.Attributes.GetNamedItem("kind").Value
                    cmdInsert.Parameters.Add("@breed", OleDbType.Integer, 5)
                    cmdInsert.Parameters("@breed").Value = animal.Attributes.GetNamedItem("breed").Value
                    cmdInsert.Parameters.Add("@sex", OleDbType.Integer, 1)
                    cmdInsert.Parameters("@sex").Value = animal.Attributes.GetNamedItem("sex").Value
                    cmdInsert.Parameters.Add("@birthday", OleDbType.Date)
                    ' Date attributes are assigned as strings to Date-typed parameters and
                    ' converted when the command runs.
                    cmdInsert.Parameters("@birthday").Value = animal.Attributes.GetNamedItem("birthday").Value
                    cmdInsert.Parameters.Add("@color", OleDbType.VarChar, 50)
                    cmdInsert.Parameters("@color").Value = animal.Attributes.GetNamedItem("color").Value
                    cmdInsert.Parameters.Add("@o_name", OleDbType.VarChar, 200)
                    cmdInsert.Parameters("@o_name").Value = animal.Attributes.GetNamedItem("o_name").Value
                    cmdInsert.Parameters.Add("@o_address", OleDbType.VarChar, 255)
                    cmdInsert.Parameters("@o_address").Value = animal.Attributes.GetNamedItem("o_address").Value
                    cmdInsert.Parameters.Add("@o_passport", OleDbType.VarChar, 255)
                    cmdInsert.Parameters("@o_passport").Value = animal.Attributes.GetNamedItem("o_passport").Value
                    cmdInsert.Parameters.Add("@o_email", OleDbType.VarChar, 50)
                    cmdInsert.Parameters("@o_email").Value = animal.Attributes.GetNamedItem("o_email").Value
                    cmdInsert.Parameters.Add("@o_phone", OleDbType.VarChar, 50)
                    cmdInsert.Parameters("@o_phone").Value = animal.Attributes.GetNamedItem("o_phone").Value
                    cmdInsert.Parameters.Add("@o_desc", OleDbType.VarChar, 255)
                    cmdInsert.Parameters("@o_desc").Value = animal.Attributes.GetNamedItem("o_desc").Value
                    cmdInsert.Parameters.Add("@o_before", OleDbType.VarChar, 255)
                    cmdInsert.Parameters("@o_before").Value = animal.Attributes.GetNamedItem("o_before").Value
                    cmdInsert.Parameters.Add("@date_local", OleDbType.Date)
                    cmdInsert.Parameters("@date_local").Value = animal.Attributes.GetNamedItem("date_local").Value

                    cmdInsert.ExecuteNonQuery()

                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
            Next

            ' The inner join with kinds and breeds hides animals whose kind or breed id has no
            ' match. Sex 0 maps to the first label and any other value to the second, and rows are
            ' ordered newest date_local first.
            MainForm.fillGrid("SELECT a.id, a.chip, k.title AS kind, b.title AS breed, IIF(a.sex = 0, 'самец', 'самка') AS sex, a.nick, a.o_name, a.birthday, a.date_local, a.status FROM `animals` AS `a`, `kinds` AS `k`, `breeds` AS `b` WHERE a.kind = k.id AND b.id = a.breed ORDER BY `date_local` DESC")

            Label10.Text = "Данные успешно обновлены"

        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Label3.Text = ""
        Label6.Text = ""

        ' The trimmed text is written back so the saved value carries no surrounding spaces.
        TextBox1.Text = TextBox1.Text.Trim()
        Dim invalid As Boolean = False
        If Not Regex.Match(TextBox1.Text, "^(^https?:\/\/)([a-zA-Z0-9\-]+\.)+\w+(:\d+)?(\/[^\/\s]+)*/$").Success Then
            Label3.Text = "Введите корректный адрес сервера, например: http://www.registry.example/"
            invalid = True
        End If
        ' Script names allow only Latin letters, hyphens and underscores: "a-upload" passes and
        ' "upload2" fails.
        If Not Regex.Match(TextBox2.Text, "^[a-zA-Z\-_]+$").Success Then
            Label6.Text = "Введите корректное имя скрипта, например: a-upload"
            invalid = True
        End If

        ' Both checks run before this test, so both error labels can show at once.
        If Not invalid Then

            'Формируем файл настроек
            Dim settings As New XDocument(New XDeclaration("1.0", "utf-8", Nothing))
            ' The version values are copied from the current settings so that saving the address
            ' and script does not drop them.
            settings.Add(New XElement("Settings", _
                                       New XElement("server", TextBox1.Text), _
                                       New XElement("script", TextBox2.Text), _
                                       New XElement("versionKinds", MainForm.xmlSettings.Element("Settings").Element("versionKinds").Value()), _
                                       New XElement("versionBreeds", MainForm.xmlSettings.Element("Settings").Element("versionBreeds").Value())))
            ' The file is written and then reloaded into MainForm.xmlSettings, so the in-memory
            ' document matches what is on disk.
            settings.Save(My.Application.Info.DirectoryPath + "\settings.xml")

            'Обновляем в объекте
            MainForm.xmlSettings = XDocument.Load(My.Application.Info.DirectoryPath + "\settings.xml")

            ' The caption change is the only success signal, and Load resets it when the form
            ' opens again.
            Button1.Text = "Сохранено"
        End If
    End Sub

    
End Class
