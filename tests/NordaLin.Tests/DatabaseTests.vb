''' <summary>
''' FifaDatabase on the sample made by ../shared/tools/fifadb.py sample. The saved_*.db files are what that
''' tool writes for the same edits, so a save must give them byte for byte (checksums included).
''' </summary>
Public Class DatabaseTests

    <Fact>
    Public Sub ReadsTablesFieldsAndValues()
        ' Reopen reads and sorts a fresh copy, and getelement and the sortorder arrays both count
        ' by name. So table 1 is players (playernames, players, starratingboundaries), and its
        ' field 3 is overallrating (birthdate, commonname, height, overallrating, playerid).
        Dim db As NordaLin.FifaDatabase = Reopen(SampleCopy())
        Assert.Equal(3, db.tabanzahl)
        Dim players As NordaLin.DbTable = db.tbsettings(db.sortorder(1))
        Dim rating As NordaLin.DbColumn = players.fields(players.sortorder(3))
        Assert.Equal({"players", "CZUM", "overallrating", "UpCT", "DBOFIELDTYPE_INTEGER"}, {players.name, players.shortname, rating.name, rating.shortname, rating.type})
        Assert.Equal({3, 18, 7, 7, 1, 99}, {rating.typeid, rating.startposition, rating.depth, rating.depthid, rating.rangelow, rating.rangehigh})
        Assert.True(players.fields(players.sortorder(4)).key)
        ' Record 0 of players is read across its first four fields by name; field 4, playerid, is
        ' the key field checked above.
        Assert.Equal({"152385", "Ronaldo", "182", "87"}, Enumerable.Range(0, 4).Select(Function(c) db.getelement(1, c, 0)))
        ' The third record's name is empty, and getelement gives it as an empty string.
        Assert.Equal({"Trond", "Anne Marie", ""}, Enumerable.Range(0, 3).Select(Function(r) db.getelement(0, 1, r)))
        ' A value that is not a whole number comes back from getelement as its text, here 0.5.
        Assert.Equal("0.5", db.getelement(2, 1, 0))
    End Sub

    ''' <summary>
    ''' Each call edits and saves its own copy of the sample, so the byte comparison sees only that
    ''' one change.
    ''' </summary>
    Private Function SavedAfter(ByVal change As Action(Of NordaLin.FifaDatabase)) As Byte()
        Dim file As String = SampleCopy()
        Dim db As NordaLin.FifaDatabase = Reopen(file)
        change(db)
        db.savedb()
        Return IO.File.ReadAllBytes(file)
    End Function 'the saved file's bytes after the change

    <Fact>
    Public Sub SavingUnchangedGivesTheSameFile()
        Assert.Equal(IO.File.ReadAllBytes("data/sample_db.db"), SavedAfter(Sub(db)
                                                                           End Sub))
    End Sub

    <Fact>
    Public Sub EditedValuesAreSaved()
        Assert.Equal(IO.File.ReadAllBytes("data/saved_edit.db"), SavedAfter(Sub(db)
                                                                            db.addentry("90", 1, 3, 0)
                                                                            db.addentry("Rivaldo", 1, 1, 0)
                                                                            db.addentry("Tnord", 0, 1, 0) 'a compressed string, encoded with the table's tree
                                                                        End Sub))
    End Sub

    <Fact>
    Public Sub AnAddedRowIsSavedWithDefaults()
        ' Row 3 equals the record count, so this adds a fourth player, and its other fields must
        ' come out as saved_add.db has them.
        Assert.Equal(IO.File.ReadAllBytes("data/saved_add.db"), SavedAfter(Sub(db) db.addentry("9", 1, 4, 3)))
    End Sub

    <Fact>
    Public Sub ADeletedRowIsSavedWithoutIt()
        Assert.Equal(IO.File.ReadAllBytes("data/saved_delete.db"), SavedAfter(Sub(db) db.deleterow(1, 1)))
    End Sub

    <Fact>
    Public Sub IntegerToDateCountsDaysFrom14October1582()
        ' The argument is a day count as text, the form in which getelement gives it.
        Assert.Equal(New Date(2000, 1, 1), New NordaLin.FifaDatabase().integertodate("152385"))
    End Sub

    <Fact>
    Public Sub AFileThatIsNotADatabaseThrows()
        Dim file As String = SampleCopy()
        IO.File.WriteAllText(file, "not a database")
        Assert.Throws(Of InvalidDataException)(Sub() Reopen(file))
    End Sub

    <Fact>
    Public Sub AMissingMetaXmlThrows()
        Dim file As String = SampleCopy()
        IO.File.Delete(file.Replace(".db", "-meta.xml"))
        Assert.Throws(Of FileNotFoundException)(Sub() Reopen(file))
    End Sub

    ''' <summary>
    ''' 100 lies above overallrating's rangehigh of 99, and 0 lies below its rangelow of 1. Row 3
    ''' aims at a record not yet added.
    ''' </summary>
    <Theory>
    <InlineData(1, 3, 0, "100")>
    <InlineData(1, 3, 3, "0")>
    <InlineData(1, 4, 0, "one")>
    <InlineData(1, 1, 0, "Ronaldo Nazar")>
    <InlineData(0, 1, 3, "Trond Trond Trond Trond Trond T")>
    Public Sub RejectedValuesLeaveTheTableAsItWas(ByVal table As Integer, ByVal column As Integer, ByVal row As Integer, ByVal value As String)
        Dim db As NordaLin.FifaDatabase = Reopen(SampleCopy())
        ' Row 3 has no record to read yet, so only existing rows are compared after the throw.
        Dim before As Object = If(row < 3, db.getelement(table, column, row), Nothing)
        Assert.ThrowsAny(Of Exception)(Sub() db.addentry(value, table, column, row))
        ' A rejected value at row 3 must not leave a half-added record behind, so the count stays
        ' at 3.
        Assert.Equal(3, db.tbsettings(db.sortorder(table)).inhaltanzahl)
        If row < 3 Then Assert.Equal(before, db.getelement(table, column, row))
    End Sub

    <Fact>
    Public Sub DeletingTheRowForANewOneChangesNothing()
        Dim db As NordaLin.FifaDatabase = Reopen(SampleCopy())
        ' Row 3 is the slot for a new record, not one that exists, so deleterow throws instead of
        ' removing anything.
        Assert.ThrowsAny(Of ArgumentException)(Sub() db.deleterow(1, 3))
        Assert.Equal(3, db.tbsettings(db.sortorder(1)).inhaltanzahl)
    End Sub
End Class
