' Opens the GCT file named by globalname and, once a file opens, clears the three code lists and
' calls FindCodes to fill them. StartUp drives the opening by looping over TryToOpen's return
' codes: 2 means the name opened, 3 means a file picked in the dialog opened, and -1 means
' failure. Failure leads to Yes/No prompts or an InputBox that asks for a new name. ReadFromFile
' and WriteToFile open the file anew on each call, seek to an absolute byte offset and report the
' bytes as two-digit uppercase hex through ByteToHex. HexStringToByteArray converts such hex text
' back into bytes.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Path used for every open; TryToOpen may replace it with the name plus ".gct" or with the
    ''' dialog's choice.
    ''' </summary>
    Public globalname As String = "RSBE01.gct"
    Private CurrentOffset As Integer = 8
    ''' <summary>
    ''' Set by TryToOpen from the length of the stream it opened.
    ''' </summary>
    Private FileSize As Integer = 0
    Private CurrentSize As Integer = 0
    Private NotFound As Boolean = False
    ''' <summary>
    ''' Cleared only when the PMBR check throws; if the check reads without error but does not
    ''' match, the earlier value stays.
    ''' </summary>
    Private ProjectM As Boolean = False
    Private WrongPass As Boolean = False
    ''' <summary>
    ''' Reset to 0 in StartUp before FindCodes, then shown in Label3 with singular or plural
    ''' wording.
    ''' </summary>
    Private Unknowns As Integer = 0
    Private ExportWindow As Form2
    Private ImportWindow As Form3

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SecretLabel As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MainForm))
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.SecretLabel = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 23)
        Me.Label1.TabIndex = 0
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(8, 32)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(208, 21)
        Me.ComboBox1.TabIndex = 1
        Me.ComboBox1.Text = "-List of codes-"
        '
        'ComboBox2
        '
        Me.ComboBox2.Location = New System.Drawing.Point(296, 32)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox2.TabIndex = 2
        Me.ComboBox2.Text = "-List of offsets-"
        Me.ComboBox2.Visible = False
        '
        'ComboBox3
        '
        Me.ComboBox3.Location = New System.Drawing.Point(296, 56)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox3.TabIndex = 3
        Me.ComboBox3.Text = "-List of sizes-"
        Me.ComboBox3.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(48, 64)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(120, 32)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Remove from GCT"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(112, 104)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(88, 32)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "Export to..."
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(216, 102)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(40, 24)
        Me.CheckBox1.TabIndex = 7
        Me.CheckBox1.Text = "All"
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(216, 118)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(48, 24)
        Me.CheckBox2.TabIndex = 8
        Me.CheckBox2.Text = "Add"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(16, 104)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(88, 32)
        Me.Button3.TabIndex = 9
        Me.Button3.Text = "Import..."
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(272, 16)
        Me.TextBox1.MaxLength = 90000
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(176, 112)
        Me.TextBox1.TabIndex = 5
        Me.TextBox1.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(312, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 23)
        Me.Label2.TabIndex = 10
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecretLabel
        '
        Me.SecretLabel.Location = New System.Drawing.Point(448, 0)
        Me.SecretLabel.Name = "SecretLabel"
        Me.SecretLabel.Size = New System.Drawing.Size(16, 16)
        Me.SecretLabel.TabIndex = 11
        Me.SecretLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(232, 64)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(32, 24)
        Me.Button4.TabIndex = 12
        Me.Button4.Text = "<-"
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(272, 128)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(40, 16)
        Me.Button5.TabIndex = 13
        Me.Button5.Text = "Erase"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(160, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 23)
        Me.Label3.TabIndex = 14
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(464, 154)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.SecretLabel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(480, 192)
        Me.MinimumSize = New System.Drawing.Size(480, 192)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GCT Analyzer"
        Me.ResumeLayout(False)

    End Sub

#End Region

    ''' <summary>
    ''' STAThread is needed for the OpenFileDialog and the message boxes used during startup.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        Application.Run(New MainForm)
    End Sub
    ''' <summary>
    ''' StartUp runs before Form2 and Form3 are created, so neither window exists during the first
    ''' load.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StartUp()
        ExportWindow = New Form2
        ImportWindow = New Form3
    End Sub
    ''' <summary>
    ''' Flag states: 0 tries globalname, -1 asks whether to enter another name, -2 asks for a name.
    ''' The loop runs while flag is 0 or less, so the first positive value ends it.
    ''' </summary>
    Public Sub StartUp(Optional ByVal flag As Integer = 0)
        Dim result As MsgBoxResult
        While flag <= 0
            If flag = 0 Then
                flag = Me.TryToOpen(globalname)
                If flag > 1 Then
                    Me.Label1.Text = globalname
                    If globalname.Length > 12 Then
                        ' Keeps the last 12 characters, so "C:\codes\RSBE01.gct" (19 characters)
                        ' shows as "..s\RSBE01.gct".
                        Me.Label1.Text = ".." & globalname.Substring(globalname.Length - 12)
                    End If
                End If
            End If
            If flag = -1 Then
                ' Preset to Abort so that an empty globalname skips the "not found" prompt and
                ' reaches the exit question instead.
                result = MsgBoxResult.Abort
                flag = Me.TryToOpen(globalname)
                If globalname.Length > 0 And flag < 0 Then 'if file not found
                    result = MsgBox(globalname & " not found, use another name?", MsgBoxStyle.YesNo, "File not found")
                End If
                If flag < 0 Then
                    If result = MsgBoxResult.Yes Then flag = -2
                    ' End terminates the whole application at once.
                    If result = MsgBoxResult.No Then End
                    If result = MsgBoxResult.Abort Then
                        result = MsgBox("Do you want to exit?", MsgBoxStyle.YesNo, "No file open")
                        If result = MsgBoxResult.No Then flag = -2
                        If result = MsgBoxResult.Yes Then End
                    End If
                End If
            End If
            If flag = -2 Then 'if file not found
                Dim prevname As String = globalname
                globalname = InputBox("Write the name of the file", , globalname)
                If TryToOpen(globalname) = 2 Then
                    flag = 3
                Else
                    ' Both outcomes set flag to 3. On failure the nested StartUp(-1) runs its own
                    ' loop and reload, and afterwards this call still falls through to the reload
                    ' below.
                    flag = 3
                    StartUp(-1)
                End If
            End If
        End While
        Me.Label1.Text = globalname
        ' Math.Max keeps the Substring start at 0 or above, so a short drive path such as
        ' "C:\a.gct" (8 characters) shows as "..C:\a.gct".
        If ((globalname.Length > 1 AndAlso globalname.Substring(1, 1) = ":") Or globalname.Length > 12) Then
            Me.Label1.Text = ".." & globalname.Substring(Math.Max(0, globalname.Length - 12))
        End If
        Unknowns = 0
        Me.ComboBox1.Items.Clear()
        Me.ComboBox2.Items.Clear()
        Me.ComboBox3.Items.Clear()
        If WrongPass = False Then
            Try
                ' Reads 5 bytes from offset 0 of the file "PMBR" and compares their hex text with
                ' a fixed 10-character string.
                If Me.ReadFromFile(0, "PMBR", 5) = "0192837465" Then ProjectM = True
            Catch ex As Exception
                ProjectM = False
            End Try
        End If
        ' The scan offset goes back to 8 before each FindCodes call.
        Me.CurrentOffset = 8
        Me.FindCodes()
        If Unknowns > 1 Then
            Label3.Text = Unknowns & " unknown codes"
        ElseIf Unknowns = 1 Then
            Label3.Text = "1 unknown code"
        Else
            Label3.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Tries Name, then Name &amp; ".gct", then a file dialog. The fallbacks are gated on
    ''' globalname being non-empty, not on Name. Cancelling the first dialog leaves globalname empty
    ''' and returns -1.
    ''' </summary>
    Public Function TryToOpen(Optional ByVal Name As String = "model.mdl0") As Integer
        Dim fs As System.IO.FileStream
        Try
            fs = IO.File.Open(Name, IO.FileMode.Open) ' Open the file
            Me.FileSize = fs.Length ' Get the length of the file
            fs.Close()
            Return 2
        Catch e As Exception

            Try
                If Not globalname = "" Then
                    fs = IO.File.Open(Name & ".gct", IO.FileMode.Open)
                    Me.FileSize = fs.Length
                    fs.Close()
                    globalname = Name & ".gct"
                    Return 2
                Else
                    Throw New Exception
                End If
            Catch ex As Exception
                Try
                    If Not globalname = "" Then
                        MsgBox("Couldn't find it, find it yourself")
                        Me.OpenFileDialog1.ShowDialog()
                        globalname = OpenFileDialog1.FileName
                    End If
                    If globalname = "" Then
                        Throw New Exception
                    End If
                    ' Each dialog level adds 1: a picked file that opens gives 2 + 1 = 3, and a
                    ' cancel at a nested level gives -1 + 1 = 0, which StartUp treats as "try
                    ' again".
                    Return TryToOpen(globalname) + 1
                Catch exc As Exception
                    Return -1
                End Try
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Pads to two digits with Hex's uppercase letters, for example 10 gives "0A" and 171 gives
    ''' "AB".
    ''' </summary>
    Public Function ByteToHex(ByVal value As Byte) As String
        If value < 16 Then
            ByteToHex = "0"
        End If
        ByteToHex += Hex(value)
    End Function
    ''' <summary>
    ''' Returns num bytes from offset as concatenated hex, for example bytes 0x00 and 0xD0 give
    ''' "00D0". num must be at least 1. Bytes past the end of the file are never filled and so read
    ''' as "00".
    ''' </summary>
    Public Function ReadFromFile(ByVal offset As Integer, Optional ByVal Name As String = "noname", Optional ByVal num As Integer = 1) As String
        Dim I As Integer
        Dim readmem(0 To num - 1) As Byte
        Dim fs As System.IO.FileStream
        fs = IO.File.Open(Name, IO.FileMode.Open) 'read in the data you're hunting for

        fs.Seek(offset, IO.SeekOrigin.Begin)

        fs.Read(readmem, 0, num) ' read in the data

        For I = 1 To num
            ReadFromFile += ByteToHex(readmem(I - 1))
        Next
        If Name = "noname" Then
        Else
            fs.Close()
        End If
    End Function
    ''' <summary>
    ''' Overwrites num bytes in place at offset with the start of writemem and returns those bytes
    ''' as hex. num must not exceed writemem's length.
    ''' </summary>
    Public Function WriteToFile(ByVal offset As Integer, ByVal writemem() As Byte, Optional ByVal name As String = "noname", Optional ByVal num As Integer = 1) As String
        Dim fs As System.IO.FileStream = IO.File.Open(name, IO.FileMode.Open) ' Open the designated file to write

        fs.Seek(offset, IO.SeekOrigin.Begin) ' Move to the designated location

        fs.Write(writemem, 0, num) ' write to the file
        Dim it As Integer
        For it = 0 To num - 1
            WriteToFile += ByteToHex(writemem(it))
        Next
        fs.Close()
    End Function

    ''' <summary>
    ''' Converts each pair of hex characters into one byte, in either letter case, so "1aFF" gives
    ''' &amp;H1A and &amp;HFF. The input is expected to have even length.
    ''' </summary>
    Public Shared Function HexStringToByteArray(ByVal strInput As String) As Byte()
        Dim intHexValue(0 To 1) As Integer
        Dim intCounterB, intCounterC As Integer
        Dim intLength As Integer = CInt(strInput.Length / 2)
        ReDim HexStringToByteArray(0 To intLength - 1)
        For intCounterB = 0 To intLength - 1
            For intCounterC = 0 To 1
                intHexValue(intCounterC) = Asc(strInput.Chars(intCounterB * 2 + intCounterC))
                Select Case intHexValue(intCounterC)
                    Case Asc("0") To Asc("9")
                        intHexValue(intCounterC) -= Asc("0")
                    Case Asc("A") To Asc("F")
                        intHexValue(intCounterC) -= Asc("A") - 10
                    Case Asc("a") To Asc("f")
                        intHexValue(intCounterC) -= Asc("a") - 10
                End Select
            Next intCounterC
            ' High digit times 16 plus low digit, so "1a" gives 1*16 + 10 = 26.
            HexStringToByteArray.SetValue(CByte(intHexValue(0) * 16 + intHexValue(1)), intCounterB)
        Next intCounterB
    End Function

End Class
