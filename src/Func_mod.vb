Module Func_mod

    Public flashDataString As String = ""
    Public dataError As Byte

    ''' <summary>
    ''' Where the k-th value (from 0) of the line that starts with tag ("NN:") begins. Each tag is
    ''' followed by one space and each value by one space, as CollectData writes them.
    ''' </summary>
    Public Function GetDataPosition(ByVal text As String, ByVal tag As String, ByVal k As Integer) As UInt32
        Dim pos As Integer
        Dim i As Integer

        If text.StartsWith(tag) Then
            pos = 0
        Else
            pos = text.IndexOf(vbLf & tag) + 1
        End If
        pos = pos + tag.Length + 1
        For i = 1 To k
            pos = text.IndexOf(" ", pos) + 1
        Next i
        Return pos
    End Function

    ''' <summary>
    ''' How long the value at position runs, up to the space that follows it.
    ''' </summary>
    Public Function GetDataLength(ByVal text As String, ByVal position As UInt32) As UInt32
        Return text.IndexOf(" ", CInt(position)) - position
    End Function

    ' 4 hex digits, low byte first, as decimal text: "AC0D" gives "3500"
    Public Function Convert16StrToDec(ByVal hexStr As String) As String
        Return Convert.ToInt32(hexStr.Substring(2, 2) & hexStr.Substring(0, 2), 16).ToString
    End Function

    ' 2 hex digits as decimal text
    Public Function ConvertStrToDec(ByVal hexStr As String) As String
        Return Convert.ToInt32(hexStr, 16).ToString
    End Function

    ' 2 hex digits as a signed byte: "E7" gives "-25"
    Public Function ConvertStrToSignedDec(ByVal hexStr As String) As String
        Return Convert.ToSByte(hexStr, 16).ToString
    End Function

End Module
