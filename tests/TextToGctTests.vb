''' <summary>"&lt;-": the codes typed into the text box written into the file.</summary>
Public Class TextToGctTests
    ' Typed under Mono, line breaks come as LF alone.
    Private Const Typed As String = "Test" & vbLf & "0405055038000000" & vbLf & "046F3DA4 60000000"

    <Fact>
    Public Sub TypedCodesReplaceTheSelectedCode()
        MakeFolder(FourCodes)
        Using main = OpenMain()
            main.ComboBox1.SelectedIndex = 2
            main.TextBox1.Text = Typed
            Assert.Empty(Answering(Sub() main.Button4.PerformClick()))
            Assert.Equal(Header & ReverseNameSort & CssFix & "0405055038000000" & "046F3DA460000000" & TagsInReplays & Footer, FileHex("RSBE01.gct"))
            Assert.Equal({"Reverse Name Sort", "CSS Fix", "Ignore Handicap", "Online Handicap Disable", "Tags in Replays"}, Items(main.ComboBox1))
        End Using
    End Sub

    <Fact>
    Public Sub WithAddTypedCodesGoBeforeTheFooter()
        MakeFolder(FourCodes)
        Using main = OpenMain()
            main.ComboBox1.SelectedIndex = 2
            main.CheckBox2.Checked = True
            main.TextBox1.Text = Typed
            Assert.Empty(Answering(Sub() main.Button4.PerformClick()))
            Assert.Equal(Header & FourCodes & "0405055038000000" & "046F3DA460000000" & Footer, FileHex("RSBE01.gct"))
        End Using
    End Sub

    <Fact>
    Public Sub ABoxWithNoCodeLeavesTheFileAsItWas()
        MakeFolder(FourCodes)
        Using main = OpenMain()
            main.ComboBox1.SelectedIndex = 2
            main.TextBox1.Text = "Unknown Code 1" & vbLf
            Assert.Equal({"No valid code in the box"}, Answering(Sub() main.Button4.PerformClick()))
            Assert.Equal(Header & FourCodes & Footer, FileHex("RSBE01.gct"))
        End Using
    End Sub
End Class
