''' <summary>The Export window (Form2) and the Import window (Form3), made as MainForm's buttons make them.</summary>
Public Class ExportImportTests
    Private Const TwoCodes As String = ReverseNameSort & TagsInReplays

    Private Shared Function Export(main As MainForm) As Form2
        Dim window As New Form2
        window.F1 = main
        window.Show()
        Return window
    End Function

    Private Shared Function Import(main As MainForm) As Form3
        Dim window As New Form3
        window.F1 = main
        window.Show()
        Return window
    End Function

    <Fact>
    Public Sub ExportOneCodeAsGctAndAsTxt()
        MakeFolder(FourCodes)
        Using main = OpenMain()
            main.ComboBox1.SelectedIndex = 1
            Using window = Export(main)
                Assert.Equal("CSS Fix", window.TextBox1.Text)
                window.Button1.PerformClick()
                window.Button2.PerformClick()
            End Using
            Assert.Equal(Header & CssFix & Footer, FileHex("CSS Fix.gct"))
            Assert.Equal(main.TextBox1.Text & Environment.NewLine, File.ReadAllText("CSS Fix.txt"))
        End Using
    End Sub

    <Fact>
    Public Sub ExportAllWritesEveryCodeInOrder()
        MakeFolder(TwoCodes)
        Using main = OpenMain()
            main.CheckBox1.Checked = True
            Using window = Export(main)
                window.TextBox1.Text = "all"
                window.Button1.PerformClick()
                window.Button2.PerformClick()
            End Using
            Assert.Equal(Header & TwoCodes & Footer, FileHex("all.gct"))
            Assert.Equal("Reverse Name Sort" & vbCrLf & "0469F600 7C002051" & vbCrLf & Environment.NewLine &
                         "Tags in Replays" & vbCrLf & "0404B140 38A00000" & vbCrLf & Environment.NewLine, File.ReadAllText("all.txt"))
        End Using
    End Sub

    <Fact>
    Public Sub ExportWithAddAppendsBeforeTheFooter()
        MakeFolder(TwoCodes)
        WriteGct("Tags in Replays.gct", CssFix)
        Using main = OpenMain()
            main.ComboBox1.SelectedIndex = 1
            main.CheckBox2.Checked = True
            Using window = Export(main)
                window.Button1.PerformClick()
                window.TextBox1.Text = "new"
                window.Button1.PerformClick()
            End Using
            Assert.Equal(Header & CssFix & TagsInReplays & Footer, FileHex("Tags in Replays.gct"))
            Assert.Equal(Header & TagsInReplays & Footer, FileHex("new.gct"))
        End Using
    End Sub

    <Fact>
    Public Sub ImportPutsTheCodesAfterTheSelectedOne()
        MakeFolder(TwoCodes)
        WriteGct("code.gct", "0405055038000000" & "046F3DA460000000")
        Using main = OpenMain()
            main.ComboBox1.SelectedIndex = 0
            Using window = Import(main)
                Assert.Equal("code.gct", window.TextBox1.Text)
                window.Button1.PerformClick()
            End Using
            Assert.Equal(Header & ReverseNameSort & "0405055038000000" & "046F3DA460000000" & TagsInReplays & Footer, FileHex("RSBE01.gct"))
            Assert.Equal({"Reverse Name Sort", "Ignore Handicap", "Online Handicap Disable", "Tags in Replays"}, Items(main.ComboBox1))
        End Using
    End Sub

    <Fact>
    Public Sub ImportWithReplaceSelectedRemovesTheSelectedCode()
        MakeFolder(TwoCodes)
        WriteGct("code.gct", "0405055038000000")
        Using main = OpenMain()
            main.ComboBox1.SelectedIndex = 0
            Using window = Import(main)
                window.CheckBox1.Checked = True
                window.Button1.PerformClick()
            End Using
            Assert.Equal(Header & "0405055038000000" & TagsInReplays & Footer, FileHex("RSBE01.gct"))
        End Using
    End Sub

    <Fact>
    Public Sub ImportFromAMissingFileSaysSoAndChangesNothing()
        MakeFolder(TwoCodes)
        Using main = OpenMain()
            Using window = Import(main)
                window.TextBox1.Text = "missing.gct"
                Assert.Equal({"Error importing from missing.gct"}, Answering(Sub() window.Button1.PerformClick()))
            End Using
            Assert.Equal(Header & TwoCodes & Footer, FileHex("RSBE01.gct"))
        End Using
    End Sub
End Class
