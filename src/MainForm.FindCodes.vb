Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


    Public Sub WriteHexToFile(ByVal length As Integer, ByVal offset As Integer, ByVal entrynumber As Integer, Optional ByVal name As String = "noname", Optional ByVal num As Integer = 1)
        Dim a As String
        ' A length of 4 gets two extra zero digits, so 4 means four hex digits (two bytes) and 2
        ' means two digits (one byte).
        If length = 2 Then a = ""
        If length = 4 Then a = "00"
        ' Pads values below 16 to two digits, so length 4 with entrynumber 10 gives "000A".
        If entrynumber < 16 Then a = a & "0"
        WriteToFile(offset, HexStringToByteArray(a + Hex(entrynumber)), name, num)
    End Sub


    Public Sub FindCodes()
        ' Find code Lengths
        While CurrentOffset < FileSize - 8
            ' The loop advances by FindCode's returned offset and stops within 8 bytes of
            ' FileSize.
            CurrentOffset = FindCode()
            If CurrentSize > 0 And (NotFound = False Or CurrentSize = FileSize - 16) Then CurrentSize = 0
        End While
    End Sub

End Class
