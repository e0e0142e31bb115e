Imports System.IO
Imports System.Windows.Forms
Imports WindowsApplication1
Imports Xunit

Public Class UploadTests

    <Fact>
    Public Sub StartPromptUploadsTheWaitingRecordsToThePortal()
        Reset(9, Lists & Animal("643000000000001", "Мурка", 0) & Animal("643000000000002", "Барсик", 0))
        Dim store As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim portal = StartPortal(store)
        Dim label As String = Nothing
        Try
            OnUiThread(Sub()
                           ' Answering Yes to the start prompt opens the upload form, which the
                           ' next handler drives.
                           WhenShown("Выгрузка данных", Sub(prompt) prompt.DialogResult = DialogResult.Yes)
                           WhenShown("Выгрузка", Sub(f)
                                                     ' The label is read before the form closes, because
                                                     ' the assertion on it runs only after the UI work
                                                     ' ends.
                                                     CType(f, UploadForm).Button1.PerformClick()
                                                     label = CType(f, UploadForm).Label2.Text
                                                     f.Close()
                                                 End Sub)
                           Program().Show()
                           Program().DataGridView1.Refresh()
                           ' Both records were seeded with status 0, yet every row should be White
                           ' after the upload, matching the status-1 colour from the start test.
                           Assert.All(Program().DataGridView1.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.Equal(Drawing.Color.White, r.Cells(2).Style.BackColor))
                       End Sub)
        Finally
            portal.Kill()
        End Try
        Assert.Equal("Выгрузка завершена", label)
        ' The portal writes what it receives into store-17.xml, one animal element per record,
        ' carrying the name as its value and the chip as an attribute.
        Dim sent = XElement.Load(Path.Combine(store, "store-17.xml")).Elements("animal")
        ' The names are sorted first, so the order in which the records were sent does not matter.
        Assert.Equal({"Барсик", "Мурка"}, sent.Select(Function(a) a.Value).OrderBy(Function(n) n))
        Assert.Equal("643000000000001", sent.First(Function(a) a.Value = "Мурка").Attribute("chip").Value)
        ' After a successful upload, no record should be left with a status other than 1.
        Assert.Equal(0, Db("SELECT * FROM animals WHERE status <> 1").Rows.Count)
    End Sub

    <Fact>
    Public Sub RefusedUploadKeepsTheRecordsWaitingAndNothingWaitingSendsNothing()
        Reset(9, Lists & Animal("643000000000001", "Мурка", 0))
        Dim portal = StartPortal(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()))
        Dim posted As New List(Of String), seen As New List(Of String)
        Try
            OnUiThread(Sub()
                           ' Refusing the prompt has to leave the record waiting at status 0,
                           ' which the first click below then finds.
                           WhenShown("Выгрузка данных", Sub(prompt) prompt.DialogResult = DialogResult.No)
                           Program().Show()
                           ' Responder answers the upload with an error status and records each
                           ' request path in posted.
                           Using Responder("<data><status>error</status></data>", posted)
                               ' The error message is confirmed at once, so the first click can
                               ' return.
                               WhenShown("Ошибка", Sub(message) message.DialogResult = DialogResult.OK)
                               WhenShown("Выгрузка", Sub(f)
                                                         CType(f, UploadForm).Button1.PerformClick()
                                                         ' The error answer must leave the record at status
                                                         ' 0.
                                                         seen.Add(Db("SELECT status FROM animals").Rows(0)(0).ToString())
                                                         ' With every record marked 1, the second click finds
                                                         ' nothing to send, which produces the "Нет данных
                                                         ' для выгрузки" label.
                                                         Db("UPDATE animals SET status = 1")
                                                         CType(f, UploadForm).Button1.PerformClick()
                                                         seen.Add(CType(f, UploadForm).Label2.Text)
                                                         f.Close()
                                                     End Sub)
                               Program().ВыгрузкаToolStripMenuItem3.PerformClick()
                           End Using
                       End Sub)
        Finally
            portal.Kill()
        End Try
        ' A single request shows that the second click posted nothing.
        Assert.Equal(1, posted.Count)
        Assert.StartsWith("/a-upload?id=17&code=", posted(0))
        Assert.Equal({"0", "Нет данных для выгрузки"}, seen)
    End Sub

End Class
