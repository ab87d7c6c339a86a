' Lets the user pick a binary dump file through a dialog opened by clicking the path text box,
' then writes its bytes as hex text to a file beside it when the button is pressed. Only files of
' exactly 1024 or 4096 bytes are converted, and for 4096-byte files only the first 1024 bytes are
' written. Each output line holds 16 bytes as uppercase two-digit hex, and a blank line follows
' every 4 lines.
Imports System.IO
Imports System.Text

Public Class Form1

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim DumpPath As String = Me.TextBoxFilePath.Text
        ' Only an empty path takes the error branch; any other text goes straight to the
        ' FileStream constructor.
        If Not DumpPath = "" Then
            Dim FileStr As FileStream = New FileStream(DumpPath, FileMode.Open, FileAccess.Read)
            Dim FileBinary As BinaryReader = New BinaryReader(FileStr)
            Dim DataByte As Byte
            Dim FileName As String = My.Computer.FileSystem.GetName(DumpPath)
            Dim ParentPath As String = My.Computer.FileSystem.GetParentPath(DumpPath)
            Dim BytesInLine As Byte = 0
            Dim LinesInBlock As Byte = 0
            FileBinary.BaseStream.Position = 0
            Dim DataCollection As String = ""
            ' Files of any other length are closed with no output and no message.
            Select Case FileBinary.BaseStream.Length
                Case 1024
                    Do
                        DataByte = FileBinary.ReadByte
                        BytesInLine += 1
                        ' Hex gives a single character for values below 16, so padding keeps every
                        ' byte two characters wide, e.g. 10 gives "A", then "0A".
                        DataCollection += Hex(DataByte).PadLeft(2, "0")
                        If BytesInLine = 16 Then
                            DataCollection += vbCrLf
                            BytesInLine = 0
                            LinesInBlock += 1
                        End If
                        ' After 4 lines (64 bytes) the extra line break leaves a blank line, so
                        ' 1024 bytes give 16 blocks of 4 lines.
                        If LinesInBlock = 4 Then
                            DataCollection += vbCrLf
                            LinesInBlock = 0
                        End If
                    Loop Until FileBinary.BaseStream.Position >= FileBinary.BaseStream.Length
                    FileStr.Close()
                    FileBinary.Close()
                    ' The name keeps its extension, e.g. card.dump becomes card.dump.txt in the
                    ' same folder, and False overwrites any existing file.
                    My.Computer.FileSystem.WriteAllText(ParentPath + "\" + FileName + ".txt", DataCollection, False, Encoding.Default)
                    MessageBox.Show("Cotvert Successful!", "Congratulation!", MessageBoxButtons.OK)
                Case 4096
                    ' Reading stops at position 1024, so the remaining 3072 bytes never appear and
                    ' the output has the same layout as the 1024-byte case.
                    While FileBinary.BaseStream.Position < 1024
                        DataByte = FileBinary.ReadByte
                        BytesInLine += 1
                        DataCollection += Hex(DataByte).PadLeft(2, "0")
                        If BytesInLine = 16 Then
                            DataCollection += vbCrLf
                            BytesInLine = 0
                            LinesInBlock += 1
                        End If
                        If LinesInBlock = 4 Then
                            DataCollection += vbCrLf
                            LinesInBlock = 0
                        End If
                    End While
                    FileStr.Close()
                    FileBinary.Close()
                    My.Computer.FileSystem.WriteAllText(ParentPath + "\" + FileName + ".txt", DataCollection, False, Encoding.Default)
                    MessageBox.Show("Cotvert Successful!", "Congratulation!", MessageBoxButtons.OK)
                Case Else
                    FileStr.Close()
                    FileBinary.Close()
            End Select
        Else
            MessageBox.Show("Please Select A Correct File！", "Error", MessageBoxButtons.OK)
        End If
    End Sub


    Private Sub TextBoxFilePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxFilePath.Click
        Me.OpenFileDialog1.InitialDirectory = System.Environment.CurrentDirectory
        Me.OpenFileDialog1.Filter = "Dump File(*.dump)|*.dump|Dmp File(*.dmp)|*.dmp|Bin File(*.bin)|*.bin|All Files(*.*)|*.*"
        Me.OpenFileDialog1.FilterIndex = 1
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.Title = "Open Dump File"
        Me.OpenFileDialog1.AddExtension = False
        Me.OpenFileDialog1.CheckPathExists = True
        Me.OpenFileDialog1.ValidateNames = True
        Me.OpenFileDialog1.ShowHelp = False
        ' Clearing the name keeps an earlier choice from being preselected; the text box changes
        ' only when the dialog returns OK, so cancelling keeps the old path.
        Me.OpenFileDialog1.FileName = ""
        If Me.OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.TextBoxFilePath.Text = Me.OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Me.LinkLabel1.LinkVisited = True
        System.Diagnostics.Process.Start("http://home.example")
    End Sub
End Class
