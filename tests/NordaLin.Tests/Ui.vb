Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's windows the way a user does: the main form as the program's start creates it,
''' and the modal dialogs it opens (file dialog, message box, About), answered by a timer.
''' </summary>
Module Ui

    Function SampleCopy() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        For Each name In {"sample_db.db", "sample_db-meta.xml"}
            File.Copy(Path.Combine("data", name), Path.Combine(folder, name))
        Next
        Return Path.Combine(folder, "sample_db.db")
    End Function 'a fresh copy of the sample database and its meta XML

    Function ShowMain() As NordaLin.Main
        NordaLin.My.MyProject.Forms.Main = Nothing
        Dim main As NordaLin.Main = NordaLin.My.MyProject.Forms.Main
        main.Show()
        Return main
    End Function 'the form that the program's start shows, new for each test

    Sub Answer(ByVal action As Action, ByVal reply As Action(Of Form))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                                   If dialog Is Nothing Then Return
                                   timer.Stop()
                                   reply(dialog)
                               End Sub
        timer.Start()
        action()
        timer.Stop()
        Application.DoEvents()
    End Sub 'runs action and answers the modal dialog that it opens

    Function MessageOf(ByVal item As ToolStripMenuItem) As String
        Dim text As String = Nothing
        Answer(AddressOf item.PerformClick, Sub(box)
                                                text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                                                box.Close()
                                            End Sub)
        Return text
    End Function 'clicks the menu item and gives the text of the message box it shows

    Sub OpenDatabase(ByVal main As NordaLin.Main, ByVal file As String)
        Answer(AddressOf main.OpenDatabaseToolStripMenuItem.PerformClick, Sub(dialog)
                                                                              dialog.Controls.OfType(Of ComboBox).Where(Function(c) c.GetType() Is GetType(ComboBox)).OrderBy(Function(c) c.Top).First().Text = file
                                                                              dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                                                                          End Sub)
    End Sub 'File > Open Database, typing the file's path into the dialog

    Function ShowTable(ByVal file As String, ByVal table As String) As NordaLin.Main
        Dim main As NordaLin.Main = ShowMain()
        OpenDatabase(main, file)
        main.TabListBox.SelectedItem = table
        Return main
    End Function 'opens the database and selects the table in the list

    Sub EditCell(ByVal grid As DataGridView, ByVal row As Integer, ByVal column As Integer, ByVal text As String)
        grid.CurrentCell = grid.Rows(row).Cells(column)
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        grid.EndEdit()
        Application.DoEvents()
    End Sub 'types text into a cell and leaves it

    Function Column(ByVal grid As DataGridView, ByVal header As String) As Integer
        Return grid.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.HeaderText = header).Index
    End Function

    Function Reopen(ByVal file As String) As NordaLin.FifaDatabase
        Dim db As New NordaLin.FifaDatabase With {.filename = file}
        db.fifadblesen()
        db.sortdbtables()
        Return db
    End Function 'reads a database as the program does, outside the window
End Module
