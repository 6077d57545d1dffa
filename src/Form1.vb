' Lists the files of a chosen folder in a grid and has a running AutoCAD.Application instance load
' them as LISP files. The folder path is kept in a hidden setfin.txt next to the executable.
' Button1 writes that file and the load event reads it back, and both fill the grid the same way:
' column 0 gets a 1-based number and column 1 the full path. Clicking a cell copies its path into
' TextBox2, so the single-file load handlers load whichever cell was clicked last. Every load
' writes a temp.vbs that attaches to the running application, sends one (load ...) command per
' file and deletes itself, then starts it through wscript.
Imports System.IO

Public Class Form1
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    End Sub

    ''' <summary>
    ''' Saves the picked folder, reads it back from setfin.txt and refills the grid with that
    ''' folder's files; cancelling the dialog leaves everything unchanged.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If FolderBrowserDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        ' The trailing backslash is stored with the path, so "D:\lsp" is saved as "D:\lsp\".
        TextBox1.Text = FolderBrowserDialog1.SelectedPath + "\"
        Dim strpath As String = Application.StartupPath & "\setfin.txt"
        ' setfin.txt is hidden after every save, and a hidden file cannot be opened for overwrite,
        ' so the attribute is cleared first.
        If System.IO.File.Exists(strpath) Then System.IO.File.SetAttributes(strpath, System.IO.FileAttributes.Normal)
        ' Opened with append set to False, so the file holds only the latest folder on its first
        ' line, in GB2312 like every other file this form reads or writes.
        Dim aStreamWriter As System.IO.StreamWriter = New System.IO.StreamWriter(strpath, False, System.Text.Encoding.GetEncoding("GB2312"))
        aStreamWriter.WriteLine(TextBox1.Text)
        aStreamWriter.Flush()
        aStreamWriter.Close()
        aStreamWriter = Nothing
        Dim TmpFile As System.IO.FileInfo
        TmpFile = New System.IO.FileInfo(strpath)
        TmpFile.Attributes = System.IO.FileAttributes.Hidden
        DataGridView1.DataSource = Nothing
        If My.Computer.FileSystem.FileExists(strpath) Then
            Dim sr As System.IO.StreamReader
            sr = New System.IO.StreamReader(strpath, System.Text.Encoding.GetEncoding("GB2312"))
            TextBox1.Text = sr.ReadLine
            sr.Close()
        End If
        ' The text is replaced by a file's first line only when it names an existing file; a
        ' folder path ending in a backslash is not a file, so the chosen folder normally stays.
        If My.Computer.FileSystem.FileExists(TextBox1.Text) Then
            Dim sr As System.IO.StreamReader
            sr = New System.IO.StreamReader(TextBox1.Text, System.Text.Encoding.GetEncoding("GB2312"))
            TextBox1.Text = sr.ReadLine
            sr.Close()
        End If
        DataGridView1.Rows.Clear()   '清除原有文件
        Try
            '读取文件
            Dim strfiles As String() = System.IO.Directory.GetFiles(TextBox1.Text, "*.*")
            Dim intcount As Integer = 0
            For Each strfile In strfiles
                ' Right after the Clear above, the row just added sits at index intcount, so row 0
                ' is numbered 1, row 1 is numbered 2, and so on.
                DataGridView1.Rows.Add()
                DataGridView1.Rows(intcount).Cells(1).Value = strfile
                DataGridView1.Rows(intcount).Cells(0).Value = 1 + intcount
                intcount = 1 + intcount
            Next
        Catch ex As Exception
            MsgBox("读取文件出错")
        End Try
    End Sub

    ''' <summary>
    ''' Restores the last saved folder at startup; if setfin.txt is missing or its first line is
    ''' empty, the grid stays empty.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DataGridView1.DataSource = Nothing
        Dim strpath As String = Application.StartupPath & "\setfin.txt"
        If My.Computer.FileSystem.FileExists(strpath) Then
            Dim sr As System.IO.StreamReader
            sr = New System.IO.StreamReader(strpath, System.Text.Encoding.GetEncoding("GB2312"))
            TextBox1.Text = sr.ReadLine
            sr.Close()
        End If
        If TextBox1.Text <> "" Then
            Try
                ' Same listing as in Button1_Click, but without clearing first, since the grid
                ' holds no rows when the form loads.
                Dim strfiles As String() = System.IO.Directory.GetFiles(TextBox1.Text, "*.*")
                Dim intcount As Integer = 0
                For Each strfile In strfiles
                    DataGridView1.Rows.Add()
                    DataGridView1.Rows(intcount).Cells(1).Value = strfile
                    DataGridView1.Rows(intcount).Cells(0).Value = 1 + intcount
                    intcount = 1 + intcount
                Next
            Catch ex As Exception
                MsgBox("读取文件出错")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Any content click selects its row, whichever column was clicked.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' The path goes into a LISP string literal, where a backslash is an escape, so
        ' C:\lsp\a.lsp becomes C:\\lsp\\a.lsp.
        TextBox2.Text = Replace(DataGridView1.Rows(e.RowIndex).Cells(1).Value, "\", "\\")
        ToolStripStatusLabel1.Text = "当前选择：" & TextBox2.Text
    End Sub

    ''' <summary>
    ''' Loads only the file in TextBox2, which is set by the last cell click.
    ''' </summary>
    Private Sub 加载ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 加载ToolStripMenuItem.Click
        Dim strpath As String = Application.StartupPath & "\temp.vbs"
        ' A temp.vbs that an earlier load left hidden can't be overwritten until the Hidden attribute
        ' is cleared.
        If System.IO.File.Exists(strpath) Then System.IO.File.SetAttributes(strpath, System.IO.FileAttributes.Normal)
        Dim aStreamWriter As System.IO.StreamWriter = New System.IO.StreamWriter(strpath, False, System.Text.Encoding.GetEncoding("GB2312"))
        aStreamWriter.WriteLine("Set fs = CreateObject(""Scripting.FileSystemObject"" )")
        aStreamWriter.WriteLine("Set ws = CreateObject(""WScript.Shell"")")
        aStreamWriter.WriteLine("Path = fs.GetParentFolderName(WScript.ScriptFullName)")
        aStreamWriter.WriteLine("On Error Resume Next")
        ' With On Error Resume Next, GetObject with an empty first argument either attaches to an
        ' already running instance or sets Err, which the next line tests to show a message
        ' instead of failing.
        aStreamWriter.WriteLine("Set objCAD = GetObject(, ""AutoCAD.Application"")")
        aStreamWriter.WriteLine("If Err Then ")
        aStreamWriter.WriteLine("    Err.Clear")
        aStreamWriter.WriteLine("    MsgBox ""当前窗口中未发现AutoCAD，请开启AutoCAD后再试！""")
        aStreamWriter.WriteLine("Else")
        aStreamWriter.WriteLine("  Set ThisDrawing = objCAD.activedocument")
        ' The VB quoting yields the script line SendCommand ("(load """ & "C:\\a.lsp"")" & vbCr),
        ' which sends (load "C:\\a.lsp") and a carriage return that submits it at the command
        ' line.
        aStreamWriter.WriteLine("  ThisDrawing.SendCommand (""(load """""" & """ & TextBox2.Text & """"")"" & vbCr)")
        aStreamWriter.WriteLine("End If")
        ' The script pauses a second and then deletes its own file, so temp.vbs is only meant to
        ' exist while it runs.
        aStreamWriter.WriteLine("WScript.Sleep 1000")
        aStreamWriter.WriteLine("fs.DeleteFile(WScript.ScriptFullName) ")
        aStreamWriter.WriteLine("Set fs = Nothing : Set ws = Nothing")
        aStreamWriter.Flush()
        aStreamWriter.Close()
        aStreamWriter = Nothing
        ToolStripStatusLabel1.Text = "已加载：" & TextBox2.Text
        ' Shell returns as soon as wscript starts, so the status text is set before the load has
        ' actually run.
        Shell("wscript """ & strpath & """", vbMinimizedFocus)
    End Sub

    ''' <summary>
    ''' Does the same as the single-file menu load, but also hides temp.vbs after starting it; the
    ''' next load clears that attribute before rewriting the file.
    ''' </summary>
    Private Sub DataGridView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.DoubleClick
        Dim strpath As String = Application.StartupPath & "\temp.vbs"
        If System.IO.File.Exists(strpath) Then System.IO.File.SetAttributes(strpath, System.IO.FileAttributes.Normal)
        Dim aStreamWriter As System.IO.StreamWriter = New System.IO.StreamWriter(strpath, False, System.Text.Encoding.GetEncoding("GB2312"))
        aStreamWriter.WriteLine("Set fs = CreateObject(""Scripting.FileSystemObject"" )")
        aStreamWriter.WriteLine("Set ws = CreateObject(""WScript.Shell"")")
        aStreamWriter.WriteLine("Path = fs.GetParentFolderName(WScript.ScriptFullName)")
        aStreamWriter.WriteLine("On Error Resume Next")
        aStreamWriter.WriteLine("Set objCAD = GetObject(, ""AutoCAD.Application"")")
        aStreamWriter.WriteLine("If Err Then ")
        aStreamWriter.WriteLine("    Err.Clear")
        aStreamWriter.WriteLine("    MsgBox ""当前窗口中未发现AutoCAD，请开启AutoCAD后再试！""")
        aStreamWriter.WriteLine("Else")
        aStreamWriter.WriteLine("  Set ThisDrawing = objCAD.activedocument")
        aStreamWriter.WriteLine("  ThisDrawing.SendCommand (""(load """""" & """ & TextBox2.Text & """"")"" & vbCr)")
        aStreamWriter.WriteLine("End If")
        aStreamWriter.WriteLine("WScript.Sleep 1000")
        aStreamWriter.WriteLine("fs.DeleteFile(WScript.ScriptFullName) ")
        aStreamWriter.WriteLine("Set fs = Nothing : Set ws = Nothing")
        aStreamWriter.Flush()
        aStreamWriter.Close()
        aStreamWriter = Nothing
        ToolStripStatusLabel1.Text = "已加载：" & TextBox2.Text
        Shell("wscript """ & strpath & """", vbMinimizedFocus)
        Dim TmpFile As System.IO.FileInfo
        TmpFile = New System.IO.FileInfo(strpath)
        TmpFile.Attributes = System.IO.FileAttributes.Hidden
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    End Sub

    ''' <summary>
    ''' Empties only the grid; setfin.txt still names the folder, so the list comes back at the next
    ''' start.
    ''' </summary>
    Private Sub 清除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 清除ToolStripMenuItem.Click '清除插件列表
        DataGridView1.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Writes one load command per grid row into a single script, so all files load in grid order
    ''' within one attach to the application.
    ''' </summary>
    Private Sub 全部加载ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 全部加载ToolStripMenuItem.Click
        Dim strpath As String = Application.StartupPath & "\temp.vbs"
        If System.IO.File.Exists(strpath) Then System.IO.File.SetAttributes(strpath, System.IO.FileAttributes.Normal)
        Dim aStreamWriter As System.IO.StreamWriter = New System.IO.StreamWriter(strpath, False, System.Text.Encoding.GetEncoding("GB2312"))
        aStreamWriter.WriteLine("Set fs = CreateObject(""Scripting.FileSystemObject"" )")
        aStreamWriter.WriteLine("Set ws = CreateObject(""WScript.Shell"")")
        aStreamWriter.WriteLine("Path = fs.GetParentFolderName(WScript.ScriptFullName)")
        aStreamWriter.WriteLine("On Error Resume Next")
        aStreamWriter.WriteLine("Set objCAD = GetObject(, ""AutoCAD.Application"")")
        aStreamWriter.WriteLine("If Err Then ")
        aStreamWriter.WriteLine("    Err.Clear")
        aStreamWriter.WriteLine("    MsgBox ""当前窗口中未发现AutoCAD，请开启AutoCAD后再试！""")
        aStreamWriter.WriteLine("Else")
        aStreamWriter.WriteLine("  Set ThisDrawing = objCAD.activedocument")
        ' Stops at RowCount - 2, so the last grid row is left out; with three rows, rows 0 and 1
        ' are written, and with one row the loop runs zero times and the script only attaches and
        ' exits.
        For intcount As Integer = 0 To DataGridView1.RowCount - 2
            ' Reads the path straight from column 1 and doubles its backslashes here, in the same
            ' way as the cell click does for TextBox2.
            aStreamWriter.WriteLine("  ThisDrawing.SendCommand (""(load """""" & """ & Replace(DataGridView1.Rows(intcount).Cells(1).Value, "\", "\\") & """"")"" & vbCr)")
        Next
        aStreamWriter.WriteLine("End If")
        aStreamWriter.WriteLine("WScript.Sleep 1000")
        aStreamWriter.WriteLine("fs.DeleteFile(WScript.ScriptFullName) ")
        aStreamWriter.WriteLine("Set fs = Nothing : Set ws = Nothing")
        aStreamWriter.Flush()
        aStreamWriter.Close()
        aStreamWriter = Nothing
        ToolStripStatusLabel1.Text = "已加载完成"
        Shell("wscript """ & strpath & """", vbMinimizedFocus)
        Dim TmpFile As System.IO.FileInfo
        TmpFile = New System.IO.FileInfo(strpath)
        TmpFile.Attributes = System.IO.FileAttributes.Hidden
    End Sub


    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' Process.Start with a web address hands it to the shell, which opens it in the default
        ' browser.
        System.Diagnostics.Process.Start("http://www.cad-plugins.example/")
    End Sub

    Private Sub CAD插件网ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CAD插件网ToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.cad-plugins.example/")
    End Sub

    ''' <summary>
    ''' Raised for a click on any status strip item, including the label that shows the current
    ''' selection.
    ''' </summary>
    Private Sub StatusStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles StatusStrip1.ItemClicked
        System.Diagnostics.Process.Start("http://www.cad-plugins.example/")
    End Sub
End Class
