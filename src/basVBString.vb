' Byte-based versions of Left, Len, Mid and Right: each function encodes the string to Shift_JIS,
' works on byte counts and offsets, and decodes any slice back to text.
Option Strict On

Module basVBString

    Public Function GARROLIO_LeftB(ByVal stTarget As String, ByVal iByteSize As Integer) As String

        Dim btArray As Byte()
        Dim encSjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

        btArray = encSjis.GetBytes(stTarget)

        ' Keeps the first iByteSize bytes; a count beyond the encoded length makes GetString
        ' throw.
        Return encSjis.GetString(btArray, 0, iByteSize)

    End Function

    Public Function GARROLIO_LenB(ByVal stTarget As String) As Integer

        Dim btArray As Byte()
        Dim encSjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

        btArray = encSjis.GetBytes(stTarget)

        ' Counts bytes rather than characters.
        Return btArray.Length

    End Function

    Public Function GARROLIO_MidB(ByVal stTarget As String, ByVal iStart As Integer, ByVal iByteSize As Integer) As String

        Dim btArray As Byte()
        Dim encSjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

        btArray = encSjis.GetBytes(stTarget)

        ' iStart is 1-based like VB's Mid, so MidB("abcd", 2, 2) reads bytes 1 and 2, giving "bc".
        Return encSjis.GetString(btArray, iStart - 1, iByteSize)

    End Function

    Public Function GARROLIO_RightB(ByVal stTarget As String, ByVal iByteSize As Integer) As String

        Dim btArray As Byte()
        Dim encSjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

        btArray = encSjis.GetBytes(stTarget)

        ' Starts iByteSize bytes before the end: RightB("abcd", 1) begins at offset 3, giving "d".
        Return encSjis.GetString(btArray, btArray.Length - iByteSize, iByteSize)

    End Function

End Module
