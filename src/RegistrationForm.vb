Imports System.Data.OleDb

''' <summary>
''' Adds or edits one row of the animals table, chosen by MainForm.rID: zero opens an empty form,
''' and any other value loads the row with that id. Load fills the kind and breed lists. The kind
''' list's SelectedIndexChanged handler narrows the breed list through the shared Breeds view.
''' Button1 checks the required fields and writes the row with status 0. It then closes the form and
''' refills the main grid. TextFields names the columns, the controls and the parameters together,
''' so those three names must stay equal.
''' </summary>
Public Class RegistrationForm

    ' The form's text boxes carry the names of the animals columns they show.
    Private ReadOnly TextFields As String() = {"chip", "nick", "color", "o_name", "o_address", "o_passport", "o_email", "o_phone", "o_desc", "o_before"}
    Private Kinds As DataTable
    ''' <summary>
    ''' Its DefaultView is the breed list's source, so a RowFilter on the view narrows the list
    ''' without another query.
    ''' </summary>
    Private Breeds As DataTable

    ''' <summary>
    ''' Fills a new table with every row the command returns; Load uses it for both lists and for
    ''' the edited record.
    ''' </summary>
    Private Function Query(ByVal command As OleDbCommand) As DataTable
        Query = New DataTable
        Dim DA As New OleDbDataAdapter(command)
        DA.Fill(Query)
    End Function

    Private Sub RegistrationForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label15.Text = ""
        ' Breeds is loaded before the lists are bound, because binding the kind list can raise its
        ' SelectedIndexChanged handler, and that handler filters Breeds.DefaultView.
        Kinds = Query(New OleDbCommand("SELECT `id`, `title` FROM `kinds` ORDER BY `title`", MainForm.Connection))
        Breeds = Query(New OleDbCommand("SELECT `id`, `kind`, `title` FROM `breeds` ORDER BY `title`", MainForm.Connection))
        kind.DisplayMember = "title"
        kind.ValueMember = "id"
        kind.DataSource = Kinds
        breed.DisplayMember = "title"
        breed.ValueMember = "id"
        breed.DataSource = Breeds.DefaultView

        If MainForm.rID = 0 Then
            For Each name As String In TextFields
                Controls(name).Text = ""
            Next
            ' Clearing the kind runs the handler, which filters the breeds to kind = -1 and so
            ' leaves the breed list empty until a kind is chosen.
            kind.SelectedIndex = -1
            sex.SelectedIndex = 0
            birthday.Value = Today
        Else
            Dim command As New OleDbCommand("SELECT * FROM `animals` WHERE `id` = @id", MainForm.Connection)
            command.Parameters.Add("@id", OleDbType.Integer).Value = MainForm.rID
            ' Rows(0) expects a row with this id to exist.
            Dim record As DataRow = Query(command).Rows(0)
            For Each name As String In TextFields
                Controls(name).Text = record(name).ToString()
            Next
            ' The kind is set before the breed because setting the kind refilters the breeds and
            ' clears the breed selection.
            kind.SelectedValue = record("kind")
            breed.SelectedValue = record("breed")
            sex.SelectedIndex = record("sex")
            birthday.Value = record("birthday")
        End If
    End Sub

    ' Only the breeds of the chosen kind are offered.
    Private Sub kind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kind.SelectedIndexChanged
        ' For example, kind id 2 gives the filter "kind = 2". With no kind selected, the filter is
        ' "kind = -1", which matches no breed. The breed selection is then cleared so a breed of
        ' the previous kind cannot stay chosen.
        Breeds.DefaultView.RowFilter = "kind = " & If(kind.SelectedIndex < 0, -1, kind.SelectedValue)
        breed.SelectedIndex = -1
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The chip and nickname count as empty when they hold only spaces. On a refusal nothing is
        ' written and the form stays open.
        If chip.Text.Trim() = "" Or nick.Text.Trim() = "" Or kind.SelectedIndex < 0 Or breed.SelectedIndex < 0 Then
            Label15.Text = "Заполните чип, кличку, вид и породу"
            Return
        End If

        ' A new record waits for upload (status 0); an edited one is uploaded again.
        Dim command As OleDbCommand
        ' Only an insert sets date_local, so an edit keeps the record's first registration time.
        If MainForm.rID = 0 Then
            command = New OleDbCommand("INSERT INTO `animals` (`chip`, `nick`, `color`, `o_name`, `o_address`, `o_passport`, `o_email`, `o_phone`, `o_desc`, `o_before`, `kind`, `breed`, `sex`, `birthday`, `date_local`, `status`) VALUES (@chip, @nick, @color, @o_name, @o_address, @o_passport, @o_email, @o_phone, @o_desc, @o_before, @kind, @breed, @sex, @birthday, @date_local, 0)", MainForm.Connection)
        Else
            command = New OleDbCommand("UPDATE `animals` SET `chip` = @chip, `nick` = @nick, `color` = @color, `o_name` = @o_name, `o_address` = @o_address, `o_passport` = @o_passport, `o_email` = @o_email, `o_phone` = @o_phone, `o_desc` = @o_desc, `o_before` = @o_before, `kind` = @kind, `breed` = @breed, `sex` = @sex, `birthday` = @birthday, `status` = 0 WHERE `id` = @id", MainForm.Connection)
        End If
        ' Jet binds parameters in the order they are added, so they follow the SQL's order.
        For Each name As String In TextFields
            command.Parameters.Add("@" & name, OleDbType.VarChar, 255).Value = Controls(name).Text.Trim()
        Next
        command.Parameters.Add("@kind", OleDbType.Integer).Value = kind.SelectedValue
        command.Parameters.Add("@breed", OleDbType.Integer).Value = breed.SelectedValue
        command.Parameters.Add("@sex", OleDbType.Integer).Value = sex.SelectedIndex
        ' .Date drops the picker's time of day, so only the day is stored.
        command.Parameters.Add("@birthday", OleDbType.Date).Value = birthday.Value.Date
        If MainForm.rID = 0 Then
            ' The grid sorts by date_local descending, so a new record appears first.
            command.Parameters.Add("@date_local", OleDbType.Date).Value = Now
        Else
            ' @id is added last because it comes last in the UPDATE's SQL.
            command.Parameters.Add("@id", OleDbType.Integer).Value = MainForm.rID
        End If
        command.ExecuteNonQuery()

        Me.Close()
        MainForm.fillGrid("SELECT a.id, a.chip, k.title AS kind, b.title AS breed, IIF(a.sex = 0, 'самец', 'самка') AS sex, a.nick, a.o_name, a.birthday, a.date_local, a.status FROM `animals` AS `a`, `kinds` AS `k`, `breeds` AS `b` WHERE a.kind = k.id AND b.id = a.breed ORDER BY `date_local` DESC")
        ' The ВыгрузкаToolStripMenuItem3 item is enabled only when MainForm.IC is set, now that at
        ' least one record has status 0.
        If MainForm.IC Then
            MainForm.ВыгрузкаToolStripMenuItem3.Enabled = True
        End If
    End Sub

End Class
