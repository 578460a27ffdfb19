''' <summary>
''' The main window's jobs, run from its menus, list, grid and search box on a copy of the sample database.
''' </summary>
Public Class MainTests

    <Fact>
    Public Sub StartOpensTheMainWindowWithItsMenus()
        ' MyApplication.Main runs the program's message loop and blocks until the main window
        ' closes. A timer on the same thread therefore waits until the window is shown, reads its
        ' menus and closes it; without that Close the test would never return.
        Dim menus As String() = Nothing
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim main As NordaLin.Main = Application.OpenForms.OfType(Of NordaLin.Main).FirstOrDefault()
                                   If main Is Nothing OrElse Not main.Visible Then Return
                                   timer.Stop()
                                   menus = main.MenuStrip.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray()
                                   main.Close()
                               End Sub
        timer.Start()
        NordaLin.My.MyApplication.Main(New String() {})
        Assert.Equal({"File", "Export", "Import", "Options", "?"}, menus)
    End Sub

    <Fact>
    Public Sub OpenDatabaseListsTheTablesByName()
        Dim main As NordaLin.Main = ShowMain()
        OpenDatabase(main, SampleCopy())
        ' The list holds the table names in sorted order, as the database's sortorder gives them.
        Assert.Equal({"playernames", "players", "starratingboundaries"}, main.TabListBox.Items.Cast(Of String))
        Assert.True(main.CountTablesToolStripMenuItem.Enabled And main.SaveDatabaseToolStripMenuItem.Enabled)
    End Sub

    <Fact>
    Public Sub CancellingTheOpenDialogChangesNothing()
        Dim main As NordaLin.Main = ShowMain()
        ' Cancel leaves the window with no database, so the list stays empty and Save stays off.
        Answer(AddressOf main.OpenDatabaseToolStripMenuItem.PerformClick, Sub(dialog) dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "Cancel").PerformClick())
        Assert.Empty(main.TabListBox.Items)
        Assert.False(main.SaveDatabaseToolStripMenuItem.Enabled)
    End Sub

    <Fact>
    Public Sub SelectingATableShowsItInTheGrid()
        Dim main As NordaLin.Main = ShowTable(SampleCopy(), "players")
        Dim grid As DataGridView = main.TabShowBox
        ' Columns follow the field names in sorted order. The sixth, hidden and without a header,
        ' carries each row's record number, so edits still reach the right record after the grid
        ' is sorted.
        Assert.Equal({"birthdate", "commonname", "height", "overallrating", "playerid", ""}, grid.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
        Assert.False(grid.Columns(5).Visible)
        Assert.Equal(4, grid.Rows.Count) 'three records and the row for a new one
        ' Grid row 2 is record 2, whose playerid is 7.
        Assert.Equal({"157375", "Zidane", "201", "99", "7"}, Enumerable.Range(0, 5).Select(Function(c) grid.Rows(2).Cells(c).Value))
        Assert.True(main.DeleteActivatedRowToolStripMenuItem.Enabled And main.CountEntrysToolStripMenuItem.Enabled And main.GetDateFromIntegerToolStripMenuItem.Enabled And main.SearchTextBox.Enabled)
        ' Clearing the selection must hide the grid rather than leave an old table showing.
        main.TabListBox.SelectedIndex = -1 'as the refill of the list after a save does on Windows
        Assert.False(grid.Visible)
    End Sub

    <Fact>
    Public Sub EditingACellAndSavingWritesTheValue()
        Dim file As String = SampleCopy()
        Dim main As NordaLin.Main = ShowTable(file, "playernames")
        EditCell(main.TabShowBox, 0, Column(main.TabShowBox, "name"), "Tnord")
        ' An empty message text is what the test expects from a successful save.
        Assert.Equal("", MessageOf(main.SaveDatabaseToolStripMenuItem))
        Assert.Equal("Tnord", Reopen(file).getelement(0, 1, 0))
    End Sub

    <Fact>
    Public Sub TypingIntoTheLastRowAddsARow()
        Dim file As String = SampleCopy()
        Dim main As NordaLin.Main = ShowTable(file, "players")
        ' Row 3 is the row for a new record. Typing there adds record 3 and writes its number into
        ' the hidden cell.
        EditCell(main.TabShowBox, 3, Column(main.TabShowBox, "playerid"), "9")
        Assert.Equal(3, main.TabShowBox.Rows(3).Cells(5).Value) 'the hidden row number
        ' Switching away and back rebuilds the grid from the database, so the 9 must have reached
        ' the database and not only the grid.
        main.TabListBox.SelectedItem = "playernames"
        main.TabListBox.SelectedItem = "players"
        Assert.Equal("9", main.TabShowBox.Rows(3).Cells(4).Value)
        MessageOf(main.SaveDatabaseToolStripMenuItem)
        Dim saved As NordaLin.FifaDatabase = Reopen(file)
        Assert.Equal({"1", "2", "7", "9"}, Enumerable.Range(0, 4).Select(Function(r) saved.getelement(1, 4, r)))
    End Sub

    <Fact>
    Public Sub DeleteActivatedRowRemovesTheRow()
        Dim file As String = SampleCopy()
        Dim main As NordaLin.Main = ShowTable(file, "players")
        main.TabShowBox.CurrentCell = main.TabShowBox.Rows(1).Cells(0)
        main.DeleteActivatedRowToolStripMenuItem.PerformClick()
        ' Record 1 (playerid 2) goes, and the grid closes up so that records 0 and 2 sit in its
        ' first two rows.
        Assert.Equal({"1", "7"}, main.TabShowBox.Rows.Cast(Of DataGridViewRow).Take(2).Select(Function(r) r.Cells(4).Value))
        MessageOf(main.SaveDatabaseToolStripMenuItem)
        Dim saved As NordaLin.FifaDatabase = Reopen(file)
        Assert.Equal({"1", "7"}, Enumerable.Range(0, saved.tbsettings(0).inhaltanzahl).Select(Function(r) saved.getelement(1, 4, r)))
    End Sub

    <Fact>
    Public Sub AfterSortingEditAddAndDeleteReachTheirRecords()
        Dim file As String = SampleCopy()
        Dim main As NordaLin.Main = ShowTable(file, "players")
        Dim grid As DataGridView = main.TabShowBox
        ' After the descending sort, grid rows 0, 1 and 2 show records 2, 1 and 0, while row 3 is
        ' still the one for a new record.
        grid.Sort(grid.Columns(Column(grid, "playerid")), ComponentModel.ListSortDirection.Descending) 'records 2, 1, 0
        ' Grid row 0 is record 2 (playerid 7), reached through the hidden record number.
        EditCell(grid, 0, Column(grid, "overallrating"), "50")
        EditCell(grid, 3, Column(grid, "playerid"), "9")
        ' Grid row 2 is record 0 (playerid 1), the one deleted.
        grid.CurrentCell = grid.Rows(2).Cells(0)
        main.DeleteActivatedRowToolStripMenuItem.PerformClick()
        MessageOf(main.SaveDatabaseToolStripMenuItem)
        Dim saved As NordaLin.FifaDatabase = Reopen(file)
        ' With record 0 gone, the rest move up to give playerids 2, 7 and the added 9. The rating
        ' 50 sits on playerid 7, now record 1, while playerid 2 keeps its 64.
        Assert.Equal({"2", "7", "9"}, Enumerable.Range(0, saved.tbsettings(0).inhaltanzahl).Select(Function(r) saved.getelement(1, 4, r)))
        Assert.Equal({"64", "50"}, Enumerable.Range(0, 2).Select(Function(r) saved.getelement(1, 3, r)))
    End Sub

    <Fact>
    Public Sub CountEntrysAndCountTables()
        Dim main As NordaLin.Main = ShowTable(SampleCopy(), "starratingboundaries")
        ' starratingboundaries has two records, and the database has three tables.
        Assert.Equal("2", MessageOf(main.CountEntrysToolStripMenuItem))
        Assert.Equal("3", MessageOf(main.CountTablesToolStripMenuItem))
    End Sub

    <Fact>
    Public Sub GetDateFromIntegerShowsTheDateOfTheCell()
        Dim main As NordaLin.Main = ShowTable(SampleCopy(), "players")
        ' Cell 0 of grid row 2 is Zidane's birthdate, 157375, which integertodate turns into 30
        ' August 2013, shown in the current culture's date format.
        main.TabShowBox.CurrentCell = main.TabShowBox.Rows(2).Cells(0)
        Assert.Equal(CStr(New Date(2013, 8, 30)), MessageOf(main.GetDateFromIntegerToolStripMenuItem))
    End Sub

    <Fact>
    Public Sub SearchSelectsTheNextRowThatContainsTheText()
        Dim main As NordaLin.Main = ShowTable(SampleCopy(), "playernames")
        main.TabShowBox.CurrentCell = main.TabShowBox.Rows(0).Cells(1)
        main.SearchTextBox.Text = "MARIE"
        ' OnKeyDown is protected, so reflection raises the Enter key on the search box. The search
        ' starts from current row 0 and, ignoring case, finds Anne Marie in row 1.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.SearchTextBox, {New KeyEventArgs(Keys.Enter)})
        Assert.Equal(1, main.TabShowBox.CurrentCell.RowIndex)
    End Sub

    <Fact>
    Public Sub AboutShowsTheLogoAndTheText()
        Dim main As NordaLin.Main = ShowMain()
        Dim about As NordaLin.About = Nothing
        ' The timer catches the About box while it is shown modally, keeps a reference to it and
        ' closes it, so its controls can be checked afterwards.
        Answer(AddressOf main.AboutToolStripMenuItem1.PerformClick, Sub(dialog)
                                                                         about = dialog
                                                                         dialog.Close()
                                                                     End Sub)
        Assert.NotNull(about.PictureBox5.Image)
        Assert.NotEqual("", about.abouttextlabel.Text)
    End Sub

    <Fact>
    Public Sub QuitClosesTheWindow()
        Dim main As NordaLin.Main = ShowMain()
        main.QuitToolStripMenuItem.PerformClick()
        ' Quit closes the form, and closing a form that was shown disposes it.
        Assert.True(main.IsDisposed)
    End Sub
End Class
