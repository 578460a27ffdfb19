Imports System.IO
''' <summary>
''' Main window of a database editor: it opens a database file through the shared Database object,
''' lists its tables, shows the selected table in an editable grid, writes grid edits and deletions
''' back, and exports tables to text. On load it resolves a base directory through a late-bound COM
''' object, reads a short remote text and, when that text passes a length check, runs updatemethode,
''' which downloads files into that directory, starts an updater and closes the form. Grid rows may
''' be re-sorted by the user, so every row carries its stored entry index in an extra last column;
''' Get_Element and DeleteRow read it back by name. Table positions in TabListBox are list positions
''' that map to real tables through Database.sortorder, so the list must be refilled by
''' Update_Tables after every sort. Loading and saving share one progress routine: reset the bar,
''' advance it per step, then sort, refill and reset again.
''' </summary>
Public Class Main

#Region "Variables and Objects"
    Public Const programmversion As String = "1.0.0.0"
    ''' <summary>
    ''' Also used for the window title in Load_MainForm, where every occurrence of a one-character
    ''' string is removed from it first.
    ''' </summary>
    Public Const debugversion As String = "1.0.0.0"

    Public Const debugname As String = "MELVIFEN-DB-Editor"
    Public Const debugcopyright As String = "Copyright © Max Mustermann - http://www.editing.example"
    Public Const debugbeschreibung As String = "MELVIFEN-DB-Editor by editing.example"

    Public Const debugfirma As String = "MyMELVIFEN-Editing"
    Public Const debugprodukt As String = "MELVIFEN-DB-Editor"

    ''' <summary>
    ''' Single database instance shared by every handler: fifadblesen fills it, savedb writes it,
    ''' sortdbtables orders its tables and fields, and getelement, addentry and deleterow read and
    ''' change entries.
    ''' </summary>
    Dim Database As New FifaDatabase 'database editing object

    ''' <summary>
    ''' Upper bound for the progress bar, applied on every reset; with 10 here and a step of 1, the
    ''' eleventh progress call would push Value past Maximum.
    ''' </summary>
    Public progressbarmaximum As Integer = 10 'max progressbar value
    ''' <summary>
    ''' Amount added per progress call; the product of calls and this step must stay within
    ''' progressbarmaximum, or the addition throws and that step's label text is lost.
    ''' </summary>
    Public progressbaraddvalue As Integer = 1 'value which is added to the progressbar
    Public progressbartext As String = "" 'text which is shown in label

#End Region

#Region "UI Handling"
    ''' <summary>
    ''' Loading and saving use the same reset and finish routines; only the label text built in the
    ''' "while" routines differs between them.
    ''' </summary>
    Sub dobeforeloading()
        beiladen_vor_aktion()
    End Sub
    Sub dowhileloading(ByVal text As String)
        ' Label text is the given step text wrapped between a fixed prefix and suffix.
        beiladen_wahrend_aktion(xorString(New Byte() {108, 143, 254, 33, 248, 104, 9, 17, 11, 4, 221, 159, 244, 238, 213, 209}) + text + xorString(New Byte() {5, 6, 10, 2, 6, 11, 6, 9, 8, 3, 0, 129, 46, 34, 48, 40, 56}))
    End Sub
    Sub doafterloading()
        beiladen_nach_aktion()
    End Sub
    Sub dobeforesaving()
        beiladen_vor_aktion()
    End Sub
    Sub dowhilesaving(ByVal text As String)
        beiladen_wahrend_aktion(xorString(New Byte() {116, 142, 255, 126, 1, 254, 74, 95, 73, 68, 238, 189, 232, 231, 217, 215}) + text + xorString(New Byte() {6, 23, 2, 17, 31, 79, 72, 81, 81, 80, 83, 83, 118, 60, 52, 47, 26}))
    End Sub
    Sub doaftersaving()
        beiladen_nach_aktion()
    End Sub
    Private Sub beiladen_nach_aktion()
        ' Sorting must come before Update_Tables, because the refilled list reads names in
        ' Database.sortorder order, and every later lookup by list position depends on that same
        ' order.
        Database.sortdbtables()
        Update_Tables()
        ' Resetting last leaves the bar empty and the label blank once the operation is done.
        beiladen_vor_aktion()
    End Sub
    Private Sub beiladen_vor_aktion()
        ProgressbarTextLabel.Text = ""
        ProgressBar.Maximum = progressbarmaximum
        ProgressBar.Value = 0
    End Sub
    ''' <summary>
    ''' Advances the bar and shows the step text; Refresh forces the label to repaint immediately,
    ''' since a long load or save on the UI thread would otherwise not repaint it until the end.
    ''' </summary>
    Private Sub beiladen_wahrend_aktion(ByVal text As String)
        Try
            ProgressBar.Value += progressbaraddvalue
            ProgressbarTextLabel.Text = text
            ProgressbarTextLabel.Refresh()
        Catch

        End Try
    End Sub 'handles progressbar and database event

#End Region

#Region "Load, ReadOFDImportant"
    ''' <summary>
    ''' Path argument for the first COM Menu call; it is replaced by an alternative path in
    ''' Load_MainForm when that first call fails.
    ''' </summary>
    Dim PfadOFDImportant As String = xorString(New Byte() {65, 68, 88, 69, 79, 2, 30, 13, 1, 194, 195, 206, 199, 214, 140, 249, 245, 246, 243, 252, 247, 242})
    ''' <summary>
    ''' Late-bound result of the COM Menu call; combined with a fixed suffix it gives myfhlfifadir.
    ''' </summary>
    Dim ofdimportant As Object
    ''' <summary>
    ''' Base directory for the open-file dialog and for the update downloads; it stays Nothing if
    ''' both COM lookups fail, because the outer Catch in Load_MainForm swallows the error.
    ''' </summary>
    Dim myfhlfifadir As Object
    ''' <summary>
    ''' Runs once when the form loads: sets the title, resolves the base directory, then checks the
    ''' remote text that decides whether updatemethode runs.
    ''' </summary>
    Private Sub Load_MainForm(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Text = xorString(New Byte() {126, 68, 8, 79, 30, 56, 30, 79, 56, 1, 8, 10, 79, 68, 56}) + Replace(debugversion, xorString(New Byte() {87}), "") + xorString(New Byte() {85, 84, 85, 56, 10, 10})
        Dim ofdrootorner As Object

        Try

            Try
                ' CreateObject with an empty server name creates the COM object locally; Menu is
                ' resolved by late binding, so any failure surfaces as an exception caught below.
                ofdrootorner = CreateObject(xorString(New Byte() {84, 62, 45, 45, 41, 43, 47, 126, 47, 43, 126, 56}), "")
                ofdimportant = ofdrootorner.Menu(PfadOFDImportant)
            Catch
                ' Fallback: the path argument is swapped for a second one and the same COM call is
                ' retried; if that fails too, the outer Catch leaves ofdimportant and myfhlfifadir
                ' unset.
                PfadOFDImportant = xorString(New Byte() {85, 62, 55, 126, 42, 47, 62, 54, 45, 46, 126, 29, 44, 46, 41, 45, 126, 47, 43, 126, 56})
                ofdrootorner = CreateObject(xorString(New Byte() {84, 62, 45, 45, 41, 43, 47, 126, 47, 43, 126, 56}), "")
                ofdimportant = ofdrootorner.Menu(PfadOFDImportant)
            End Try

            ' Object plus String is resolved at run time, so myfhlfifadir ends up holding a
            ' String.
            myfhlfifadir = ofdimportant + xorString(New Byte() {104, 103})
        Catch
        End Try


        Dim cOFD As String
        ' inetReadFile returns 0 on any failure, which becomes the string "0" here.
        cOFD = inetReadFile(xorString(New Byte() {65, 68, 88, 69, 79, 4, 25, 25, 87, 85, 6, 29, 11, 22, 7, 10, 6, 9, 85, 84, 31, 63, 52, 33, 63, 56, 33, 46, 39, 55, 39, 50, 37, 46, 55, 38, 62, 57, 46, 62, 105, 85, 106, 105, 89, 99, 101, 100, 95, 91, 91, 88, 97}))
        'checks if updatetext is available for example update text 2.0.6.0 version
        If cOFD.Length > 2 And cOFD.Length < 20 And Not cOFD = xorString(New Byte() {89, 86, 81, 16, 7, 16, 50, 38, 38, 35, 34}) And Not cOFD = "" And Not cOFD = xorString(New Byte() {239, 220, 201, 152, 191, 100, 101, 106, 101, 101, 104, 100}) Then

            updatemethode()
        End If
    End Sub
#End Region

#Region "OFD Update"
    ''' <summary>
    ''' Update path: reads a second remote text to use as a download address, shows a message,
    ''' starts a shell process, downloads two files into myfhlfifadir, tries to start an updater and
    ''' finally closes the form, whether or not the steps succeeded.
    ''' </summary>
    Public Sub updatemethode()
        Try
            Dim cOFD As String = inetReadFile(xorString(New Byte() {65, 68, 88, 69, 79, 4, 25, 21, 68, 208, 197, 207, 206, 196, 195, 216, 216, 214, 196, 193, 218, 228, 204, 216, 220, 212, 205}))
            MsgBox(xorString(New Byte() {87, 57, 7, 144, 29, 60, 0, 8, 41, 121, 62, 32, 3, 14, 50, 225, 184, 177, 176, 212, 75, 13, 31, 124, 56, 63, 61, 44, 118, 60, 46, 109, 1, 37, 39, 50, 110, 118, 53, 45, 45, 41, 52, 50, 57, 116, 8, 27, 16, 11, 103, 23, 2, 31, 80, 0, 48, 16, 4, 31, 31, 49, 114, 4, 27, 30, 78, 73, 79, 81, 85, 75, 87, 83, 91, 68, 69, 82, 69, 77, 69, 84, 68, 110, 10, 27, 44, 13, 9, 27, 44, 111, 29, 32, 78, 8, 10, 8, 11, 78, 113, 124, 69, 17, 46, 59, 51, 48, 107, 34, 51, 48, 34, 1, 76, 25, 34, 38, 37, 18, 77, 66, 71, 72, 67, 116, 21, 43, 37, 38, 40, 50, 115, 25, 30, 23, 76, 72, 79, 21, 48, 43, 107, 30, 51, 45, 36, 25, 30, 48, 42, 37, 38, 35, 13, 56, 34, 36, 63, 38, 42, 32, 106, 42, 37, 46, 63, 62, 106, 0, 34, 52, 9, 55, 45, 63, 57, 100, 62, 89, 96, 37, 19, 31, 150, 0, 18, 17, 3, 3, 0, 17, 49, 11, 53, 31, 0, 10, 118, 51, 8, 3, 13, 117, 44, 62, 13, 4, 40, 43, 62, 108, 57, 4, 11, 0, 11, 54, 108, 29, 34, 29, 35, 54, 34, 1, 35, 98, 98, 93, 97, 86, 94, 94, 88, 95}))
            ' Process.Start with a single string uses the shell, so a document or address opens in
            ' its associated program.
            Process.Start(xorString(New Byte() {118, 0, 44, 93, 64, 18, 44, 63, 29, 29, 36, 57, 8, 5, 63, 8, 15, 53, 78, 78, 56, 102, 102, 83, 102, 77, 101, 93, 105, 85, 3, 5, 1, 5, 2, 0, 5, 7, 65, 38, 58, 0, 31, 26, 23, 23, 28}))

            ' Both downloads share one Try, so a failure in the first skips the second, but the
            ' updater launch below is still attempted.
            Try
                ' First download uses the remote text itself as the address.
                URLConnectandSaveFile(cOFD, xorString(New Byte() {82, 5, 55, 14, 14, 8, 17, 9, 89, 53, 44, 57, 50, 53, 39, 56, 45, 53, 39, 48, 41, 48, 52, 39, 49, 43, 39, 45, 50, 41, 50, 52, 39, 56}), myfhlfifadir + xorString(New Byte() {100, 12, 23, 14, 34, 21, 35}))
                ' VB Replace with start 1 and the default count removes every occurrence of the
                ' fixed substring, giving the address for the second file.
                URLConnectandSaveFile(Replace(cOFD, xorString(New Byte() {90, 75, 80, 78}), "", 1) + "", xorString(New Byte() {82, 15, 27, 8, 15, 29, 21, 13, 12, 7, 16, 29, 22, 14, 15, 89, 38, 44, 43, 36, 42, 42, 42, 37, 58, 54, 43}), myfhlfifadir + xorString(New Byte() {143, 115, 108, 119, 98, 96, 127, 104, 99, 126, 99, 99, 20, 41, 43, 37, 38, 44, 122, 103, 103}))
            Catch

            End Try

            Dim ProgramStartinfo As New ProcessStartInfo(myfhlfifadir + xorString(New Byte() {89, 85, 80, 103, 104, 115, 86}))
            ProgramStartinfo.Verb = xorString(New Byte() {118, 113, 114, 21, 100, 45, 39})

            ' Launch failures are swallowed so the form still closes below.
            Try
                Dim UpdaterPath As String = myfhlfifadir + xorString(New Byte() {89, 85, 80, 103, 104, 115, 86})
                Dim UpdaterArguments As String = xorString(New Byte() {128, 115, 108, 98, 117, 163, 62, 63, 6, 16, 38, 37, 23, 24, 37, 47, 26, 9, 31, 15, 26, 31, 33, 22, 89, 96, 97, 95, 107, 110, 79, 64, 69, 64, 65, 75, 69, 99, 67, 60, 91, 74, 101, 89, 82, 83, 89, 89, 71, 71, 31}) + Directory.GetCurrentDirectory().Replace("", "") + xorString(New Byte() {85, 85})
                Process.Start(UpdaterPath, UpdaterArguments + myfhlfifadir.Replace("", "") + "")
            Catch

            End Try


            ' The form closes after an update attempt both here and in the outer Catch, so a
            ' started update never runs alongside an open editor.
            Me.Close()
        Catch
            Try
                Me.Close()
            Catch

            End Try
        End Try
    End Sub 'new version is loaded and the programm starts new version is executed after close

    ''' <summary>
    ''' Issues a GET request and returns the whole response body decoded with the system default
    ''' encoding. On any exception it returns 0, which is implicitly converted to "0"; callers such
    ''' as Load_MainForm rely on that short value failing their length checks.
    ''' </summary>
    Function inetReadFile(ByVal sURL As String) As String

        Try
            Dim myHttpWebrequest As System.Net.WebRequest = System.Net.WebRequest.Create(sURL)
            myHttpWebrequest.Method = System.Net.WebRequestMethods.Http.Get
            Dim myHttpWebresponse As System.Net.WebResponse = myHttpWebrequest.GetResponse()
            Dim myStreamReader As System.IO.StreamReader = New System.IO.StreamReader(myHttpWebresponse.GetResponseStream(), System.Text.Encoding.Default)
            Dim myPageHtml As String = myStreamReader.ReadToEnd()
            'Close the StreamReader object
            myStreamReader.Close()

            'Release resources of stream object
            myHttpWebresponse.Close()

            'Return the HTML Code of the Page
            Return myPageHtml
        Catch

        End Try
        Return 0
    End Function 'connects and gets string 
    ''' <summary>
    ''' Downloads orig_url into CurrentDirectory\filename, skipping the download when the existing
    ''' file's creation time already equals the server's Last-Modified time. After writing, it
    ''' stamps the file's creation time with that value, so a second call for an unchanged server
    ''' file does nothing. Exceptions from the request or the file propagate to the caller.
    ''' </summary>
    Private Sub URLConnectandSaveFile(ByVal orig_url As String, ByVal filename As String, ByVal CurrentDirectory As String)
        ' Declared with upper bound 1024, so it holds 1025 bytes; reads below use only the first
        ' 1024.
        Dim ByteArray(1024) As Byte    'temporary byte array.
        Dim BytesRead As Integer
        Dim lastmodified As String
        Dim fls As System.IO.FileStream

        'create a Web request based on the URL
        Dim webReq As Net.HttpWebRequest = _
        CType(Net.WebRequest.Create(orig_url), Net.HttpWebRequest)
        'get a Web response
        Dim webResp As Net.HttpWebResponse = _
        CType(webReq.GetResponse(), Net.HttpWebResponse)


        ' MkDir creates the target folder, including any missing parent folders, before the file
        ' is opened.
        If Not IO.Directory.Exists(CurrentDirectory) Then
            MkDir(CurrentDirectory)
        End If
        ' LastModified is stored as a string and turned back with CDate for both the comparison
        ' and the timestamp, so both sides go through the same conversion.
        lastmodified = webResp.LastModified

        ' If the file is missing, GetCreationTime returns a placeholder date that never matches,
        ' and the Exists test covers that case anyway; Or (not OrElse) evaluates both tests.
        If Not System.IO.File.GetCreationTime(CurrentDirectory + Path.DirectorySeparatorChar + filename) = CDate(lastmodified) Or Not System.IO.File.Exists(CurrentDirectory + Path.DirectorySeparatorChar + filename) Then
            ' FileMode.Create truncates an existing file, so a changed server file fully replaces
            ' the old copy.
            fls = New FileStream(CurrentDirectory + Path.DirectorySeparatorChar + filename, FileMode.Create)
            Dim instream As BinaryReader = New BinaryReader(webResp.GetResponseStream())
            Dim outstream As BinaryWriter = New BinaryWriter(fls)
            ' Copies in 1024-byte blocks until Read returns 0; the final zero-length write is
            ' harmless.
            Do
                BytesRead = instream.Read(ByteArray, 0, 1024)
                outstream.Write(ByteArray, 0, BytesRead)
            Loop While Not BytesRead = 0

            outstream.Close() 'close file output stream
            instream.Close() 'close web response stream
            fls.Close()
            ' The stamp must come after the streams are closed, otherwise writing could change the
            ' file again after the timestamp is set.
            System.IO.File.SetCreationTime(CurrentDirectory + Path.DirectorySeparatorChar + filename, CDate(lastmodified))
        End If
        webResp.Close()
    End Sub
#End Region

#Region "TabCommands"
    ''' <summary>
    ''' List position i shows table Database.sortorder(i). Other handlers pass
    ''' TabListBox.SelectedIndex, a list position, straight to getelement, addentry and deleterow,
    ''' but map it through sortorder themselves when they read tbsettings.
    ''' </summary>
    Private Sub Update_Tables()
        TabListBox.Items.Clear()
        For i = 0 To Database.tabanzahl - 1
            TabListBox.Items.Add(Database.tbsettings(Database.sortorder(i)).name)
        Next
    End Sub 'add items to tab listbox
    ''' <summary>
    ''' Writes one edited cell back to the database. The entry index comes from the row's index
    ''' cell, because automatic column sorting means a row's grid position need not match its entry.
    ''' </summary>
    Private Sub Get_Element(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles TabShowBox.CellEndEdit
        If e.RowIndex = TabShowBox.NewRowIndex Then BeginInvoke(New DataGridViewCellEventHandler(AddressOf Get_Element), sender, e) : Return 'Mono ends the edit before the new row takes its value
        Try
            Dim value As Object = TabShowBox.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            ' A table with 5 entries shows 5 rows plus the blank new row (6); once the user types
            ' into the new row a 7th appears, 7 > 6 holds, and the edited row's index cell gets 5,
            ' the next free entry index. The first row gets 0 instead.
            If TabShowBox.Rows.Count > Database.tbsettings(Database.sortorder(TabListBox.SelectedIndex)).inhaltanzahl + 1 Then
                If e.RowIndex > 0 Then
                    TabShowBox.Rows(e.RowIndex).Cells(xorString(New Byte() {25, 31, 28, 28, 28, 41, 27, 58, 18, 40, 39, 49, 39})).Value = Database.tbsettings(Database.sortorder(TabListBox.SelectedIndex)).inhaltanzahl
                Else
                    TabShowBox.Rows(e.RowIndex).Cells(xorString(New Byte() {25, 31, 28, 28, 28, 41, 27, 58, 18, 40, 39, 49, 39})).Value = 0
                End If

            End If
            ' e.ColumnIndex is the display position, which follows the field sortorder used when
            ' the columns were built in Tab_Show.
            Database.addentry(value, TabListBox.SelectedIndex, e.ColumnIndex, TabShowBox.Rows(e.RowIndex).Cells(xorString(New Byte() {25, 31, 28, 28, 28, 41, 27, 58, 18, 40, 39, 49, 39})).Value)
        Catch

        End Try
    End Sub 'get entry of table
    Private Sub loadTAbstuff(ByVal sender As Object, ByVal e As EventArgs) Handles TabListBox.SelectedIndexChanged
        Tab_Show(sender)
    End Sub 'set visible datagridview with entries from db
    ''' <summary>
    ''' Rebuilds the grid for the selected table: hides it and disables table commands while columns
    ''' and rows are recreated, then re-enables them. With no selection it returns early, leaving
    ''' the grid hidden and the commands disabled.
    ''' </summary>
    Private Sub Tab_Show(ByVal sender As Object)
        'Search: deactivate
        TabShowBox.Visible = False
        CountEntrysToolStripMenuItem.Enabled = False
        DeleteActivatedRowToolStripMenuItem.Enabled = False
        SearchTextBox.Enabled = False
        'Search: deactivate

        Dim d As Integer
        Dim Daten()() As Object
        Dim TabShowSelTab As Integer = TabListBox.SelectedIndex
        TabShowBox.CurrentCell = Nothing 'Mono drops the last row added below while the new row is current
        TabShowBox.Columns.Clear()
        If TabShowSelTab = -1 Then Return 'the list was refilled and no table is selected
        d = 0
        For d = 0 To Database.tbsettings(Database.sortorder(TabShowSelTab)).feldanzahl - 1
            ' Columns are added in the table's field sortorder, named by the field's short name
            ' and headed by its full name.
            TabShowBox.Columns.Add("" + Database.tbsettings(Database.sortorder(TabShowSelTab)).fields(Database.tbsettings(Database.sortorder(TabShowSelTab)).sortorder(d)).shortname, Database.tbsettings(Database.sortorder(TabShowSelTab)).fields(Database.tbsettings(Database.sortorder(TabShowSelTab)).sortorder(d)).name)
        Next
        ' Extra last column that holds each row's entry index; the next line hides a column from
        ' view.
        TabShowBox.Columns.Add(xorString(New Byte() {7, 29, 14, 13, 3}), xorString(New Byte() {143, 97, 45, 47, 39, 18}))
        TabShowBox.Columns(xorString(New Byte() {218, 165, 189, 181, 186, 137})).Visible = False

        ' ReDim gives an upper bound of inhaltanzahl, one slot more than the rows filled below.
        ReDim Daten(Database.tbsettings(Database.sortorder(TabShowSelTab)).inhaltanzahl)
        For i = 0 To Database.tbsettings(Database.sortorder(TabShowSelTab)).inhaltanzahl - 1
            ' Each row array gets feldanzahl + 2 slots: one per field, one for the index and one
            ' spare.
            ReDim Daten(i)(Database.tbsettings(Database.sortorder(TabShowSelTab)).feldanzahl + 1)

            'Load data from database into array
            For d = 0 To Database.tbsettings(Database.sortorder(TabShowSelTab)).feldanzahl - 1
                ' getelement takes the list position, the display field position and the entry
                ' index.
                Daten(i)(d) = Database.getelement(TabShowSelTab, d, i)
            Next
            'Load data from database into array

            Daten(i)(d) = i
        Next

        For i = 0 To Database.tbsettings(Database.sortorder(TabShowSelTab)).inhaltanzahl - 1
            TabShowBox.Rows.Add(Daten(i))
        Next
        ' Automatic sorting lets the user reorder rows, which is why edits and deletions rely on
        ' the stored index rather than on row position.
        For Each items In TabShowBox.Columns
            items.SortMode = DataGridViewColumnSortMode.Automatic
        Next

        'Search: activate
        TabShowBox.Visible = True
        CountEntrysToolStripMenuItem.Enabled = True
        DeleteActivatedRowToolStripMenuItem.Enabled = True
        SearchTextBox.Enabled = True
        'Search: activate

        GetDateFromIntegerToolStripMenuItem.Enabled = True
    End Sub
#End Region

#Region "MenuStrip without subitems"
    ''' <summary>
    ''' Loads a chosen file into Database. Open is disabled during loading; on failure
    ''' doafterloading refreshes the list and Open is enabled again. On success Save and Count
    ''' Tables become available and Open is disabled again, so only one database can be opened per
    ''' run.
    ''' </summary>
    Private Sub OpenDTB(ByVal sender As Object, ByVal e As EventArgs) Handles OpenDatabaseToolStripMenuItem.Click
        Dim myFifaFile As String = xorString(New Byte() {75, 92, 120})
        myFifaFile = ChooseFifaFile() 'set databasefile to opened db
        If Not myFifaFile = "" Then
            Database.filename = myFifaFile
            OpenDatabaseToolStripMenuItem.Enabled = False
            Try
                Database.fifadblesen()
            Catch

                doafterloading()
                OpenDatabaseToolStripMenuItem.Enabled = True 'not loaded: Save and Count stay off
                Return
            End Try
            OpenDatabaseToolStripMenuItem.Enabled = True
            SaveDatabaseToolStripMenuItem.Enabled = True
            CountTablesToolStripMenuItem.Enabled = True
            OpenDatabaseToolStripMenuItem.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Returns the chosen file path, or "" on cancel or on any error, which OpenDTB treats as
    ''' nothing chosen. The dialog starts in myfhlfifadir, or in a subfolder of it when that folder
    ''' exists.
    ''' </summary>
    Private Function ChooseFifaFile() As String
        Try
            OpenFileDialog1.Filter = xorString(New Byte() {129, 54, 40, 57, 30, 33, 42, 134, 51, 46, 50, 40, 39, 52, 42, 39, 52, 41, 134, 51, 36, 83, 87, 80})
            OpenFileDialog1.FileName = "" 'controls the default filename
            OpenFileDialog1.InitialDirectory = myfhlfifadir 'set the startdirectory to the last know directory

            If IO.Directory.Exists(myfhlfifadir + xorString(New Byte() {110, 87, 42, 61, 41, 36, 36, 41, 43, 54})) Then
                OpenFileDialog1.InitialDirectory = myfhlfifadir + xorString(New Byte() {62, 99, 107, 72, 63, 58, 58, 63, 65, 76})  'if default fifa folder exists set directory to fifa db folder
            End If

            If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then 'selecting and confirming file
                Return OpenFileDialog1.FileName() 'return filename
            End If
        Catch

        End Try
        Return "" 'return error
    End Function

    ''' <summary>
    ''' Saves through Database.savedb and shows a success message; if saving throws, doaftersaving
    ''' re-sorts, refreshes the table list and resets the bar before an error message is shown.
    ''' </summary>
    Private Sub SaveDTB(ByVal sender As Object, ByVal e As EventArgs) Handles SaveDatabaseToolStripMenuItem.Click
        Try
            Database.savedb() 'try to save db
            MsgBox(xorString(New Byte() {51, 105, 87, 104, 98, 94, 53, 101, 99, 92, 87, 43, 35, 16, 55, 45, 36, 39, 118, 81, 97, 100, 35, 91, 89, 102, 6, 71, 28, 54, 14, 15, 98, 105, 103, 93, 125, 100, 0, 67, 24, 14, 48, 61, 40, 110, 96, 113, 54, 56, 76, 117}))
        Catch

            doaftersaving()
            MsgBox(xorString(New Byte() {137, 34, 101, 8, 7, 109, 45, 17, 0, 29, 14, 4, 19, 23, 44, 100, 16, 30, 74, 16, 19, 26, 29, 25, 32, 36, 99}))
        End Try
    End Sub

    Private Sub QuitProgram(ByVal sender As Object, ByVal e As EventArgs) Handles QuitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub AboutToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AboutToolStripMenuItem1.Click
        My.Forms.About.ShowDialog()
    End Sub
#End Region

#Region "Search Function"

    Private Sub DBSearch(ByVal sender As Object, ByVal e As KeyEventArgs) Handles SearchTextBox.KeyDown
        ' Only Enter starts a search, so typing in the box does not move the selection.
        If e.KeyCode = Keys.Enter Then
            Dbsearchengine()
        End If
    End Sub 'ddeviated search function
    ''' <summary>
    ''' Searches downward from the row after the current cell, in the current column only, for a
    ''' case-insensitive substring match, and selects the first hit; there is no wrap-around. With
    ''' the current cell in row 2 and search text "ab", rows 3 onward are checked and a value "CAB"
    ''' in row 5 is selected. Having no current cell, or reaching an empty cell, throws, and the
    ''' swallowed exception simply ends the search.
    ''' </summary>
    Private Sub Dbsearchengine()
        Try
            For i = TabShowBox.CurrentCell.RowIndex + 1 To TabShowBox.Rows.Count - 1 'looks for column in all rows
                If TabShowBox.Rows(i).Cells(TabShowBox.CurrentCell.ColumnIndex).Value.ToLower.IndexOf(SearchTextBox.Text.ToLower, 0, TabShowBox.Rows(i).Cells(TabShowBox.CurrentCell.ColumnIndex).Value.ToLower.Length) <> -1 Then 'Indexof: searchtext in what range(0-end) gives back index of searchtext when it matches
                    TabShowBox.CurrentCell = TabShowBox.Item(TabShowBox.CurrentCell.ColumnIndex, i) 'select
                    Exit For
                End If
            Next
        Catch

        End Try
    End Sub 'deviated searchengine when checking active cell
#End Region

#Region "Options Menu"
    Private Sub Menu_Count_Entrys(ByVal sender As Object, ByVal e As EventArgs) Handles CountEntrysToolStripMenuItem.Click
        ' Rows.Count includes the blank new row, so 6 grid rows report 5 entries.
        MsgBox((TabShowBox.Rows.Count - 1).ToString + xorString(New Byte() {193, 155, 147, 144, 153, 148, 191, 155, 153, 156}))
    End Sub 'lists number of entries of current table
    Private Sub Menu_Count_Table(ByVal sender As Object, ByVal e As EventArgs) Handles CountTablesToolStripMenuItem.Click
        ' The list holds one item per table, so its count is the number of tables.
        MsgBox((TabListBox.Items.Count.ToString + xorString(New Byte() {193, 191, 160, 149, 154, 193, 148, 191, 145, 152, 159})))
    End Sub 'list number of tables
#End Region

#Region "Links Menu"
    Private Sub Myfhlediting(ByVal sender As Object, ByVal e As EventArgs) Handles MyMELVIFENEditingToolStripMenuItem.Click
        Process.Start(xorString(New Byte() {74, 80, 83, 91, 26, 111, 109, 98, 3, 7, 104, 118, 115, 122, 102, 122, 99, 100, 122}))
    End Sub
#End Region

#Region "Export Menu"

    ''' <summary>
    ''' Exports the selected table to one text file: a header line with the table name, one line per
    ''' field with a type marker chosen by typeid (0 versus anything else), a line listing the field
    ''' names, then one line per entry. Separators are left out after the last field, and the last
    ''' entry gets a different terminator from the others. With 3 fields, separators follow fields 0
    ''' and 1 only. An existing file is deleted first.
    ''' </summary>
    Private Sub ExportTableAsTXT(ByVal sender As Object, ByVal e As EventArgs) Handles ExportTableToSQLToolStripMenuItem.Click
        SaveFileDialog.Filter = xorString(New Byte() {127, 56, 42, 59, 32, 46, 33, 136, 51, 50, 36, 46, 41, 54, 36, 33, 54, 35, 136, 40, 48, 81, 88, 81})
        SaveFileDialog.ShowDialog()
        Dim SFN As String = SaveFileDialog.FileName
        If Not SaveFileDialog.FileName = "" Then
            Dim TheFile As IO.FileInfo = New IO.FileInfo(SFN)

            If TheFile.Exists Then 'check if file exists
                TheFile.Delete() 'if file existed delete file
            End If
            Dim TextWriter As System.IO.StreamWriter
            TextWriter = System.IO.File.CreateText(SFN)
            TextWriter.WriteLine(xorString(New Byte() {116, 143, 254, 1, 223, 206, 198, 214, 199, 252, 254, 138, 189, 168, 164, 166, 188, 170, 168, 185, 168, 140, 159, 177}) & TabListBox.SelectedItem.ToString + xorString(New Byte() {19, 36, 57, 23, 58, 36, 45, 36, 57, 62})) 'write name of table at top
            Dim columnnames As String = ""
            Dim columntype As String = ""
            Dim columnsplit As String = ""
            Dim TextTable As String = xorString(New Byte() {123, 139, 255, 2, 223, 194, 219, 218, 217, 142, 178, 236, 251, 239, 173, 172, 173, 175, 172, 172, 169, 169, 172, 172, 176, 172, 237}) + TabListBox.SelectedItem.ToString + xorString(New Byte() {5, 5, 5, 10, 7, 3, 7, 7, 10, 22})
            For column = 0 To Database.tbsettings(Database.sortorder(TabListBox.SelectedIndex)).feldanzahl - 1
                columnnames = Database.tbsettings(Database.sortorder(TabListBox.SelectedIndex)).fields(Database.tbsettings(Database.sortorder(TabListBox.SelectedIndex)).sortorder(column)).name
                Dim typeid As Integer = Database.tbsettings(Database.sortorder(TabListBox.SelectedIndex)).fields(Database.tbsettings(Database.sortorder(TabListBox.SelectedIndex)).sortorder(column)).typeid
                If typeid = 0 Then
                    columntype = xorString(New Byte() {114})
                Else
                    columntype = xorString(New Byte() {12})
                End If
                If column = Database.tbsettings(Database.sortorder(TabListBox.SelectedIndex)).feldanzahl - 1 Then
                    columnsplit = ""
                Else
                    columnsplit = xorString(New Byte() {15})

                End If
                TextWriter.WriteLine(xorString(New Byte() {225, 159, 218, 156, 252, 158, 221, 159, 156, 134, 148, 224, 199, 198, 171, 193}) + columnnames + xorString(New Byte() {211, 151, 134, 200}) + columntype + xorString(New Byte() {60}) + columnsplit)

                TextTable = TextTable + xorString(New Byte() {168, 190, 186, 145, 192}) + columnnames + "" + columnsplit
            Next
            TextTable = TextTable + xorString(New Byte() {96, 97, 87})
            TextWriter.WriteLine(xorString(New Byte() {217, 166, 215, 210, 218, 214, 138, 234, 216, 205, 213, 217, 204}))
            TextWriter.WriteLine("")
            TextWriter.WriteLine(TextTable)
            For inhaltzeile = 0 To Database.tbsettings(Database.sortorder(TabListBox.SelectedIndex)).inhaltanzahl - 1
                TextTable = xorString(New Byte() {134, 137, 143, 189, 134, 253, 214, 207, 224, 214, 254, 217, 192})
                For feldaufZeile = 0 To Database.tbsettings(Database.sortorder(TabListBox.SelectedIndex)).feldanzahl - 1
                    If feldaufZeile = Database.tbsettings(Database.sortorder(TabListBox.SelectedIndex)).feldanzahl - 1 Then
                        columnsplit = ""
                    Else
                        columnsplit = xorString(New Byte() {17})
                    End If
                    ' Values come through getelement with the list position and display field
                    ' order, matching the column list written above.
                    Dim InhaltZwischen As String = Database.getelement(TabListBox.SelectedIndex, feldaufZeile, inhaltzeile)
                    ' Before a value is wrapped in its delimiters, one fixed two-character
                    ' sequence is replaced with another.
                    InhaltZwischen = InhaltZwischen.Replace(xorString(New Byte() {33, 57}), xorString(New Byte() {32, 46}))

                    TextTable = TextTable + xorString(New Byte() {215}) + InhaltZwischen + xorString(New Byte() {94}) + columnsplit
                Next
                If inhaltzeile = Database.tbsettings(Database.sortorder(TabListBox.SelectedIndex)).inhaltanzahl - 1 Then
                    columnsplit = xorString(New Byte() {97, 83})
                Else
                    columnsplit = xorString(New Byte() {197, 193})
                End If

                TextWriter.WriteLine(TextTable + columnsplit)

            Next

            TextWriter.Flush()
            TextWriter.Close()
        End If
    End Sub

    ''' <summary>
    ''' Exports every table in list (sortorder) order into one file, with the same field, name-list
    ''' and entry layout per table as the single-table export, framed by lines carrying the database
    ''' file name.
    ''' </summary>
    Private Sub exportDBasTXT(ByVal sender As Object, ByVal e As EventArgs) Handles ExportDatabaseToSQLToolStripMenuItem.Click
        SaveFileDialog.Filter = xorString(New Byte() {92, 73, 74, 78, 123, 120, 72, 139, 51, 50, 36, 46, 41, 54, 36, 33, 54, 35, 136, 40, 48, 81, 88, 81})
        SaveFileDialog.ShowDialog()
        Dim SFN As String = SaveFileDialog.FileName
        If Not SaveFileDialog.FileName = "" Then
            Dim TheFile As IO.FileInfo = New IO.FileInfo(SFN)

            If TheFile.Exists Then 'check if file exists
                TheFile.Delete() 'if file existed delete file
            End If
            Dim TextWriter As System.IO.StreamWriter
            TextWriter = System.IO.File.CreateText(SFN)
            ' Drops the last three characters of the file name, so "abc.db" gives "abc"; a name
            ' shorter than three characters would throw here.
            Dim dbname As String = Database.filename.Substring(0, Database.filename.Length - 3)
            TextWriter.WriteLine("")
            TextWriter.WriteLine("")
            TextWriter.WriteLine("" & dbname & xorString(New Byte() {238, 243}))
            TextWriter.WriteLine("" & dbname & xorString(New Byte() {238, 243}))
            TextWriter.WriteLine("")
            TextWriter.WriteLine("")

            For table = 0 To Database.tabanzahl - 1 'every table repeat
                TextWriter.WriteLine(xorString(New Byte() {118, 151, 244, 21, 218, 198}) + Database.tbsettings(Database.sortorder(table)).name + xorString(New Byte() {13, 48}))
                Dim columnnames As String = ""
                Dim columntype As String = ""
                Dim columnsplit As String = ""
                Dim TextTable As String = xorString(New Byte() {139, 141, 158, 185, 183, 174, 175, 174, 141, 172, 175, 175, 172, 141, 180, 169, 164, 141, 167, 162, 160, 171, 180}) + Database.tbsettings(Database.sortorder(table)).name + xorString(New Byte() {102, 33})
                For column = 0 To Database.tbsettings(Database.sortorder(table)).feldanzahl - 1
                    columnnames = Database.tbsettings(Database.sortorder(table)).fields(Database.tbsettings(Database.sortorder(table)).sortorder(column)).name
                    Dim typeid As Integer = Database.tbsettings(Database.sortorder(table)).fields(Database.tbsettings(Database.sortorder(table)).sortorder(column)).typeid
                    If typeid = 0 Then
                        columntype = xorString(New Byte() {119})
                    Else
                        columntype = xorString(New Byte() {155})
                    End If
                    If column = Database.tbsettings(Database.sortorder(table)).feldanzahl - 1 Then
                        columnsplit = ""
                    Else
                        columnsplit = xorString(New Byte() {22})

                    End If
                    TextWriter.WriteLine("" + columnnames + "" + columntype + "" + columnsplit)
                    TextTable = TextTable + "" + columnnames + xorString(New Byte() {228, 228}) + columnsplit
                Next
                TextTable = TextTable + ""
                TextWriter.WriteLine(xorString(New Byte() {216, 167, 214, 211, 219, 215, 139, 235, 217, 204, 212, 216, 205}))
                TextWriter.WriteLine("")
                TextWriter.WriteLine(TextTable)
                For inhaltzeile = 0 To Database.tbsettings(Database.sortorder(table)).inhaltanzahl - 1
                    TextTable = xorString(New Byte() {135, 136, 141, 172, 173, 244, 205, 200, 221, 205, 245, 200, 193, 208, 205, 254, 200, 203, 208, 205})
                    For feldaufZeile = 0 To Database.tbsettings(Database.sortorder(table)).feldanzahl - 1
                        If feldaufZeile = Database.tbsettings(Database.sortorder(table)).feldanzahl - 1 Then
                            columnsplit = ""
                        Else
                            columnsplit = xorString(New Byte() {22})
                        End If
                        ' Reads the entry straight from the field's inhalt array through the field
                        ' sortorder, rather than through getelement, and applies no character
                        ' replacement.
                        TextTable += xorString(New Byte() {239, 236, 254, 238, 202, 213, 217}) + Database.tbsettings(Database.sortorder(table)).fields(Database.tbsettings(Database.sortorder(table)).sortorder(feldaufZeile)).inhalt(inhaltzeile) + xorString(New Byte() {17}) + columnsplit
                    Next
                    If inhaltzeile = Database.tbsettings(Database.sortorder(table)).inhaltanzahl - 1 Then
                        columnsplit = xorString(New Byte() {206})
                    Else
                        columnsplit = xorString(New Byte() {214})
                    End If

                    TextWriter.WriteLine(TextTable + columnsplit)

                Next
                TextWriter.WriteLine("")
                TextWriter.WriteLine("")

            Next
            TextWriter.Flush()
            TextWriter.Close()
        End If

    End Sub

#End Region

#Region "Excel/Access export and more not working... >:( "


    ''' <summary>
    ''' Copies an embedded manifest resource, named by a fixed prefix plus resourcename, into a new
    ''' file as text in the system default encoding. FileMode.CreateNew throws if the file already
    ''' exists, and a missing resource leaves Inputstream as Nothing, which makes the StreamReader
    ''' constructor throw.
    ''' </summary>
    Private Sub ExportFiles(ByVal filename As Object, ByVal resourcename As Object)
        Dim Inputstream As Stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(xorString(New Byte() {228, 137, 145, 109, 106, 106, 105, 138, 104, 105, 109, 104, 98, 162, 130, 130, 83, 97, 92, 94, 126, 110, 102, 97, 97, 123, 128, 108, 101, 109, 103, 138, 129, 127, 49, 16, 3, 8}) + resourcename)
        Dim outputstream As FileStream
        Dim SReader As StreamReader
        Dim SWriter As StreamWriter
        outputstream = New FileStream(filename, FileMode.CreateNew)
        SReader = New StreamReader(Inputstream, System.Text.Encoding.Default)
        SWriter = New StreamWriter(outputstream, System.Text.Encoding.Default)
        SWriter.Write(SReader.ReadToEnd)
        SReader.Close()
        SWriter.Close()
    End Sub

    ''' <summary>
    ''' Asks for a target file, deletes any existing file at that path, then creates an empty
    ''' database there through createAccessdb.
    ''' </summary>
    Private Sub ExportAccess(ByVal sender As Object, ByVal e As EventArgs) Handles ExportTableToAccessToolStripMenuItem.Click
        SaveFileDialog.Filter = xorString(New Byte() {214, 195, 196, 200, 245, 242, 194, 204, 203, 202, 205, 205, 138, 184, 172, 168, 128, 133, 200, 204, 203, 202, 205, 205, 138, 183, 190, 191, 136, 133, 200, 204, 203, 202, 205, 205, 138, 181, 170, 171, 140, 130, 195, 193, 192, 203, 204})
        SaveFileDialog.ShowDialog()
        Dim SFN As String = SaveFileDialog.FileName
        If Not SaveFileDialog.FileName = "" Then
            Dim TheFile As IO.FileInfo = New IO.FileInfo(SFN)

            If TheFile.Exists Then 'check if file exists
                TheFile.Delete() 'if file existed delete file
            End If

            createAccessdb(SFN)
        End If
    End Sub

    ''' <summary>
    ''' Creates an empty database file with an ADOX Catalog, using a connection string built around
    ''' fileName; it returns True on success and False if Create throws.
    ''' </summary>
    Private Function createAccessdb(ByVal fileName As String) As Boolean
        'creates an empty blank access database
        Try
            ' Create a new instance of Access (ADOX) 'catalog' object
            Dim cat As New ADOX.Catalog

            ' The database is created using the 'Create' method assigned to the Catalog class.
            cat.Create(xorString(New Byte() {241, 199, 200, 198, 201, 201, 198, 149, 227, 192, 217, 230, 197, 200, 207, 203, 192, 204, 200, 203, 132, 183, 189, 188, 187, 245, 196, 197, 198, 199, 192, 129, 168, 165, 164, 241, 231, 226, 153, 248, 231, 236, 168, 135, 132, 198, 175, 165, 165, 164, 241, 230, 226, 153, 248, 231, 236, 168, 135, 132, 183, 129, 168, 165, 164, 241, 248, 246, 204, 138, 229, 230, 218, 136, 229, 228, 225, 243, 234, 237, 225}) + fileName + xorString(New Byte() {228, 224, 201, 245, 253, 247, 211, 233, 252, 227, 242, 253, 240, 133, 141, 152, 135, 143, 238, 253, 254, 133, 133, 242, 230, 250, 243, 250, 254, 253, 149, 147, 150, 133, 133, 242, 230, 250, 243, 250, 254, 253, 149, 147, 150, 133, 133, 242, 230, 250, 243, 250, 254, 253, 149, 147, 150, 133, 133, 242, 230, 250, 243, 250, 254, 253, 149, 147, 150, 128, 139, 133, 229, 232, 249, 250, 254, 253, 133, 234, 225, 236, 241, 133, 242, 230, 250, 243, 250, 254, 253, 133, 214, 214, 133, 222, 236, 237, 238, 227, 225, 242, 192, 242, 230, 250, 243, 250, 254, 253, 144, 134, 234, 225, 236, 241, 217, 193}))

            ' Set the variables to nothing.
            cat = Nothing

            Return True
        Catch
            Return False
        End Try
    End Function


#End Region

#Region "Options MenuStrip (Date Convertament"

    ''' <summary>
    ''' Shows the result of Database.integertodate for the first selected cell's value; no selection
    ''' or a value it cannot convert throws, and the error is swallowed, so nothing appears.
    ''' </summary>
    Private Sub GetDateFromInteger(ByVal sender As Object, ByVal e As EventArgs) Handles GetDateFromIntegerToolStripMenuItem.Click
        Try
            MsgBox(Database.integertodate(TabShowBox.SelectedCells(0).Value), , xorString(New Byte() {5, 129, 130}))
        Catch
        End Try
    End Sub
#End Region

#Region "MenuStrip Deletion Row"
    Private Sub DeleteRow(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteActivatedRowToolStripMenuItem.Click
        Try
            ' If() returns the index cell's value unless it is Nothing, then falls back to the
            ' grid row position. The entry is removed by list position and index, and the grid is
            ' rebuilt so the remaining rows get fresh indices.
            Database.deleterow(TabListBox.SelectedIndex, If(TabShowBox.SelectedCells(0).OwningRow.Cells(xorString(New Byte() {25, 31, 28, 28, 28, 41, 27, 58, 18, 40, 39, 49, 39})).Value, TabShowBox.SelectedCells(0).RowIndex)) 'deletes activated row
            Tab_Show(TabListBox)
        Catch

        End Try
    End Sub
#End Region

    Public Delegate Sub myDelegate(ByVal anInteger As Integer, ByVal aString As String)

End Class
