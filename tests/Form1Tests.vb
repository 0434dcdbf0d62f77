' The jobs of the main window, run as a person would: through its buttons, list and combo box, on a
' stand-in install whose orbit.mdb is built from stubs/orbit.sql, with the message boxes answered.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own random folder under the temp path, so no two tests share an
    ''' orbit.mdb, and Dispose deletes it.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    ''' <summary>
    ''' Search(Folder) must find this version folder, and ShowClients selects it in the list by this
    ''' exact path string.
    ''' </summary>
    Private ReadOnly Version As String = IO.Path.Combine(Folder, "Rokonet", "UpLoadDownLoad", "7.0")
    ''' <summary>
    ''' This is what tProgramFilesFolder should read after start, after Show and after Refresh.
    ''' </summary>
    Private ReadOnly ProgramFiles As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
    Private ReadOnly Window As New Form1

    Public Sub New()
        ' CreateDirectory makes every missing level in one call, and it must come before Run,
        ' which opens orbit.mdb inside Version.
        IO.Directory.CreateDirectory(Version)
        ' This connection string sets no FailIfMissing, unlike OleDbConnection's, so opening it
        ' creates orbit.mdb before the script fills it.
        Run(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "orbit.sql")))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Window.Dispose()
        ' The recursive delete also removes folders a test added, such as 6.5.
        IO.Directory.Delete(Folder, True)
    End Sub

    ' Runs SQL on the version's orbit.mdb and gives back the first column of the rows it selects.
    Private Function Run(ByVal sql As String) As List(Of String)
        Dim Rows As New List(Of String)
        ' Each call opens and closes its own connection, so an UPDATE is written to the file
        ' before the window reads it.
        Using Connection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & IO.Path.Combine(Version, "orbit.mdb"))
            Connection.Open()
            ' Statements that select nothing, such as the script or an UPDATE, yield no rows, so
            ' Run then gives back an empty list.
            Using Reader = New Mono.Data.Sqlite.SqliteCommand(sql, Connection).ExecuteReader()
                While Reader.Read()
                    Rows.Add(CStr(Reader(0)))
                End While
            End Using
        End Using
        Return Rows
    End Function

    Private Function PanelTypes() As List(Of String)
        ' Each row reads as ID, a colon and the panel type, such as "1:34", ordered by ID, so a
        ' test can check the whole table in one assertion.
        Return Run("SELECT ID || ':' || IDPanelTypes FROM TClients ORDER BY ID")
    End Function

    ' Does the action, giving the message boxes it opens the answers in turn; gives back their texts.
    Private Function Answer(ByVal action As Action, ByVal ParamArray answers As DialogResult()) As List(Of String)
        Dim Said As New List(Of String)
        ' A message box blocks action() in its modal loop, but a WinForms Timer still ticks on
        ' that thread, so the handler can answer the box while action runs.
        Using Ticker As New Timer With {.Interval = 50}
            AddHandler Ticker.Tick,
                Sub()
                    For Each Box As Form In Application.OpenForms
                        ' Only a box whose DialogResult is still None is taken, so one already
                        ' answered but not yet closed is not counted twice.
                        If Box.GetType().Name = "MessageBoxForm" AndAlso Box.DialogResult = DialogResult.None Then
                            Said.Add(CStr(Box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Box)))
                            ' The nth box opened gets answers(n-1), so answers must be given in
                            ' the order the boxes appear.
                            Box.DialogResult = answers(Said.Count - 1)
                            ' One box is handled per tick.
                            Exit For
                        End If
                    Next
                End Sub
            Ticker.Start()
            action()
        End Using
        Return Said
    End Function

    Private Sub Search(ByVal programFilesFolder As String)
        Window.Show()
        ' The text is set after Show, because Show puts the Program Files folder back.
        Window.tProgramFilesFolder.Text = programFilesFolder
        Window.bListVersions.PerformClick()
    End Sub

    Private Sub ShowClients()
        Search(Folder)
        Window.ClientListBox.SelectedItem = Version
        Window.bReadClients.PerformClick()
    End Sub

    <Fact>
    Public Sub StartOpensTheWindowWithTheProgramFilesFolder()
        Dim Started As Form1 = Nothing
        Using Ticker As New Timer With {.Interval = 50}
            AddHandler Ticker.Tick,
                Sub()
                    ' EntryPoint.Invoke runs the program and returns only once its window closes,
                    ' so the tick finds the first Form1, keeps it in Started and closes it.
                    Started = Application.OpenForms.OfType(Of Form1)().FirstOrDefault()
                    If Started IsNot Nothing Then Started.Close()
                End Sub
            Ticker.Start()
            GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, Nothing)
        End Using
        Assert.True(Started.bListVersions.Visible)
        Assert.Equal(ProgramFiles, Started.tProgramFilesFolder.Text)

        Window.tProgramFilesFolder.Text = "typed over"
        Window.Show()
        Assert.Equal(ProgramFiles, Window.tProgramFilesFolder.Text)
    End Sub

    <Fact>
    Public Sub RefreshPutsTheProgramFilesFolderBack()
        Window.Show()
        Window.tProgramFilesFolder.Text = "typed over"
        Window.bRefresh.PerformClick()
        Assert.Equal(ProgramFiles, Window.tProgramFilesFolder.Text)
    End Sub

    <Fact>
    Public Sub WhoSaysWhoMadeIt()
        Window.Show()
        Assert.Equal({"Sam of course ;)"}, Answer(AddressOf Window.bWho.PerformClick, DialogResult.OK))
    End Sub

    <Fact>
    Public Sub SearchListsTheVersionFolders()
        Dim Older = IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "Rokonet", "UpLoadDownLoad", "6.5")).FullName
        Search(Folder)
        ' The list is sorted before comparing, because the order in which directories are listed
        ' is not fixed.
        Assert.Equal({Older, Version}, Window.ClientListBox.Items.Cast(Of String)().OrderBy(Function(Item) Item))
        Assert.True(Window.bReadClients.Enabled)
    End Sub

    <Fact>
    Public Sub SearchWarnsWhereNoUDLIsInstalled()
        ' Inside Version there are no version folders, so the search gives one warning and leaves
        ' bReadClients disabled.
        Dim Said = Answer(Sub() Search(Version), DialogResult.OK)
        Assert.StartsWith("Seems like the RISCO UDL Software is not installed", Assert.Single(Said))
        Assert.False(Window.bReadClients.Enabled)
    End Sub

    <Fact>
    Public Sub ShowClientsListsTheUKPanelsWithACode()
        ShowClients()
        Assert.Equal({"High Street Shop", "Mill Lane Office"}, Window.ClientListBox.Items.Cast(Of String)())

        ' A client's name is no version folder to read from.
        Window.ClientListBox.SelectedIndex = 0
        ' A second click with a client name selected leaves the list as it was.
        Window.bReadClients.PerformClick()
        Assert.Equal({"High Street Shop", "Mill Lane Office"}, Window.ClientListBox.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub ShowClientsWarnsWithNoFolderOrNoPanels()
        Search(Folder)
        ' Right after a search nothing is selected.
        Assert.Equal({"Nothing selected!"}, Answer(AddressOf Window.bReadClients.PerformClick, DialogResult.OK))

        ' With Code = 1 on every client, none of them qualify for the list.
        Run("UPDATE TClients SET Code = 1")
        Window.ClientListBox.SelectedItem = Version
        Assert.Equal({"No ProSYS 128 UK Panels found in your Database"}, Answer(AddressOf Window.bReadClients.PerformClick, DialogResult.OK))
    End Sub

    <Fact>
    Public Sub SelectingAClientShowsItsPanelType()
        ShowClients()
        Window.ClientListBox.SelectedIndex = 0
        Assert.True(Window.Panel1.Visible)
        Assert.Equal("ProSYS128 UK V6", Window.PanelDetailsLabel.Text)
        Window.ClientListBox.SelectedIndex = 1
        Assert.Equal("ProSYS128 UK V8", Window.PanelDetailsLabel.Text)
    End Sub

    <Fact>
    Public Sub ChangeAfterTwoYesesWritesTheNewType()
        ShowClients()
        Window.ClientListBox.SelectedIndex = 0
        Window.comboPanelType.SelectedIndex = 1
        ' Two Yes answers confirm the change and OK closes the last box, so client 1 goes from 34
        ' to 43, the other rows stay the same and the list is emptied.
        Dim Said = Answer(AddressOf Window.bChangePanelType.PerformClick, DialogResult.Yes, DialogResult.Yes, DialogResult.OK)
        Assert.Equal("Ok, job done", Said.Last())
        Assert.Equal({"1:43", "2:43", "3:50", "4:34"}, PanelTypes())
        Assert.Empty(Window.ClientListBox.Items)
    End Sub

    <Fact>
    Public Sub ChangeWithNoTypeOrNoConfirmationChangesNothing()
        ShowClients()
        Window.ClientListBox.SelectedIndex = 0
        Assert.Equal({"No panel type selected from drop down list"}, Answer(AddressOf Window.bChangePanelType.PerformClick, DialogResult.OK))

        Window.comboPanelType.SelectedIndex = 1
        ' A No at the second confirmation aborts, so the table keeps its starting values.
        Dim Said = Answer(AddressOf Window.bChangePanelType.PerformClick, DialogResult.Yes, DialogResult.No, DialogResult.OK)
        Assert.Equal("Aborted", Said.Last())
        Assert.Equal({"1:34", "2:43", "3:50", "4:34"}, PanelTypes())
    End Sub

End Class
