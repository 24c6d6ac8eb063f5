''' <summary>
''' Converts between text and its UTF-8 bytes stored one byte per character. Encode turns each UTF-8
''' byte into the character Chr gives for that code, and Decode maps each character back to a byte
''' with Asc before UTF-8 decoding, so Decode undoes Encode when Asc returns the code Chr was given.
''' </summary>
Public Class clsUTF8

    Public Function Decode(strUTFString As String) As String
        Dim bytesArrayUTF As Byte()
        Dim charArrayUTF() As Char
        Dim ii As Integer
        Dim temp As String

        bytesArrayUTF = StringToByteArray(strUTFString)
        temp = ""
        charArrayUTF = System.Text.Encoding.UTF8.GetChars(bytesArrayUTF)
        For ii = 0 To UBound(charArrayUTF)
            temp = temp & charArrayUTF(ii)
        Next
        Return temp
    End Function

    Public Function Encode(strString As Object) As String
        Dim arrBytes() As Byte
        Dim temp As String
        Dim ii As Integer

        temp = ""

        arrBytes = System.Text.Encoding.UTF8.GetBytes(strString)
        For ii = 0 To UBound(arrBytes)
            temp = temp & Chr(arrBytes(ii))
        Next ii

        Return temp
    End Function

    Private Function StringToByteArray(ByVal strString As String) As Byte()
        ' An empty input gives bounds 0 To -1, so the array is empty and Decode returns an empty
        ' string.
        Dim arrBytes(0 To Len(strString) - 1) As Byte
        For i = 0 To UBound(arrBytes)
            arrBytes(i) = Asc(Mid(strString, i + 1, 1))
        Next
        Return arrBytes
    End Function

End Class
