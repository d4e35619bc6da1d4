' Exports MainForm entries to a file whose base name comes from TextBox1, as binary .gct (opt 0,
' Button1) or text .txt (opt 1, Button2). When F1's CheckBox1 is ticked, CreateFileOfAll selects
' each item of F1.ComboBox1 in turn so that CreateFile writes that entry; otherwise only the
' current selection is written. CreateFile makes sure the file exists, then hands off to WriteGCT
' or WriteTXT, which use F1.CheckBox2 as the append flag. A .gct file starts as two 8-byte
' records, 00D0C0DE00D0C0DE and F000000000000000.
Partial Public Class Form2

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Every read of checkboxes, combo boxes, text and file helpers goes through this MainForm
    ''' instance, created together with this form.
    ''' </summary>
    Public F1 As New MainForm
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If F1.CheckBox1.Checked Then
            CreateFileOfAll(0)
        Else
            CreateFile(0)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If F1.CheckBox1.Checked Then
            CreateFileOfAll(1)
        Else
            CreateFile(1)
        End If
    End Sub

    Sub CreateFileOfAll(Optional ByVal opt As Integer = 0)
        Dim FileName As String
        Dim i As Integer = 0
        FileName = TextBox1.Text
        If opt = 0 Then FileName += ".gct"
        If opt = 1 Then FileName += ".txt"

        ' Unless appending, the output is emptied and, for .gct, given the two header records
        ' before the loop adds entries.
        If Not F1.CheckBox2.Checked Then
            CreateFile(opt)
            Dim fileStream As System.IO.FileStream = System.IO.File.Open(FileName, IO.FileMode.Create)
            fileStream.SetLength(0)
            fileStream.Close()

            If opt = 0 Then
                F1.WriteToFile(0, MainForm.HexStringToByteArray("00D0C0DE00D0C0DE"), FileName, 8)
                F1.WriteToFile(8, MainForm.HexStringToByteArray("F000000000000000"), FileName, 8)
            End If
        End If

        For i = 0 To F1.ComboBox1.Items.Count - 1
            ' The index is selected first because CreateFile writes whichever entry is selected at
            ' the time of the call.
            F1.ComboBox1.SelectedIndex = i
            CreateFile(opt)
        Next
    End Sub

    Sub CreateFile(Optional ByVal opt As Integer = 0)
        Dim FileName As String = TextBox1.Text
        If opt = 0 Then FileName = FileName & ".gct"
        If opt <> 0 Then FileName = FileName & ".txt"

        ' Append mode creates a missing file without touching existing contents, so the later Open
        ' calls in WriteGCT and WriteTXT find it.
        Dim fileStream As System.IO.FileStream = System.IO.File.Open(FileName, IO.FileMode.Append)
        fileStream.Close()

        If opt = 0 Then WriteGCT(FileName, F1.CheckBox2.Checked)
        If opt = 1 Then WriteTXT(FileName, F1.CheckBox2.Checked)

    End Sub

    Sub WriteGCT(ByVal FileName As String, Optional ByVal add As Boolean = False)
        ' The hex items in ComboBox2 and ComboBox3 are parsed into the first and last arguments
        ' for reading F1.globalname; for example, items 1A and 10 pass 26 and 16.
        Dim tline As String = F1.ReadFromFile(Integer.Parse(F1.ComboBox2.SelectedItem, Globalization.NumberStyles.HexNumber), F1.globalname, Integer.Parse(F1.ComboBox3.SelectedItem, Globalization.NumberStyles.HexNumber))
        Dim bline() As Byte = MainForm.HexStringToByteArray(tline)

        Dim i As Integer = 0
        Dim fileStream As System.IO.FileStream
        fileStream = System.IO.File.Open(FileName, IO.FileMode.Open)
        i = fileStream.Length
        fileStream.Close()

        ' Reset when the file is empty, or when not appending and only one entry is exported; in
        ' all-entries mode a non-empty file is kept.
        If i = 0 Or (Not add And Not F1.CheckBox1.Checked) Then
            fileStream = System.IO.File.Open(FileName, IO.FileMode.Open)
            fileStream.SetLength(0)
            fileStream.Close()
            F1.WriteToFile(0, MainForm.HexStringToByteArray("00D0C0DE00D0C0DE"), FileName, 8)
            F1.WriteToFile(8, MainForm.HexStringToByteArray("F000000000000000"), FileName, 8)
            ' After the reset the file is 16 bytes long, so the offset below becomes 8.
            i = 16
        End If

        ' AddLine gets the current length minus 8, which is the start of the file's last 8-byte
        ' record; for example, a 40-byte file gives offset 32.
        F1.AddLine(i - 8, bline, bline.Length, FileName)
    End Sub

    Sub WriteTXT(ByVal Filename As String, Optional ByVal add As Boolean = False)
        ' This is the same single-entry, non-append reset as for .gct, but text files get no
        ' header.
        If Not add And Not F1.CheckBox1.Checked Then
            Dim fileStream As System.IO.FileStream = System.IO.File.Open(Filename, IO.FileMode.Open)
            fileStream.SetLength(0)
            fileStream.Close()
        End If
        ' The True argument opens the file for appending, so each call adds F1.TextBox1's text as
        ' one more line.
        Dim objWriter As New System.IO.StreamWriter(Filename, True)
        objWriter.WriteLine(F1.TextBox1.Text)
        objWriter.Close()
    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With nothing selected, index 0 is chosen so that the default file name is that item's
        ' text.
        If F1.ComboBox1.SelectedIndex = -1 Then F1.ComboBox1.SelectedIndex = 0
        TextBox1.Text = F1.ComboBox1.SelectedItem
    End Sub
End Class
