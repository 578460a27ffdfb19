''' <summary>
''' Stand-in for the program's hidden texts: each xorString(New Byte() {...}) call stays hidden, and this
''' returns an empty text for every one of them. It decodes nothing.
''' </summary>
Module HiddenText

    Function xorString(ByVal data() As Byte) As String
        Return ""
    End Function
End Module
