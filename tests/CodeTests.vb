''' <summary>Showing, removing and erasing a code, and the public calls that nothing else in the program uses.</summary>
Public Class CodeTests
    <Fact>
    Public Sub ChoosingACodeShowsItsNameAndLines()
        MakeFolder(FourCodes)
        Using main = OpenMain()
            main.ComboBox1.SelectedIndex = 1
            Assert.Equal("CSS Fix" & vbCrLf & "046A0C68 C2000000" & vbCrLf & "11111111 22222222" & vbCrLf &
                         "33333333 44444444" & vbCrLf & "55555555 66666666" & vbCrLf, main.TextBox1.Text)
            Assert.Equal("4 lines", main.Label2.Text)
            main.ComboBox1.SelectedIndex = 3
            Assert.Equal("1 line", main.Label2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RemoveTakesTheCodeOutAndKeepsThePosition()
        MakeFolder(FourCodes)
        Using main = OpenMain()
            main.ComboBox1.SelectedIndex = 2
            main.Button1.PerformClick()
            Assert.Equal(Header & ReverseNameSort & CssFix & TagsInReplays & Footer, FileHex("RSBE01.gct"))
            Assert.Equal({"Reverse Name Sort", "CSS Fix", "Tags in Replays"}, Items(main.ComboBox1))
            Assert.Equal(2, main.ComboBox1.SelectedIndex)
            ' Removing the last code selects the one before it.
            main.Button1.PerformClick()
            Assert.Equal(1, main.ComboBox1.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub EraseEmptiesTheTextBox()
        MakeFolder(FourCodes)
        Using main = OpenMain()
            main.ComboBox1.SelectedIndex = 0
            main.Button5.PerformClick()
            Assert.Equal("", main.TextBox1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub WriteHexToFileWritesTheEntryNumberAsHexBytes()
        MakeFolder("")
        Using main = OpenMain()
            main.WriteHexToFile(4, 0, 10, "RSBE01.gct", 2)
            Assert.Equal("000A", FileHex("RSBE01.gct").Substring(0, 4))
        End Using
    End Sub

    <Fact>
    Public Sub EncryptStringShiftsAlternateCharactersAndAddsThePlainText()
        MakeFolder("")
        Using main = OpenMain()
            Assert.Equal("`cb(abc)", main.EncryptString("abc"))
        End Using
    End Sub
End Class
