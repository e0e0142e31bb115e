Imports System.Data.OleDb
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

''' <summary>
''' Sends every animals row with status 0 to the portal in one form-encoded POST. Each row becomes
''' an animal element whose text is the nickname and whose attributes are the Fields columns,
''' wrapped as data/animals. The request goes to MainForm.Server followed by the settings' script
''' name, with clinicN and CPU as the id and code fields. The same rows are set to status 1 only
''' when the reply's first status element reads ok, so an empty queue or a refusal leaves the table
''' unchanged.
''' </summary>
Public Class UploadForm

    ' The attributes of each animal element, in the shape that the restore reads back.
    Private ReadOnly Fields As String() = {"chip", "kind", "breed", "sex", "birthday", "color", "o_name", "o_address", "o_passport", "o_email", "o_phone", "o_desc", "o_before", "date_local"}

    Private Sub UploadForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label2.Text = ""
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim records As New DataTable
        Dim DA As New OleDbDataAdapter(New OleDbCommand("SELECT * FROM `animals` WHERE `status` = 0", MainForm.Connection))
        DA.Fill(records)
        If records.Rows.Count = 0 Then
            Label2.Text = "Нет данных для выгрузки"
            Exit Sub
        End If

        Label2.Text = "Соединение с сервером"
        ' Lets the label repaint before the request blocks the UI thread.
        Application.DoEvents()

        Dim animals As New XElement("animals")
        For Each record As DataRow In records.Rows
            Dim animal As New XElement("animal", record("nick").ToString())
            For Each name As String In Fields
                animal.Add(New XAttribute(name, record(name)))
            Next
            animals.Add(animal)
        Next
        ' EscapeDataString encodes the XML so that any & or = inside it cannot split the form
        ' fields.
        Dim command As String = "id=" & MainForm.clinicN & "&code=" & MainForm.CPU & "&data=" & Uri.EscapeDataString(New XElement("data", animals).ToString())
        Dim data As Byte() = Encoding.UTF8.GetBytes(command)

        Dim request As WebRequest = WebRequest.Create(MainForm.Server & MainForm.xmlSettings.Element("Settings").Element("script").Value)
        With request
            .Method = "POST"
            .ContentType = "application/x-www-form-urlencoded"
            ' ContentLength is the count of UTF-8 bytes, which exceeds the character count for
            ' Cyrillic text.
            .ContentLength = data.Length
        End With
        Using rStream As Stream = request.GetRequestStream()
            rStream.Write(data, 0, data.Length)
        End Using

        Dim doc As New XmlDocument()
        ' A reply that is not XML makes LoadXml throw before any row is marked.
        Using response As WebResponse = request.GetResponse(), sReader As New StreamReader(response.GetResponseStream())
            doc.LoadXml(sReader.ReadToEnd())
        End Using

        Dim xstatus As XmlNodeList = doc.GetElementsByTagName("status")
        If xstatus.Count = 0 OrElse xstatus(0).InnerText <> "ok" Then
            Label2.Text = ""
            MessageBox.Show("Портал не принял данные. Попробуйте выгрузить их позже.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Only the records that were sent are marked as uploaded.
        For Each record As DataRow In records.Rows
            ' The update loops over the table read before sending, so a row that starts waiting
            ' during the upload keeps status 0.
            Dim sent As New OleDbCommand("UPDATE `animals` SET `status` = 1 WHERE `id` = @id", MainForm.Connection)
            sent.Parameters.Add("@id", OleDbType.Integer).Value = record("id")
            sent.ExecuteNonQuery()
        Next
        MainForm.fillGrid("SELECT a.id, a.chip, k.title AS kind, b.title AS breed, IIF(a.sex = 0, 'самец', 'самка') AS sex, a.nick, a.o_name, a.birthday, a.date_local, a.status FROM `animals` AS `a`, `kinds` AS `k`, `breeds` AS `b` WHERE a.kind = k.id AND b.id = a.breed ORDER BY `date_local` DESC")
        Label2.Text = "Выгрузка завершена"
    End Sub

End Class
