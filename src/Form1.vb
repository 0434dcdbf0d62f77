''' <summary>
''' Finds client databases under the folder typed as the programs folder, lists clients of two panel
''' types, and rewrites a chosen client's panel type. bListVersions fills ClientListBox with
''' subfolders of Rokonet\UpLoadDownLoad. bReadClients takes the selected folder, reads TClients
''' from its orbit.mdb and refills the same list box with matching client names. It stores each
''' client's panel type and account in parallel arrays from index 1, so list index plus one maps to
''' the array slot. UDLFolder keeps the chosen folder so ChangePanelInDB can reopen the same
''' database after two confirmations.
''' </summary>
Public Class Form1

    Public ProgramFilesFolder As String
    Public UDLFolder As String
    Public Cnt As Integer
    ''' <summary>
    ''' ListClients resizes the three client arrays to the row count, while PanelTypeName keeps 201
    ''' slots so ids 34 and 43 can index it directly.
    ''' </summary>
    Public UDLClient(200) As String
    Public UDLClientPanelType(200) As String
    Public PanelTypeNumber(200) As String
    Public PanelTypeName(200) As String
    ''' <summary>
    ''' 1 means list items are clients from the database, 0 means they are folder paths.
    ''' </summary>
    Public ShowingClient As Integer
    Public Response As Integer
    Public UDLClientAccount(200) As Integer

    Sub RISCOUDLFolder()
        ClientListBox.Items.Clear()
        ProgramFilesFolder = tProgramFilesFolder.Text
        ' The check uses the text box value, so the user can point at a different programs folder
        ' and refresh.
        If System.IO.Directory.Exists(System.IO.Path.Combine(ProgramFilesFolder, "Rokonet", "UpLoadDownLoad")) Then
            UDLFolder = System.IO.Path.Combine(ProgramFilesFolder, "Rokonet", "UpLoadDownLoad")
            Dim arrStr() As String = System.IO.Directory.GetDirectories(UDLFolder)
            Dim folder As String

            For Each folder In arrStr
                ClientListBox.Items.Add(folder)
            Next
            bReadClients.Enabled = True
        Else
            MsgBox("Seems like the RISCO UDL Software is not installed on this PC" & Chr(13) _
            & "Unless your Programs Folder ain't right in the box?", MsgBoxStyle.Exclamation)
        End If

    End Sub


    Sub ListClients()
        ' This must run while the list still holds folder paths; the selected path survives the
        ' Clear below in UDLFolder.
        UDLFolder = ClientListBox.SelectedItem
        ClientListBox.Items.Clear()
        ProgramFilesFolder = tProgramFilesFolder.Text

        'open MDB and list out what we want to find
        Dim strSelectClients As String

        Dim CSDB As String
        Dim clientsTable As String = "TClients"
        strSelectClients = "SELECT * FROM " & clientsTable
        CSDB = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & UDLFolder & "\orbit.mdb"
        Dim ds As New DataSet
        Dim CS As New OleDb.OleDbConnection(CSDB)
        CS.Open()
        Try
            Dim cmdSelectClients As New OleDb.OleDbCommand(strSelectClients, CS)
            Dim daClients As New OleDb.OleDbDataAdapter(cmdSelectClients)
            daClients.Fill(ds, clientsTable)
        Finally
            CS.Close()
        End Try

        Dim dtClients As DataTable
        dtClients = ds.Tables(clientsTable)
        Dim row As DataRow

        Dim strArray(4) As String
        ' Slot 0 stays unused, so the arrays get a slot for each row. After the loop, Cnt is one more
        ' than the number of clients found.
        ReDim UDLClient(dtClients.Rows.Count), UDLClientPanelType(dtClients.Rows.Count), UDLClientAccount(dtClients.Rows.Count)
        Cnt = 1

        For Each row In dtClients.Rows
            ' Columns are read by position: 1 is the panel type id, 3 the account code and 4 the
            ' client name. A null cell makes CStr throw.
            strArray(0) = CStr(row(0))
            strArray(1) = CStr(row(1))
            strArray(2) = CStr(row(2))
            strArray(3) = CStr(row(3))
            strArray(4) = CStr(row(4))

            ' For example, a row with type 34 and account 5 is kept in slot Cnt, then Cnt moves
            ' on. A row with account 1, or with type 40, is skipped and never listed.
            If (row(3) > 1) And ((row(1) = 34) Or (row(1) = 43)) Then
                UDLClientPanelType(Cnt) = strArray(1)
                UDLClient(Cnt) = strArray(4)
                UDLClientAccount(Cnt) = CInt(strArray(3))
                Cnt = Cnt + 1
                ClientListBox.Items.Add(strArray(4))
            End If

        Next

        ' Puts names at slots 34 and 43, which are the only type ids the filter above lets
        ' through.
        GetPanelVersions2()

        ' Cnt only rises when a row is kept, so 1 here means no client matched.
        If Cnt = 1 Then
            MsgBox("No ProSYS 128 UK Panels found in your Database", MsgBoxStyle.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Loads TPanelTypes from the same orbit.mdb into PanelTypeNumber and PanelTypeName from index
    ''' 1 in row order, reusing Cnt as the counter.
    ''' </summary>
    Sub GetPanelVersions()

        'open MDB and list out what we want to find
        Dim strSelectPanelTypes As String

        Dim CSDB As String
        Dim panelTypesTable As String = "TPanelTypes"
        strSelectPanelTypes = "SELECT * FROM " & panelTypesTable
        CSDB = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & UDLFolder & "\orbit.mdb"
        Dim ds As New DataSet
        Dim CS As New OleDb.OleDbConnection(CSDB)
        CS.Open()
        Try
            Dim cmdSelectPanelTypes As New OleDb.OleDbCommand(strSelectPanelTypes, CS)
            Dim daPanelTypes As New OleDb.OleDbDataAdapter(cmdSelectPanelTypes)
            daPanelTypes.Fill(ds, panelTypesTable)
        Finally
            CS.Close()
        End Try

        Dim dtPanelTypes As DataTable
        dtPanelTypes = ds.Tables(panelTypesTable)
        Dim row As DataRow


        Cnt = 1

        For Each row In dtPanelTypes.Rows

            PanelTypeNumber(Cnt) = CStr(row(0))
            PanelTypeName(Cnt) = CStr(row(1))
            Cnt = Cnt + 1

        Next
        comboPanelType.Items.Clear()

    End Sub

    ''' <summary>
    ''' Hard-codes the names for the two ids ListClients keeps.
    ''' </summary>
    Sub GetPanelVersions2()
        PanelTypeName(34) = "ProSYS128 UK V6"
        PanelTypeName(43) = "ProSYS128 UK V8"
    End Sub

    Private Sub bReadClients_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bReadClients.Click
        ' An empty selection is Nothing, which VB treats as equal to "", so it goes to the Else
        ' branch.
        If ClientListBox.SelectedItem <> "" Then
            ListClients()
            ' From here on, list items are clients, not folders, and selecting one shows its panel
            ' type. Show Clients waits for the next folder search.
            ShowingClient = 1
            bReadClients.Enabled = False
        Else
            ShowingClient = 0 ' Flag - means we are not currently showing the selected client details
            MsgBox("Nothing selected!", MsgBoxStyle.Exclamation)

        End If

    End Sub

    Private Sub bListVersions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bListVersions.Click
        Panel1.Visible = False
        bReadClients.Enabled = False
        ' Drops back to folder mode so selecting a folder doesn't try to show a panel type.
        ShowingClient = 0
        RISCOUDLFolder()


    End Sub

    Private Sub ClientListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClientListBox.SelectedIndexChanged
        If (ShowingClient = 1) Then
            PanelDetailsLabel.ForeColor = Color.Red
            ' Selecting item 0 reads UDLClientPanelType(1), e.g. "34", which converts to index 34
            ' and shows "ProSYS128 UK V6". Timer1 turns the red text back to black on its first
            ' tick.
            PanelDetailsLabel.Text = PanelTypeName(UDLClientPanelType(ClientListBox.SelectedIndex + 1))
            Timer1.Enabled = True
            Panel1.Visible = True
        End If

    End Sub

    Private Sub bChangePanelType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bChangePanelType.Click

        ' No selection is Nothing, which equals "" here.
        If comboPanelType.SelectedItem = "" Then
            MsgBox("No panel type selected from drop down list", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Response = MsgBox("WARNING! You are about to change the panel type of the selected Client" & Chr(13) & _
        "Only click YES if you know what you are doing" & Chr(13) & _
        "Do you want to continue?", MsgBoxStyle.YesNo, "CRITICAL NOTICE")

        If Response = MsgBoxResult.Yes Then
            Response = MsgBox("You are about to change this:" & Chr(13) & Chr(13) & _
            "Client:" & ClientListBox.SelectedItem & Chr(13) & Chr(13) & _
            "From Panel Type:" & PanelDetailsLabel.Text & Chr(13) & Chr(13) & _
            "To Panel Type:" & comboPanelType.SelectedItem & Chr(13) & Chr(13) & Chr(13) & _
           "Please CONFIRM!", MsgBoxStyle.YesNo, "CONFIRM")
            If Response <> MsgBoxResult.Yes Then 'NO/Cancel
                MsgBox("Aborted", MsgBoxStyle.Information)
                Exit Sub
            End If

            ChangePanelInDB()

        End If

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        PanelDetailsLabel.ForeColor = Color.Black
        Timer1.Enabled = False
    End Sub


    Sub ChangePanelInDB()
        Dim PanelID As Integer
        ' Combo item 0 maps to id 34 and item 1 to id 43. Any other index leaves PanelID at 0.
        Select Case comboPanelType.SelectedIndex
            Case 0
                PanelID = 34
            Case 1
                PanelID = 43
        End Select

        Dim AcctPanelType As Integer = UDLClientPanelType(ClientListBox.SelectedIndex + 1) ' from DB
        Dim strSQL As String ' going to use an SQL update command to hammer it home
        ' Matching both the stored type and the account code means the row changes only if its
        ' type still equals the value read earlier. For example, account 5 moving from 34 to the
        ' V8 item gives SET IDPanelTypes = '43' WHERE IDPanelTypes = 34 AND Code = 5.
        strSQL = "UPDATE TClients SET IDPanelTypes = '" & PanelID & "' WHERE IDPanelTypes = " & AcctPanelType & " AND Code = " & UDLClientAccount(ClientListBox.SelectedIndex + 1)

        Dim CSDB As String
        ' UDLFolder is still the folder chosen in ListClients, so the update goes to the database
        ' the clients were read from.
        CSDB = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & UDLFolder & "\orbit.mdb"
        Dim CS As New OleDb.OleDbConnection(CSDB)
        CS.Open()
        Try
            Dim sqlCommand As New OleDb.OleDbCommand(strSQL, CS)
            sqlCommand.ExecuteNonQuery()
        Finally
            CS.Close()
        End Try

        ' The arrays still hold the old values, so the new type only shows after the clients are
        ' read again.
        ClientListBox.Items.Clear() ' Force unload of ClientListBox 
        MsgBox("Ok, job done", MsgBoxStyle.Information)
    End Sub

    Private Sub bWho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bWho.Click
        MsgBox("Sam of course ;)")
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fills the box with the Program Files path so the folder search has a default starting
        ' point.
        tProgramFilesFolder.Text = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles)
    End Sub

    Private Sub bRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRefresh.Click
        tProgramFilesFolder.Text = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles)

    End Sub
End Class
