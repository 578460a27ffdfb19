''' <summary>
''' Loads a database file and its companion meta XML into tables of columns whose values are all
''' held as strings, lets callers read, edit, append and delete rows, and rebuilds the whole file on
''' save. fifadblesen runs loaddb before readDB because readDB looks up display names and value
''' ranges in meta. save copies its first eight bytes from the data array that readDB stored, so a
''' read must come before any save. The row-editing methods find tables and columns through the
''' sortorder arrays, so sortdbtables must run after reading and before them. Progress is reported
''' to the Main form while tables are read and saved.
''' </summary>
Public Class FifaDatabase

    Public filename As String = "" 'path of the .db file; its meta XML lies beside it as <name>-meta.xml
    Public tabanzahl As Integer = 0 'number of tables read
    Public tbsettings() As DbTable 'tables in the file's order
    Public sortorder() As Integer 'sortorder(i) is the index in tbsettings of the i-th table by name

    Dim meta As XElement 'the meta XML
    Dim data() As Byte 'the file's bytes, as read or as built by save

    Public Sub fifadblesen()
        tabanzahl = 0
        data = Nothing
        loaddb()
        readDB()
    End Sub 'reads the meta XML and the database

    Public Sub savedb()
        save()
        writedb()
    End Sub 'writes the database back to filename

    Public Sub sortdbtables()
        ' OrderBy is stable, so equal names keep file order; with tables named "teams" and
        ' "players" in that order, sortorder becomes {1, 0}.
        sortorder = Enumerable.Range(0, tabanzahl).OrderBy(Function(i) tbsettings(i).name).ToArray()
        For i = 0 To tabanzahl - 1
            Dim t As DbTable = tbsettings(i)
            t.sortorder = Enumerable.Range(0, t.feldanzahl).OrderBy(Function(j) t.fields(j).name).ToArray()
        Next
    End Sub 'orders the tables and each table's fields by name

    Public Function getelement(ByVal table As Integer, ByVal column As Integer, ByVal row As Integer) As Object
        ' table and column are positions in name order; row is the position among the records that
        ' were read as not cancelled, in file order.
        Dim t As DbTable = tbsettings(sortorder(table))
        Return t.fields(t.sortorder(column)).inhalt(row)
    End Function

    Public Sub addentry(ByVal value As Object, ByVal table As Integer, ByVal column As Integer, ByVal row As Integer)
        Dim t As DbTable = tbsettings(sortorder(table))
        Dim f As DbColumn = t.fields(t.sortorder(column))
        Dim text As String = CStr(value)
        Select Case f.typeid
            Case 3
                Dim number As Long
                ' Integer fields (typeid 3) must parse as Long and lie within the meta range; with
                ' rangelow -5 and rangehigh 10, "12" throws while "7" is stored and later written
                ' as 7 - (-5) = 12 in depthid bits.
                If Not Long.TryParse(text, number) Then Throw New FormatException(f.name + " takes a whole number")
                If number < f.rangelow Or number > f.rangehigh Then Throw New ArgumentOutOfRangeException(f.name, number, "outside " & f.rangelow & ".." & f.rangehigh)
                text = number.ToString()
            Case 4
                Dim number As Single
                If Not Single.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, number) Then Throw New FormatException(f.name + " takes a number")
                ' The round-trip "R" format with the invariant culture matches how readDB formats
                ' floats, so tablebytes can parse the text back without loss.
                text = number.ToString("R", CultureInfo.InvariantCulture)
            Case Else
                ' All other types are limited to depthid\8 UTF-8 bytes, so 80 bits allow 10 bytes.
                If Encoding.UTF8.GetByteCount(text) > f.depthid \ 8 Then Throw New ArgumentException(f.name + " takes at most " & f.depthid \ 8 & " bytes")
        End Select
        ' Extending every field at once keeps each inhalt array as long as inhaltanzahl. The grown
        ' oldcompressedstring slot stays Nothing, so writestring treats a value set there as
        ' edited and encodes it with the tree.
        If row = t.inhaltanzahl Then 'a new row: other integers at rangelow, floats 0, texts empty
            For Each g In t.fields
                ReDim Preserve g.inhalt(row)
                g.inhalt(row) = If(g.typeid = 3, CStr(g.rangelow), If(g.typeid = 4, "0", ""))
                If g.oldcompressedstring IsNot Nothing Then
                    ReDim Preserve g.oldcompressedstring(row)
                    ReDim Preserve g.oldcompressedstringbits(row)
                End If
            Next
            t.inhaltanzahl += 1
        End If
        f.inhalt(row) = text
    End Sub 'stores a value; a row equal to the row count appends a row

    Public Sub deleterow(ByVal table As Integer, ByVal row As Integer)
        Dim t As DbTable = tbsettings(sortorder(table))
        ' Rows after the removed one shift down by one, so any row positions callers hold for them
        ' change.
        If row < 0 Or row >= t.inhaltanzahl Then Throw New ArgumentOutOfRangeException("row")
        For Each f In t.fields
            ' Where with an index builds new arrays without position row; the string caches are
            ' filtered the same way so they stay aligned with inhalt.
            f.inhalt = f.inhalt.Where(Function(v, k) k <> row).ToArray()
            If f.oldcompressedstring IsNot Nothing Then
                f.oldcompressedstring = f.oldcompressedstring.Where(Function(v, k) k <> row).ToArray()
                f.oldcompressedstringbits = f.oldcompressedstringbits.Where(Function(v, k) k <> row).ToArray()
            End If
        Next
        t.inhaltanzahl -= 1
    End Sub

    Public Function integertodate(ByVal value As Object) As Date
        ' CInt also accepts the stored string form, so "1" gives 15 October 1582.
        Return New Date(1582, 10, 14).AddDays(CInt(value))
    End Function 'days since 14 October 1582

    Public Sub readDB()
        Dim d() As Byte = File.ReadAllBytes(filename)
        ' Files shorter than the 24-byte header, or whose first five bytes differ from the
        ' expected signature, are rejected before any offset is read.
        If d.Length < 24 OrElse d(0) <> &H44 OrElse d(1) <> &H42 OrElse d(2) <> 0 OrElse d(3) <> 8 OrElse d(4) <> 0 Then
            Throw New InvalidDataException(filename + " is not a FIFA database")
        End If
        ' The count at offset 16 gives n index entries of 8 bytes from offset 24, each a 4-byte
        ' ASCII short name and a table offset counted from base, which lies after the index and
        ' its 4-byte checksum; for 3 tables base is 24 + 24 + 4 = 52.
        Dim n As Integer = BitConverter.ToInt32(d, 16)
        Dim base As Integer = 24 + 8 * n + 4
        ReDim tbsettings(n - 1)
        My.Forms.Main.progressbarmaximum = n
        My.Forms.Main.dobeforeloading()
        For i = 0 To n - 1
            Dim t As New DbTable
            t.shortname = Encoding.ASCII.GetString(d, 24 + 8 * i, 4)
            Dim xt As XElement = meta.Elements("table").FirstOrDefault(Function(x) x.@shortname = t.shortname)
            t.name = If(xt Is Nothing, t.shortname, xt.@name)
            My.Forms.Main.dowhileloading(t.name)

            ' Each table starts with a 32-byte header and its 4-byte checksum, then feldanzahl
            ' 16-byte field descriptors, then allocated record slots of size bytes, then the
            ' string area.
            Dim p As Integer = base + BitConverter.ToInt32(d, 28 + 8 * i)
            t.header = New ArraySegment(Of Byte)(d, p, 32).ToArray()
            Dim size As Integer = BitConverter.ToInt32(d, p + 4)
            Dim allocated As Integer = BitConverter.ToUInt16(d, p + 16)
            Dim written As Integer = BitConverter.ToUInt16(d, p + 18)
            t.feldanzahl = d(p + 24)
            Dim recs As Integer = p + 36 + 16 * t.feldanzahl
            Dim area As Integer = recs + allocated * size
            Dim live As New List(Of Integer) 'records not cancelled
            ' Only the first written slots hold records, and a slot whose last byte has its top
            ' bit set is cancelled; with written 5 and slot 2 cancelled, live is {0, 1, 3, 4} and
            ' row 2 reads slot 3.
            For r = 0 To written - 1
                If (d(recs + r * size + size - 1) And &H80) = 0 Then live.Add(r)
            Next
            t.inhaltanzahl = live.Count

            ReDim t.fields(t.feldanzahl - 1)
            For j = 0 To t.feldanzahl - 1
                Dim f As New DbColumn
                Dim q As Integer = p + 36 + 16 * j
                ' A descriptor holds typeid, the start in bits within the record, a 4-character
                ' short name and depthid, the width in bits.
                f.typeid = BitConverter.ToInt32(d, q)
                f.startposition = BitConverter.ToInt32(d, q + 4)
                f.shortname = Encoding.ASCII.GetString(d, q + 8, 4)
                f.depthid = BitConverter.ToInt32(d, q + 12)
                f.name = f.shortname
                Dim xf As XElement = Nothing
                ' Fields are searched anywhere under the matching table element; without a match
                ' the name stays the short name and the meta-derived properties keep their
                ' defaults.
                If xt IsNot Nothing Then xf = xt.Descendants("field").FirstOrDefault(Function(x) x.@shortname = f.shortname)
                If xf IsNot Nothing Then
                    f.name = xf.@name
                    f.type = xf.@type
                    f.depth = CInt(xf.@depth)
                    f.null = (xf.@null = "True")
                    f.rangehigh = CInt(xf.@rangehigh)
                    f.rangelow = CInt(xf.@rangelow)
                    f.key = (xf.@key = "True")
                    f.update = (xf.@update = "True")
                End If
                t.fields(j) = f
            Next

            'the tree's length is the smallest string offset in the table; raw strings (no 0x40 flag) have none
            Dim treelength As Long = BitConverter.ToInt32(d, p + 12)
            If (t.header(0) And &H40) = 0 Then treelength = 0
            ' All written slots are scanned, cancelled ones included, and 0xFFFFFFFF marks an
            ' empty string with no offset; since tablebytes puts the tree first in the area, every
            ' string offset is at least the tree's length.
            For Each f In t.fields.Where(Function(x) x.typeid >= 13)
                For r = 0 To written - 1
                    Dim offset As Long = getbits(d, recs + r * size, f.startposition, 32)
                    If offset <> &HFFFFFFFFL Then treelength = Math.Min(treelength, offset)
                Next
            Next
            ' The tree is kept as raw bytes so tablebytes can write it back unchanged and
            ' treecodes can derive codes from it.
            t.tree = New ArraySegment(Of Byte)(d, area, CInt(treelength)).ToArray()

            For Each f In t.fields
                ReDim f.inhalt(live.Count - 1)
                If f.typeid >= 13 Then
                    ReDim f.oldcompressedstring(live.Count - 1)
                    ReDim f.oldcompressedstringbits(live.Count - 1)
                End If
                For k = 0 To live.Count - 1
                    Dim start As Integer = recs + live(k) * size
                    Select Case f.typeid
                        Case 3
                            ' Integers are stored as distances from rangelow in depthid bits, so
                            ' 12 stored with rangelow -5 reads as "7".
                            f.inhalt(k) = (getbits(d, start, f.startposition, f.depthid) + f.rangelow).ToString()
                        Case 4
                            f.inhalt(k) = BitConverter.ToSingle(d, start + f.startposition \ 8).ToString("R", CultureInfo.InvariantCulture)
                        Case 0
                            ' Fixed text fills depthid\8 bytes and ends at the first NUL, dropping
                            ' the padding after it.
                            Dim s As String = Encoding.UTF8.GetString(d, start + f.startposition \ 8, f.depthid \ 8)
                            f.inhalt(k) = s.Split(Chr(0))(0)
                        Case Else
                            Dim offset As Long = getbits(d, start, f.startposition, 32)
                            f.inhalt(k) = ""
                            ' oldcompressedstring keeps the decoded text and
                            ' oldcompressedstringbits its exact code, so writestring can re-emit
                            ' unchanged strings bit for bit.
                            If offset <> &HFFFFFFFFL Then f.inhalt(k) = readstring(d, area + CInt(offset), f.typeid, t.tree, f.oldcompressedstringbits(k))
                            f.oldcompressedstring(k) = f.inhalt(k)
                    End Select
                Next
            Next
            tbsettings(i) = t
            ' tabanzahl counts only the tables fully read so far.
            tabanzahl = i + 1
        Next
        ' data is kept because save reuses its first 8 bytes.
        data = d
        My.Forms.Main.doafterloading()
    End Sub 'reads the .db file into tbsettings

    Public Sub save()
        ' Tables are serialised first so each index offset is the running total of the earlier
        ' tables' lengths.
        Dim tables(tabanzahl - 1)() As Byte
        My.Forms.Main.progressbarmaximum = tabanzahl
        My.Forms.Main.dobeforesaving()
        Dim index(8 * tabanzahl - 1) As Byte
        Dim offset As Integer = 0
        For i = 0 To tabanzahl - 1
            My.Forms.Main.dowhilesaving(tbsettings(i).name)
            tables(i) = tablebytes(tbsettings(i))
            Encoding.ASCII.GetBytes(tbsettings(i).shortname).CopyTo(index, 8 * i)
            BitConverter.GetBytes(offset).CopyTo(index, 8 * i + 4)
            offset += tables(i).Length
        Next
        Dim head(19) As Byte
        Array.Copy(data, head, 8) '"DB", version and byte order as read
        ' Bytes 8 to 11 hold the total file length; with 2 tables of 100 and 60 bytes the offsets
        ' are 0 and 100, and the length is 24 + 16 + 4 + 160 = 204.
        BitConverter.GetBytes(24 + index.Length + 4 + offset).CopyTo(head, 8)
        BitConverter.GetBytes(tabanzahl).CopyTo(head, 16)
        Dim output As New MemoryStream
        ' Each checksum follows the block it covers, giving the 24-byte head and the base offset
        ' that readDB computes.
        For Each part In {head, crc(head), index, crc(index)}.Concat(tables)
            output.Write(part, 0, part.Length)
        Next
        data = output.ToArray()
    End Sub 'builds the file's bytes from tbsettings

    Public Sub loaddb()
        ' The last three characters are replaced, so "fifa.db" loads "fifa-meta.xml".
        meta = XElement.Load(filename.Substring(0, filename.Length - 3) + "-meta.xml")
    End Sub 'reads the meta XML beside the .db file

    Public Sub writedb()
        File.WriteAllBytes(filename, data)
        My.Forms.Main.doaftersaving()
    End Sub 'writes the built bytes to filename

    Private Function tablebytes(ByVal t As DbTable) As Byte()
        ' Record size comes from the header that was read; allocated never drops below the row
        ' count, and only live rows are written, so cancelled records are dropped.
        Dim size As Integer = BitConverter.ToInt32(t.header, 4)
        Dim allocated As Integer = Math.Max(BitConverter.ToUInt16(t.header, 16), t.inhaltanzahl)
        ' setbits only sets bits, so it relies on this freshly zeroed array.
        Dim recs(allocated * size - 1) As Byte
        Dim area As New MemoryStream
        ' Writing the tree first keeps it at area offset 0 and makes string offsets count from the
        ' area start, as readDB assumes.
        area.Write(t.tree, 0, t.tree.Length)
        Dim codes As New Dictionary(Of Byte, String) 'the code of each byte in the table's tree, none for raw strings
        If t.tree.Length > 0 Then treecodes(t.tree, 0, "", codes)
        Dim ordered() As DbColumn = t.fields.OrderBy(Function(x) x.startposition).ToArray()
        For r = 0 To t.inhaltanzahl - 1
            For Each f In ordered
                Dim text As String = CStr(f.inhalt(r))
                Dim start As Integer = r * size + f.startposition \ 8
                Select Case f.typeid
                    Case 3
                        setbits(recs, r * size, f.startposition, f.depthid, CLng(text) - f.rangelow)
                    Case 4
                        BitConverter.GetBytes(Single.Parse(text, CultureInfo.InvariantCulture)).CopyTo(recs, start)
                    Case 0
                        Encoding.UTF8.GetBytes(text).CopyTo(recs, start)
                    Case Else
                        If text = "" Then
                            ' Empty text is stored as offset 0xFFFFFFFF, which readDB reads back
                            ' as "".
                            setbits(recs, r * size, f.startposition, 32, &HFFFFFFFFL)
                        Else
                            ' The offset is the area's length before this string is appended,
                            ' which is where the string starts.
                            setbits(recs, r * size, f.startposition, 32, area.Length)
                            writestring(area, f, r, codes)
                        End If
                End Select
            Next
        Next
        Dim arealength As Integer = CInt(area.Length)
        ' The area is padded to a multiple of 8, so 21 bytes become 24, while the header records
        ' the unpadded 21.
        area.SetLength(((arealength + 7) \ 8) * 8)

        Dim head() As Byte = CType(t.header.Clone(), Byte())
        ' Only the string-area length, allocated slots, written count and the field at 20 change;
        ' every other header byte is kept as read.
        BitConverter.GetBytes(arealength).CopyTo(head, 12)
        BitConverter.GetBytes(CUShort(allocated)).CopyTo(head, 16)
        BitConverter.GetBytes(CUShort(t.inhaltanzahl)).CopyTo(head, 18)
        BitConverter.GetBytes(CUShort(0)).CopyTo(head, 20)
        Dim body As New MemoryStream
        Dim w As New BinaryWriter(body)
        ' Descriptors are written in file order with their original start positions, which the
        ' records were laid out by.
        For Each f In t.fields
            w.Write(f.typeid)
            w.Write(f.startposition)
            w.Write(Encoding.ASCII.GetBytes(f.shortname))
            w.Write(f.depthid)
        Next
        w.Write(recs)
        w.Write(area.ToArray())
        Dim bodybytes() As Byte = body.ToArray()
        ' Header and body each get a checksum after them, giving the 32 + 4 offset at which readDB
        ' finds the descriptors.
        Return head.Concat(crc(head)).Concat(bodybytes).Concat(crc(bodybytes)).ToArray()
    End Function 'header, descriptors, records, compressed-string area and checksums of one table

    Private Function readstring(ByVal d() As Byte, ByVal q As Integer, ByVal typeid As Integer, ByVal tree() As Byte, ByRef bits As String) As String
        ' The length is one byte, or two bytes high first for typeid 14, and counts decoded bytes,
        ' not bits.
        Dim length As Integer = d(q)
        q += 1
        If typeid = 14 Then
            length = length * 256 + d(q)
            q += 1
        End If
        If tree.Length = 0 Then Return Encoding.UTF8.GetString(d, q, length)
        Dim output As New List(Of Byte)
        Dim code As New StringBuilder
        Dim node As Integer = 0
        ' Each node is 4 bytes: for branch bit b, byte 4*node+2b is the child node, and 0 there
        ' means a leaf whose value is the next byte. Bits are read most significant first,
        ' decoding restarts at the root after each leaf and stops after length bytes.
        While output.Count < length
            Dim k As Integer = code.Length
            Dim bit As Integer = (d(q + k \ 8) >> (7 - k Mod 8)) And 1
            code.Append(bit)
            Dim child As Integer = tree(4 * node + 2 * bit)
            If child = 0 Then
                output.Add(tree(4 * node + 2 * bit + 1))
                node = 0
            Else
                node = child
            End If
        End While
        bits = code.ToString()
        Return Encoding.UTF8.GetString(output.ToArray())
    End Function 'decodes one compressed string; bits gets its code bits

    Private Sub writestring(ByVal area As MemoryStream, ByVal f As DbColumn, ByVal r As Integer, ByVal codes As Dictionary(Of Byte, String))
        Dim text() As Byte = Encoding.UTF8.GetBytes(CStr(f.inhalt(r)))
        If f.typeid = 14 Then area.WriteByte(CByte(text.Length \ 256))
        area.WriteByte(CByte(text.Length Mod 256))
        If codes.Count = 0 Then
            area.Write(text, 0, text.Length)
            Return
        End If
        ' Unchanged strings reuse their stored code, so they come out exactly as read even where
        ' the tree holds several codes for one byte.
        Dim bits As String = f.oldcompressedstringbits(r)
        If Not f.inhalt(r) = f.oldcompressedstring(r) Then 'edited: encode with the table's tree
            ' Bytes without a code in the tree are written with the code for byte 32.
            bits = String.Concat(text.Select(Function(c) If(codes.ContainsKey(c), codes(c), codes(32))))
        End If
        ' packed holds bits.Length\8 + 1 bytes, filled most significant bit first; 13 bits take 2
        ' bytes and 16 bits take 3.
        Dim packed(bits.Length \ 8) As Byte
        For k = 0 To bits.Length - 1
            If bits(k) = "1"c Then packed(k \ 8) = packed(k \ 8) Or CByte(&H80 >> (k Mod 8))
        Next
        area.Write(packed, 0, packed.Length)
    End Sub 'writes one string: unchanged ones with their original bits

    ''' <summary>
    ''' A depth-first walk, branch 0 before branch 1, builds each leaf's path; when a byte sits at
    ''' several leaves, only the first code found is kept.
    ''' </summary>
    Private Sub treecodes(ByVal tree() As Byte, ByVal node As Integer, ByVal prefix As String, ByVal codes As Dictionary(Of Byte, String))
        For bit = 0 To 1
            Dim child As Integer = tree(4 * node + 2 * bit)
            If child <> 0 Then
                treecodes(tree, child, prefix & bit, codes)
            ElseIf Not codes.ContainsKey(tree(4 * node + 2 * bit + 1)) Then
                codes(tree(4 * node + 2 * bit + 1)) = prefix & bit
            End If
        Next
    End Sub 'the code of each byte in the Huffman tree

    Private Function getbits(ByVal d() As Byte, ByVal start As Integer, ByVal bitoffset As Integer, ByVal depth As Integer) As Long
        Dim value As Long = 0
        ' Bit k of the field is bit (bitoffset+k) Mod 8 of byte (bitoffset+k)\8 after start, and
        ' going from the highest k down builds the value; with bitoffset 3, depth 4 and byte 0x78,
        ' bits 3 to 6 are set and the result is 15.
        For k = depth - 1 To 0 Step -1
            Dim b As Integer = bitoffset + k
            value = value * 2 + ((d(start + b \ 8) >> (b Mod 8)) And 1)
        Next
        Return value
    End Function 'little-endian bits of a record, LSB first

    Private Sub setbits(ByVal d() As Byte, ByVal start As Integer, ByVal bitoffset As Integer, ByVal depth As Integer, ByVal value As Long)
        For k = 0 To depth - 1
            Dim b As Integer = bitoffset + k
            ' Only ones are written, so the target bits must already be zero; bits of value above
            ' depth are ignored.
            If ((value >> k) And 1) = 1 Then d(start + b \ 8) = d(start + b \ 8) Or CByte(1 << (b Mod 8))
        Next
    End Sub

    Private Function crc(ByVal d() As Byte) As Byte()
        ' Bytes enter most significant bit first from an all-ones start, with no final inversion;
        ' BitConverter returns the result in the platform's byte order.
        Dim c As UInteger = &HFFFFFFFFUI
        For Each b In d
            c = c Xor (CUInt(b) << 24)
            For k = 1 To 8
                If (c And &H80000000UI) <> 0 Then c = (c << 1) Xor &H4C11DB7UI Else c = c << 1
            Next
        Next
        Return BitConverter.GetBytes(c)
    End Function 'CRC-32/MPEG-2
End Class
