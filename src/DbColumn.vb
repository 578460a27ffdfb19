''' <summary>
''' Holds one column's settings as public fields that start at zero, empty strings or False, and
''' that any caller may change directly; the three arrays stay Nothing until they are assigned.
''' </summary>
Public Class DbColumn
    Public nr As Integer = 0
    Public name As String = ""
    Public shortname As String = ""
    Public type As String = ""
    Public typeid As Integer = 0
    Public depth As Integer = 0
    Public depthid As Integer = 0
    Public startwert As Integer = 0
    Public null As Boolean = False
    Public rangehigh As Integer = 0
    Public rangelow As Integer = 0
    Public key As Boolean = False
    Public update As Boolean = False
    Public inhalt() As Object
    Public oldcompressedstringbits() As String
    Public oldcompressedstring() As String
    Public startposition As Integer = 0

End Class
