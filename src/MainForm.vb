' Runs the main window of a desktop app that keeps animal registrations in a local Access database
' and refreshes its kinds and breeds lists from a web server. On load it opens one shared
' OleDbConnection, reads and decodes the clinic record, and checks for internet access. When
' online it reloads outdated lists before filling the grid; offline it goes straight to the grid.
' Queries go through makeRequest, which leaves the command in SqlCom for a data adapter to run
' again, so callers must build the adapter right after that call. A banner page is shown from the
' server or from a local cache that online loads rewrite.
Imports System.Data.OleDb
Imports System.Net
Imports System.Xml, System.Xml.Linq
Public Class MainForm

    Declare Function InternetGetConnectedStateEx Lib "wininet.dll" (ByRef lpdwFlags As Long, ByVal lpszConnectionName As String, ByVal dwNameLen As Integer, ByVal dwReserved As Long) As Long

    Public IC As Boolean = False
    ''' <summary>
    ''' Loaded when the form is constructed, so a missing settings.xml or a missing Settings/server
    ''' element throws before Load runs.
    ''' </summary>
    Public xmlSettings As XDocument = XDocument.Load(My.Application.Info.DirectoryPath & "\settings.xml")
    ''' <summary>
    ''' Used as a prefix: resource names such as "a-versions" are appended with no separator.
    ''' </summary>
    Public Server As String = xmlSettings.Element("Settings").Element("server").Value
    ''' <summary>
    ''' Opened once in Load and kept open; every command in this form runs on it.
    ''' </summary>
    Public Connection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & My.Application.Info.DirectoryPath & "\db\db.mdb")
    ''' <summary>
    ''' Holds the last command built by makeRequest or updateDic; fillGrid, checkUnuploaded and Load
    ''' wrap it in an adapter right after the call.
    ''' </summary>
    Public SqlCom As OleDbCommand
    ''' <summary>
    ''' Reused as the grid's data source and cleared at the start of each fillGrid.
    ''' </summary>
    Private DT As New DataTable
    Private DA As OleDbDataAdapter

    Public CPU As String

    Public clinicN As Single = 0
    Public clinicName As String = Nothing
    Public clinicAddress As String = Nothing

    ''' <summary>
    ''' Set to the id cell of the row whose change button was clicked, or to 0 by the registration
    ''' menu, before RegistrationForm opens.
    ''' </summary>
    Public rID As Single


    Private Sub MainForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Connection.Open()


        MenuStrip1.Visible = False

        Dim dtC As New DataTable
        ' makeRequest runs the select once, then DA.Fill runs the same command again to get rows.
        ' Only row 0 is read, so an empty clinique table throws here.
        makeRequest("SELECT n, name, address FROM `clinique`")
        DA = New OleDbDataAdapter(SqlCom)
        DA.Fill(dtC)
        clinicName = Decode(dtC.Rows(0).Item("name"))
        ' Decode returns a string, which is converted to Single on assignment.
        clinicN = Decode(dtC.Rows(0).Item("n"))
        clinicAddress = Decode(dtC.Rows(0).Item("address"))

        ' Получаем код процессора
        CPU = getCPUID()

        ' Кнопка изменения
        Dim btnColumn As New DataGridViewButtonColumn
        ' The button column is added before any data binding, so it is column 0 and the generated
        ' columns start at index 1: id is 1, chip 2, and so on up to status at 10. fillGrid, the
        ' click handler and the row painter depend on this numbering.
        With btnColumn
            .Text = "Изменить"
            .Width = 80
            .UseColumnTextForButtonValue = True
            .Name = "change"
        End With
        btnColumn.HeaderText = "Действие"
        DataGridView1.Columns.Add(btnColumn)
        DataGridView1.RowTemplate.Height = 35


        ' Shows a small splash while testing. IC must be set before banner, which picks its source
        ' from it.
        IC = CheckInternetConnection()

        banner()

        ' Online path: updateDic does the final layout and fills the grid. The upload menu is
        ' disabled when there are no rows with status 0.
        If IC = True Then
            updateDic()

            ' Проверка не выгруженных данных
            If (checkUnuploaded() > 0) Then
                Dim message As DialogResult = MessageBox.Show("Имеются не выгруженные данные. Выгрузить?", "Выгрузка данных", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If (message = Windows.Forms.DialogResult.Yes) Then
                    UploadForm.ShowDialog()
                End If
            Else
                ВыгрузкаToolStripMenuItem3.Enabled = False
            End If

        Else
            ' Offline path repeats the final layout that updateDic applies online.
            Me.Size = New Size(963, 645)
            CenterToScreen()
            Me.Cursor = Cursors.Default
            MinimizeBox = True
            MenuStrip1.Visible = True
            ControlBox = True
            DataGridView1.Visible = True
            Me.Text = "Программа Animal-ID для " & clinicName
            ВыгрузкаToolStripMenuItem3.Enabled = False

            fillGrid("SELECT a.id, a.chip, k.title AS kind, b.title AS breed, IIF(a.sex = 0, 'самец', 'самка') AS sex, a.nick, a.o_name, a.birthday, a.date_local, a.status FROM `animals` AS `a`, `kinds` AS `k`, `breeds` AS `b` WHERE a.kind = k.id AND b.id = a.breed ORDER BY `date_local` DESC")
        End If


    End Sub

    ''' <summary>
    ''' Compares the local list versions in settings.xml with the server's a-versions document. For
    ''' each list whose server version is higher, it replaces the whole table with the server rows,
    ''' then saves the new versions and lays out the main window.
    ''' </summary>
    Private Sub updateDic()


        ' Обновляем список видов
        Me.Text = "Обновление"


        Dim MyLabel As New Label()

        With MyLabel
            .Visible = True
            .Location = New Size(5, 20)
            .Font = New Font("", 9)
            .Text = "Виды животных:  запрос статуса"
            .Width = 300
        End With


        Me.Controls.Add(MyLabel)
        Application.DoEvents()


        ' Fetched once and used for both lists.
        Dim xmlServerVersions As XDocument = XDocument.Load(Server & "a-versions")
        Dim curV As Single = 0
        Dim newV As Single = 0
        Dim IsUpdate As Boolean = False
        ' Работаем с видами
        curV = xmlSettings.Element("Settings").Element("versionKinds").Value
        newV = xmlServerVersions.Element("Settings").Element("versionKinds").Value
        ' Compared as Single: local 2 and server 2.5 reload the list; an equal or lower server
        ' value skips it.
        If newV > curV Then
            IsUpdate = True

            MyLabel.Text = "Виды животных:  обновление данных"
            Application.DoEvents()


            Dim xmlServerKinds As XDocument = XDocument.Load(Server & "a-kinds")
            ' The server list is loaded before this delete, so a failed download throws with the
            ' old rows still in place.
            SqlCom = New OleDbCommand("DELETE FROM `kinds`", Connection)
            SqlCom.ExecuteNonQuery()
            Dim row As XElement
            For Each row In xmlServerKinds.Element("kinds").Elements("kind")
                ' Doubling single quotes keeps the values inside Jet string literals. A failed insert
                ' keeps the old version, so the list is reloaded at the next start.
                If Not makeRequest("INSERT INTO `kinds` (`id`, `title`, `translate`) VALUES ('" & row.Attribute("id").Value.Replace("'", "''") & "', '" & row.Value.Replace("'", "''") & "', '" & row.Attribute("translate").Value.Replace("'", "''") & "')") Then newV = curV
            Next


            MyLabel.Text = "Виды животных:  обновление завершено"
            Application.DoEvents()

        End If
        ' Example: local 3, server 4, one insert fails, so 3 is kept and the list reloads at the
        ' next online start.
        Dim newKindsVersion As Single = newV
        ' Работаем с породами
        curV = xmlSettings.Element("Settings").Element("versionBreeds").Value
        newV = xmlServerVersions.Element("Settings").Element("versionBreeds").Value
        If newV > curV Then
            IsUpdate = True

            MyLabel.Text = "Породы животных:  обновление данных"
            Application.DoEvents()


            Dim xmlServerBreeds As XDocument = XDocument.Load(Server & "a-breeds")
            SqlCom = New OleDbCommand("DELETE FROM `breeds`", Connection)
            SqlCom.ExecuteNonQuery()
            Dim row As XElement
            For Each row In xmlServerBreeds.Element("breeds").Elements("breed")
                If Not makeRequest("INSERT INTO `breeds` (`id`, `kind`, `title`) VALUES ('" & row.Attribute("id").Value.Replace("'", "''") & "', '" & row.Attribute("kind").Value.Replace("'", "''") & "','" & row.Value.Replace("'", "''") & "')") Then newV = curV
            Next


            MyLabel.Text = "Породы животных:  обновление завершено"
            Application.DoEvents()
        End If
        Dim newBreedsVersion As Single = newV


        ' Both saved versions come from the server, even for a list that was not reloaded. A list
        ' with a failed insert keeps its old version.
        If IsUpdate = True Then
            ' Обновляем версии
            Dim xmlU As New XDocument( _
      New XDeclaration("1.0", "utf-8", Nothing), _
      Nothing)
            ' Only these four elements are written, so any other element in settings.xml is
            ' dropped.
            xmlU.Add( _
          New XElement("Settings", _
          New XElement("server", xmlSettings.Element("Settings").Element("server").Value), _
          New XElement("script", xmlSettings.Element("Settings").Element("script").Value), _
          New XElement("versionKinds", newKindsVersion), _
          New XElement("versionBreeds", newBreedsVersion) _
          ) _
      )

            xmlU.Save(My.Application.Info.DirectoryPath & "\settings.xml")
        End If


        ' Switches from the small splash size to the full window and fills the grid with all
        ' animals, newest first.
        Me.Size = New Size(963, 645)
        CenterToScreen()
        Me.Controls.Remove(MyLabel)
        Me.Cursor = Cursors.Default
        MinimizeBox = True
        MenuStrip1.Visible = True
        ControlBox = True
        DataGridView1.Visible = True
        Me.Text = "Программа Animal-ID для " & clinicName

        fillGrid("SELECT a.id, a.chip, k.title AS kind, b.title AS breed, IIF(a.sex = 0, 'самец', 'самка') AS sex, a.nick, a.o_name, a.birthday, a.date_local, a.status FROM `animals` AS `a`, `kinds` AS `k`, `breeds` AS `b` WHERE a.kind = k.id AND b.id = a.breed ORDER BY `date_local` DESC")


    End Sub


    ''' <summary>
    ''' Shrinks the form to a splash, requests a well-known public page and returns True only on
    ''' HTTP 200.
    ''' </summary>
    Private Function CheckInternetConnection() As Boolean
        Me.Size = New Size(300, 100)
        CenterToScreen()
        Me.Text = "Соединение"
        DataGridView1.Visible = False

        Me.Cursor = Cursors.WaitCursor


        ' Show and DoEvents are needed so the splash is painted while Load is still running.
        Me.Show()
        Application.DoEvents()

        Dim MyLabel As New Label()

        With MyLabel
            .Visible = True
            .Location = New Size(5, 20)
            .Font = New Font("", 9)
            .Text = "Проверка соединения с интернетом"
            .Width = 300
        End With


        Me.Controls.Add(MyLabel)
        Application.DoEvents()


        Dim bSuccess As Boolean = False

        Try
            Dim MyWebRequest As HttpWebRequest = DirectCast(HttpWebRequest.Create("http://www.google.com"), HttpWebRequest)
            Dim MyWebresponse As HttpWebResponse = DirectCast(MyWebRequest.GetResponse(), HttpWebResponse)
            MyWebRequest.Abort()
            ' Any other status gives False, and any exception is caught and also gives False.
            If MyWebresponse.StatusCode = HttpStatusCode.OK Then
                bSuccess = True
            End If
        Catch wex As WebException
            bSuccess = False
        Catch ex As Exception
            bSuccess = False
        End Try

        Me.Controls.Remove(MyLabel)


        Return bSuccess


    End Function


    ''' <summary>
    ''' Asks WMI on the local machine for Win32_Processor.
    ''' </summary>
    Private Function getCPUID() As String
        getCPUID = Nothing
        Dim dir As String = "."
        Dim obj As Object = GetObject("winmgmts:{impersonationLevel=impersonate}!\\" & dir & "\root\cimv2")
        Dim coll As Object = obj.ExecQuery("Select * from Win32_Processor")
        Dim item As Object
        For Each item In coll
            ' ProcessorId values from every returned processor are joined with no separator; with
            ' none returned the result stays Nothing.
            getCPUID += item.ProcessorId.ToString()
        Next
    End Function

    ''' <summary>
    ''' Errors are shown in a message box and not rethrown, and the result is False. SqlCom still
    ''' holds the failed command afterwards.
    ''' </summary>
    Public Function makeRequest(ByVal request As String) As Boolean
        Try
            SqlCom = New OleDbCommand(request, Connection)
            SqlCom.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The query must return the ten columns in the order used below, since headers and visibility
    ''' are set by index.
    ''' </summary>
    Public Sub fillGrid(ByVal request As String)

        ' Очистим DT
        DT.Clear()

        makeRequest(request)
        DA = New OleDbDataAdapter(SqlCom)
        DA.Fill(DT)
        DataGridView1.DataSource = DT

        ' Заполним таблицу

        ' Заголовки
        DataGridView1.Columns(2).HeaderText = "Чип"
        DataGridView1.Columns(2).Width = 115

        DataGridView1.Columns(3).HeaderText = "Вид"

        DataGridView1.Columns(4).HeaderText = "Порода"

        DataGridView1.Columns(5).HeaderText = "Пол"
        DataGridView1.Columns(5).Width = 50

        DataGridView1.Columns(6).HeaderText = "Кличка"

        DataGridView1.Columns(7).HeaderText = "Владелец"
        DataGridView1.Columns(7).Width = 217

        DataGridView1.Columns(8).HeaderText = "Дата рождения"
        DataGridView1.Columns(8).Width = 75

        DataGridView1.Columns(9).HeaderText = "Дата регистрации"
        ' With fewer than 11 rows the registration date column is 88 wide, otherwise 71.
        If DT.Rows.Count < 11 Then
            DataGridView1.Columns(9).Width = 88
        Else
            DataGridView1.Columns(9).Width = 71
        End If


        ' Hides the id and status columns; the values stay readable for the click handler and the
        ' row colouring.
        DataGridView1.Columns(1).Visible = False
        DataGridView1.Columns(10).Visible = False


    End Sub


    ''' <summary>
    ''' Splits the hex string into two-digit pairs; an odd length leaves a single digit as the last
    ''' pair.
    ''' </summary>
    Private Function Decode(ByVal aStr As String) As String
        Dim tmpL As String = Nothing
        Decode = Nothing
        For i = 1 To aStr.Length Step 2
            Dim tmpLen As Single
            If (i = aStr.Length) Then
                tmpLen = 1
            Else
                tmpLen = 2
            End If
            Dim tmpStr As String = aStr.Substring(i - 1, tmpLen)
            tmpL += "$" & tmpStr
        Next

        Dim S As String() = Split(tmpL, "$")
        ' The first character comes straight from the first pair, e.g. "41" gives chr 65.
        Decode &= Chr(Convert.ToInt32(S(1), 16))

        ' Each later character is the XOR of the previous and current raw pairs, not of decoded
        ' characters: "4103" gives chr 65, then 0x41 xor 0x03 = chr 66.
        For i = 2 To S.Length - 1
            Dim tmpSymbF As Integer = Convert.ToInt32(S(i - 1), 16)
            Dim tmpSymbS As Integer = Convert.ToInt32(S(i), 16)
            Decode &= Chr(tmpSymbF Xor tmpSymbS)
        Next
    End Function

    ''' <summary>
    ''' Reacts only to clicks on data rows in the change column; header clicks have RowIndex -1.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        'Проверка был ли произведен клик в колонке
        If Not (e.RowIndex >= 0 AndAlso e.ColumnIndex = DataGridView1.Columns("change").Index) Then Return

        ' Cells(1) is the id column, shifted by the button column at index 0.
        rID = DataGridView1.Rows(e.RowIndex).Cells(1).Value
        RegistrationForm.ShowDialog()

    End Sub

    Private Sub search_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles search.KeyUp
        ' Quotes are doubled to stay inside the Jet literal. The grid reloads on every key
        ' release, matching the text anywhere in chip, kind, breed, nick or o_name.
        Dim searchText As String = search.Text.Replace("'", "''")
        fillGrid("SELECT a.id, a.chip, k.title AS kind, b.title AS breed, IIF(a.sex = 0, 'самец', 'самка') AS sex, a.nick, a.o_name, a.birthday, a.date_local, a.status FROM `animals` AS `a`, `kinds` AS `k`, `breeds` AS `b` WHERE (a.kind = k.id AND b.id = a.breed) AND ((a.chip LIKE '%" & searchText & "%') OR (k.title LIKE '%" & searchText & "%') OR (b.title LIKE '%" & searchText & "%') OR (a.nick LIKE '%" & searchText & "%') OR (a.o_name LIKE '%" & searchText & "%')) ORDER BY `date_local` DESC")
    End Sub

    ''' <summary>
    ''' Each time any row pre-paints, every displayed row is recoloured: status 1 is white and any
    ''' other value sky blue.
    ''' </summary>
    Private Sub DataGridView1_RowPrePaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles DataGridView1.RowPrePaint

        If Me.DataGridView1.RowCount > 0 Then

            ' Change row color
            Dim FRI As Integer = Me.DataGridView1.Rows.GetFirstRow(DataGridViewElementStates.Displayed)
            Dim ERI As Integer = Me.DataGridView1.Rows.GetLastRow(DataGridViewElementStates.Displayed)
            For i As Integer = FRI To ERI Step 1
                For Each cell In DataGridView1.Rows(i).Cells
                    cell.Style.BackColor = IIf(DataGridView1.Item(10, i).Value = 1, System.Drawing.Color.White, System.Drawing.Color.SkyBlue)
                Next cell
            Next

        End If
    End Sub


    ''' <summary>
    ''' Offline shows the cached page from disk; online loads the server banner, whose
    ''' DocumentCompleted refreshes that cache.
    ''' </summary>
    Sub banner()
        If IC = False Then
            WebBrowser1.Navigate(My.Application.Info.DirectoryPath & "\cache\index.html")
        ElseIf IC = True Then
            WebBrowser1.Navigate(Server & "a-banner")
        End If
    End Sub

    ''' <summary>
    ''' Runs only online with a non-empty body, so loading the cached page never rewrites itself.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted

        If (IC = True) And (WebBrowser1.Document.Body.InnerHtml <> "") Then

            Dim BannerText As String = WebBrowser1.DocumentText
            ' Наводим красоту в виде подмены ссылки
            Dim BannerSource As String = WebBrowser1.Document.GetElementById("banner").GetAttribute("src")
            ' The name attribute of the element with id banner supplies the file extension.
            Dim BannerNewType As String = WebBrowser1.Document.GetElementById("banner").GetAttribute("name")
            Dim CacheDir As String = IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\cache") & IO.Path.DirectorySeparatorChar
            Dim BannerPath As String = IO.Path.GetFullPath(CacheDir & "banner." & BannerNewType)
            ' An extension whose resolved path falls outside the cache directory stops the refresh
            ' before anything is written.
            If Not BannerPath.StartsWith(CacheDir, StringComparison.OrdinalIgnoreCase) Then
                Return
            End If

            Dim myReg As New System.Text.RegularExpressions.Regex("src='(.*?)'", System.Text.RegularExpressions.RegexOptions.Singleline)
            ' Points up to 32 single-quoted src attributes at the one local banner file before
            ' saving the page as the cache.
            BannerText = myReg.Replace(BannerText, "src='banner." & BannerNewType & "'", 32)
            IO.File.WriteAllText(My.Application.Info.DirectoryPath & "\cache\index.html", BannerText)

            ' Removes the previous jpg or gif banner, or one of the new type, before the new one is
            ' saved, as the download does not overwrite.
            If IO.File.Exists(My.Application.Info.DirectoryPath & "\cache\banner.jpg") Then
                IO.File.Delete(My.Application.Info.DirectoryPath & "\cache\banner.jpg")
            End If
            If IO.File.Exists(My.Application.Info.DirectoryPath & "\cache\banner.gif") Then
                IO.File.Delete(My.Application.Info.DirectoryPath & "\cache\banner.gif")
            End If
            If IO.File.Exists(BannerPath) Then
                IO.File.Delete(BannerPath)
            End If

            ' The image at the banner's src is saved under the name the rewritten page refers to.
            My.Computer.Network.DownloadFile(BannerSource, BannerPath)
        End If


    End Sub

    ''' <summary>
    ''' Counts rows with status 0, the same value the row painter colours sky blue.
    ''' </summary>
    Function checkUnuploaded() As Single
        Dim tmp As New DataTable
        makeRequest("SELECT COUNT(*) AS `total` FROM `animals` WHERE `status` = 0")
        DA = New OleDbDataAdapter(SqlCom)
        DA.Fill(tmp)
        ' COUNT(*) always returns one row, so row 0 is present.
        Return tmp.Rows(0).Item("total")
    End Function

    Private Sub РегистрацияToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles РегистрацияToolStripMenuItem3.Click
        ' Clears any id left by an earlier change click before the form opens.
        rID = 0
        RegistrationForm.ShowDialog()
    End Sub

    Private Sub ВыгрузкаToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ВыгрузкаToolStripMenuItem3.Click
        UploadForm.ShowDialog()
    End Sub

    Private Sub ПорталAnimalIDToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ПорталAnimalIDToolStripMenuItem3.Click
        ' Opens the server address with the system's default handler.
        System.Diagnostics.Process.Start(Server)
    End Sub

    Private Sub НастройкиToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles НастройкиToolStripMenuItem3.Click
        SettingsForm.ShowDialog()
    End Sub

    Private Sub СправкаToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles СправкаToolStripMenuItem3.Click
        Help.ShowHelp(Me, "help.chm")
    End Sub
End Class
