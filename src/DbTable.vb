Public Class DbTable
    Public name As String = ""
    Public shortname As String = ""
    Public inhaltanzahl As Integer = 0
    Public feldanzahl As Integer = 0
    ''' <summary>
    ''' fields are in the file's order; sortorder(i) is the index in fields of the i-th field by name.
    ''' header holds the table's first 32 bytes as read (flags, record size, bits per record) and tree the
    ''' Huffman tree of its compressed strings (empty where it has none). Both stay Nothing until read.
    ''' </summary>
    Public fields() As DbColumn
    Public sortorder() As Integer
    Public header() As Byte
    Public tree() As Byte

End Class
