Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports Xunit

Public Class StartTests

    <Fact>
    Public Sub OfflineStartListsTheAnimalsColouredAndSearchFiltersThem()
        ' The third argument of Animal sets each record's status; the colour checks below show
        ' status 0 drawn SkyBlue and status 1 drawn White.
        Reset(0, Lists & Animal("643000000000001", "Мурка", 0) & Animal("643000000000002", "Барсик", 1))
        ' No portal is started in this test, so the form has to build its grid from the rows
        ' seeded by Reset alone.
        SetProxy(FreePort())
        OnUiThread(Sub()
                       Dim main = Program()
                       main.Show()
                       Assert.Equal("Программа Animal-ID для Ветклиника «Айболит»", main.Text)
                       Assert.Equal(New Size(963, 645), main.Size)
                       Assert.False(main.ВыгрузкаToolStripMenuItem3.Enabled)
                       Dim grid = main.DataGridView1
                       Assert.Equal("Изменить", CType(grid.Columns("change"), DataGridViewButtonColumn).Text)
                       Assert.Equal({"Действие", "Чип", "Вид", "Порода", "Пол", "Кличка", "Владелец", "Дата рождения", "Дата регистрации"}, grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).Select(Function(c) c.HeaderText))
                       ' The grid is refreshed before its styles are read, here and in the upload
                       ' test, so the row colours are taken from the grid as it was last drawn.
                       grid.Refresh()
                       ' The dictionary is keyed by the value in cell 6, so the two seeded records
                       ' need distinct values there or ToDictionary throws.
                       Dim colours = grid.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(r) r.Cells(6).Value.ToString(), Function(r) r.Cells(2).Style.BackColor)
                       Assert.Equal(Color.SkyBlue, colours("Мурка"))
                       Assert.Equal(Color.White, colours("Барсик"))

                       main.search.Text = "урк"
                       ' OnKeyUp is protected, so it is raised by name; any key works, because the
                       ' filter reads the box's text.
                       Raise(main.search, "OnKeyUp", New KeyEventArgs(Keys.K))
                       ' "урк" is a substring of "Мурка" and not of "Барсик", so exactly one row
                       ' should remain.
                       Assert.Equal({"Мурка"}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(6).Value.ToString()))
                   End Sub)
    End Sub

    <Fact>
    Public Sub OnlineStartReloadsOnlyNewerListsFromThePortal()
        Reset(0, "")
        Dim portal = StartPortal(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()))
        Try
            OnUiThread(Sub()
                           Program().Show()
                           Assert.True(Program().DataGridView1.Visible)
                           Assert.Equal("Программа Animal-ID для Ветклиника «Айболит»", Program().Text)
                       End Sub)
            ' After the first online start, the portal's lists have been copied in, giving three
            ' kinds and the stored versions 3 and 5.
            Assert.Equal(3, Db("SELECT * FROM kinds").Rows.Count)
            Assert.Equal("Мейн-кун", Db("SELECT title FROM breeds WHERE id = 6 AND kind = 2").Rows(0)(0))
            Dim settings = XDocument.Load(Path.Combine(Folder, "settings.xml")).Root
            Assert.Equal({"3", "5"}, {settings.Element("versionKinds").Value, settings.Element("versionBreeds").Value})

            ' The stored versions now match the portal's, so the next start must not reload; the
            ' count of 2 shows the deleted kind stays gone.
            Db("DELETE FROM kinds WHERE id = 3")
            OnUiThread(Sub() Program().Show())
            Assert.Equal(2, Db("SELECT * FROM kinds").Rows.Count)

            ' A kind that fails to insert keeps the kinds' old version, for a reload at the next start.
            Reset(0, "DROP TABLE kinds; CREATE TABLE kinds (id INTEGER, title TEXT, translate TEXT CHECK (translate <> 'horse'));")
            OnUiThread(Sub()
                           ' The box titled "WindowsApplication1" is closed as soon as it appears,
                           ' so a failed insert cannot block the UI thread.
                           WhenShown("WindowsApplication1", Sub(box) box.Close())
                           Program().Show()
                       End Sub)
            settings = XDocument.Load(Path.Combine(Folder, "settings.xml")).Root
            ' Only the kinds' version falls back to 0, while the breeds keep version 5, so each
            ' list is versioned on its own.
            Assert.Equal({"0", "5"}, {settings.Element("versionKinds").Value, settings.Element("versionBreeds").Value})
        Finally
            ' The portal is killed in Finally, so it stops even when an assertion above fails.
            portal.Kill()
        End Try
    End Sub

End Class
