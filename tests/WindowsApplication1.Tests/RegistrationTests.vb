Imports System.Windows.Forms
Imports WindowsApplication1
Imports Xunit

''' <summary>
''' Drives RegistrationForm through MainForm's menu and grid on a fresh database. WhenShown answers
''' the form from inside its modal loop. Each test then checks both what the form showed and what
''' reached the animals table.
''' </summary>
Public Class RegistrationTests

    <Fact>
    Public Sub NewAnimalIsRefusedWithoutItsFieldsThenStoredAsWaiting()
        Reset(0, Lists)
        SetProxy(FreePort())
        Dim refusal As String = Nothing, storedOnRefusal As Integer = -1
        OnUiThread(Sub()
                       WhenShown("Регистрация животного",
                                 Sub(f)
                                     Dim form = CType(f, RegistrationForm)
                                     form.chip.Text = "643000000000009"
                                     form.Button1.PerformClick()
                                     refusal = form.Label15.Text
                                     ' The table is counted between the two clicks, which shows
                                     ' the refusal stored nothing.
                                     storedOnRefusal = Db("SELECT * FROM animals").Rows.Count
                                     form.nick.Text = "Рыжик"
                                     ' The values are Long because that is the type the
                                     ' SQLite-backed lists hold their ids in. The kind is set
                                     ' before the breed because choosing a kind clears the breed.
                                     form.kind.SelectedValue = 2L
                                     form.breed.SelectedValue = 3L
                                     form.Button1.PerformClick()
                                 End Sub)
                       Program().Show()
                       Program().РегистрацияToolStripMenuItem3.PerformClick()
                       Assert.Equal({"Рыжик"}, Program().DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(6).Value.ToString()))
                   End Sub)
        Assert.Equal("Заполните чип, кличку, вид и породу", refusal)
        Assert.Equal(0, storedOnRefusal)
        Dim stored = Db("SELECT chip, kind, breed, status FROM animals").Rows(0)
        ' Status 0 shows the new record waits for upload.
        Assert.Equal({"643000000000009", "2", "3", "0"}, stored.ItemArray.Select(Function(v) v.ToString()))
    End Sub

    <Fact>
    Public Sub EditShowsTheRecordAndStoresTheChangeAsWaiting()
        ' The record starts with status 1, so the test can check that saving the edit sets it back
        ' to 0.
        Reset(0, Lists & Animal("643000000000001", "Мурка", 1))
        SetProxy(FreePort())
        Dim shown As String = Nothing
        OnUiThread(Sub()
                       WhenShown("Регистрация животного",
                                 Sub(f)
                                     Dim form = CType(f, RegistrationForm)
                                     ' The record from Animal has breed 2 and sex 1, so the form
                                     ' should show that breed's title and the sex list's second
                                     ' entry.
                                     shown = form.chip.Text & " " & form.nick.Text & " " & form.breed.Text & " " & form.sex.Text
                                     form.nick.Text = "Мурёна"
                                     form.Button1.PerformClick()
                                 End Sub)
                       Program().Show()
                       ' This raises the grid's cell-content click on the first row's first cell,
                       ' which should open the form for that row.
                       Raise(Program().DataGridView1, "OnCellContentClick", New DataGridViewCellEventArgs(0, 0))
                   End Sub)
        Assert.Equal("643000000000001 Мурка Сиамская самка", shown)
        Assert.Equal({"Мурёна", "0"}, Db("SELECT nick, status FROM animals").Rows(0).ItemArray.Select(Function(v) v.ToString()))
    End Sub

End Class
