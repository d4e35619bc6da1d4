' Imports the records of a .gct file into F1.globalname. ImportFile reads from offset 8 for the
' file length minus 16, dropping the first and last 8 bytes; for example, a 48-byte file yields
' the 32 bytes at offsets 8 to 39. Those bytes go to AddLine at the selected entry's offset plus
' length. If CheckBox1 is ticked, RemoveLine is then called with the entry's offset and length,
' and StartUp(0) follows. Any exception along the way ends in a single error message box.
Partial Public Class Form3

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public F1 As New MainForm
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ImportFile()
    End Sub

    Sub ImportFile()
        Dim Size As Integer = 0
        Dim p1 As Integer
        Dim p2 As Integer
        Dim line() As Byte
        Try
            Dim fileStream As System.IO.FileStream = System.IO.File.Open(TextBox1.Text, IO.FileMode.Open)
            Size = fileStream.Length - 16
            fileStream.Close()

            line = MainForm.HexStringToByteArray(F1.ReadFromFile(8, TextBox1.Text, Size))

            p1 = Integer.Parse(F1.ComboBox2.SelectedItem, Globalization.NumberStyles.HexNumber)
            p2 = Integer.Parse(F1.ComboBox3.SelectedItem, Globalization.NumberStyles.HexNumber)
            F1.AddLine(p1 + p2, line, line.Length, F1.globalname)
            If CheckBox1.Checked Then F1.RemoveLine(p1, 0, p2)
            F1.StartUp(0)
        Catch ex As Exception
            MsgBox("Error importing from " & TextBox1.Text, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If F1.ComboBox1.SelectedIndex = -1 Then F1.ComboBox1.SelectedIndex = 0
        TextBox1.Text = "code.gct"
    End Sub
End Class
