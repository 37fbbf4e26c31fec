Module Utilities
    ''' <summary>
    ''' Keeps only printable ASCII &amp;H20..&amp;H7E; CR, LF and all other bytes are dropped.
    ''' </summary>
    Function BytesToString(Array() As Byte) As String
        Dim s As String = ""

        For Each c As Byte In Array
            If c >= &H20 And c <= &H7E Then s &= Chr(c)

        Next
        Return s
    End Function
    ''' <summary>
    ''' Converts a byte array to a printable string. also the CR and LF characters are replaced by a whitespace
    ''' </summary>
    ''' <param name="Array">byte array</param>
    ''' <param name="offset">selects the first character to be decoded</param>
    ''' <param name="length">selects the index of the last character to be decoded (-1 decodes up to the end)</param>
    Function BytesToString(Array() As Byte, Optional offset As Integer = 0, Optional length As Integer = -1) As String
        Dim s As String = ""
        If Array Is Nothing Then Return s
        If Array.Length = 0 Then Return s
        ' length is an inclusive last index, clamped to the array end; offset 1 and length 3
        ' decode indices 1 to 3.
        If length = -1 Then
            length = Array.Length - 1
        ElseIf length > Array.Length - 1 Then
            length = Array.Length - 1
        End If
        For idx As Integer = offset To length
            Dim c As Byte = Array(idx)
            If c >= &H20 And c <= &H7E Then s &= Chr(c)
            ' CR and LF become spaces, so {&H41, &HD, &H42} gives "A B".
            If c = &HD Or c = &HA Then s &= " "
        Next
        Return s
    End Function
End Module
