Imports System.IO
Imports System.Windows.Forms
Imports WindowsApplication1
Imports Xunit

''' <summary>
''' Tests SettingsForm's save and its backup restore through MainForm's menu. The save test first
''' submits a bare host and a new script name and expects both validation messages with the settings
''' file unchanged. It then submits a spaced address, which must be stored trimmed. The restore
''' tests share Restore. Restore starts the portal process in a fresh temp folder so the program
''' starts online. It swaps in the test's responder only while the restore button runs. The
''' assertions cover the status line, the refreshed grid and the table.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub SaveRefusesABadAddressAndScriptThenRewritesTheSettings()
        ' Version 4 is written so the final check can see both version elements unchanged.
        Reset(4, Lists)
        SetProxy(FreePort())
        Dim file As String = Path.Combine(Folder, "settings.xml")
        Dim before As String = IO.File.ReadAllText(file)
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       WhenShown("Настройки", Sub(f)
                                                  Dim form = CType(f, SettingsForm)
                                                  form.TextBox1.Text = "www.registry.example"
                                                  form.TextBox2.Text = "upload2"
                                                  form.Button1.PerformClick()
                                                  ' The file is read inside the dialog, right after
                                                  ' the failed save, to show that the save wrote
                                                  ' nothing.
                                                  seen.AddRange({form.Label3.Text, form.Label6.Text, IO.File.ReadAllText(file)})
                                                  ' The leading and trailing spaces must not reach the
                                                  ' file.
                                                  form.TextBox1.Text = " http://portal2.example:8080/registry/ "
                                                  form.TextBox2.Text = "a-send"
                                                  form.Button1.PerformClick()
                                                  seen.Add(form.Button1.Text)
                                                  f.Close()
                                              End Sub)
                       Program().Show()
                       Program().НастройкиToolStripMenuItem3.PerformClick()
                   End Sub)
        Assert.Equal({"Введите корректный адрес сервера, например: http://www.registry.example/", "Введите корректное имя скрипта, например: a-upload", before, "Сохранено"}, seen)
        Dim settings = XDocument.Load(file).Root
        ' The elements are compared in the order Reset writes them: server, script, then the two
        ' versions.
        Assert.Equal({"http://portal2.example:8080/registry/", "a-send", "4", "4"}, settings.Elements().Select(Function(e) e.Value))
    End Sub

    ' Starts online through the portal stand-in, then presses the backup tab's button, answering
    ' the message box with this caption, with the test's responder as the portal when one is given.
    ' Returns the backup tab's status line, then the nicknames that the list shows afterwards.
    Private Function Restore(ByVal message As String, ByVal responder As Func(Of IDisposable)) As String()
        Dim listed As String() = Nothing
        ' A random folder gives each run its own store files.
        Dim portal = StartPortal(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()))
        Try
            OnUiThread(Sub()
                           WhenShown("Выгрузка данных", Sub(prompt) prompt.DialogResult = DialogResult.No)
                           ' A caption that never appears, such as "unused", leaves this handler
                           ' waiting harmlessly.
                           WhenShown(message, Sub(box) box.DialogResult = DialogResult.OK)
                           WhenShown("Настройки", Sub(f)
                                                      Dim form = CType(f, SettingsForm)
                                                      form.TabControl1.SelectedTab = form.backup
                                                      ' When responder returns Nothing, Using disposes
                                                      ' nothing and the request reaches the portal
                                                      ' process, whose a-animals answer is always an
                                                      ' error.
                                                      Using responder()
                                                          form.Button2.PerformClick()
                                                          listed = {form.Label10.Text}
                                                      End Using
                                                      f.Close()
                                                  End Sub)
                           Program().Show()
                           Program().НастройкиToolStripMenuItem3.PerformClick()
                           listed = listed.Concat(Program().DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(6).Value.ToString())).ToArray()
                       End Sub)
        Finally
            ' The portal process is killed in Finally so it cannot outlive a failed test.
            portal.Kill()
        End Try
        Return listed
    End Function

    <Fact>
    Public Sub RestoreRefusesWhileRecordsWait()
        Reset(9, Lists & Animal("643000000000001", "Мурка", 0))
        Dim posted As New List(Of String)
        Dim listed = Restore("Обновление данных", Function() Responder("<data><status>ok</status><animals/></data>", posted))
        ' Nothing was posted and the status line stayed empty, so the waiting record blocked the
        ' restore before any request was sent.
        Assert.Empty(posted)
        Assert.Equal({"", "Мурка"}, listed)
        Assert.Equal(1, Db("SELECT * FROM animals WHERE status = 0").Rows.Count)
    End Sub

    <Fact>
    Public Sub RestoreRefusedByThePortalKeepsTheRecords()
        Reset(9, Lists & Animal("643000000000001", "Мурка", 1))
        Dim listed = Restore("Ошибка", Function() Nothing)
        ' The record is still there, both in the grid and in the table.
        Assert.Equal({"Получение данных", "Мурка"}, listed)
        Assert.Equal("Мурка", Db("SELECT nick FROM animals").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub RestoreAcceptedReplacesTheRecordsWithThePortals()
        Reset(9, Lists & Animal("643000000000001", "Мурка", 0))
        ' The record is set to status 1 so nothing waits and the restore may proceed.
        Db("UPDATE animals SET status = 1")
        Dim posted As New List(Of String)
        Dim template As String = "<animal chip='6430000000000{0}' kind='{1}' breed='{2}' sex='0' birthday='2019-05-06' color='' o_name='' o_address='' o_passport='' o_email='' o_phone='' o_desc='' o_before='' date_local='2026-11-{0}'>{3}</animal>"
        Dim listed = Restore("unused", Function() Responder("<data><status>ok</status><animals>" & String.Format(template, 11, 1, 1, "Шарик") & String.Format(template, 12, 2, 3, "Пушок") & "</animals></data>", posted))
        ' The restore sends exactly one post, to a-animals, carrying the clinic id and code.
        Assert.StartsWith("/a-animals?id=17&code=", posted.Single())
        ' The grid sorts by date_local descending, so Пушок, registered on day 12, comes before
        ' Шарик on day 11.
        Assert.Equal({"Данные успешно обновлены", "Пушок", "Шарик"}, listed)
        ' The old record is gone, and both records from the portal are stored with status 1.
        Assert.Equal({"643000000000011 Шарик 1", "643000000000012 Пушок 1"}, Db("SELECT chip, nick, status FROM animals ORDER BY chip").Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)))
    End Sub

End Class
