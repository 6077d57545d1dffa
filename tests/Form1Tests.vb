Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms
Imports Xunit

' Drives Form1 as the program joins it: Show, PerformClick and the grid's own events. Form1 keeps
' setfin.txt and temp.vbs in Application.StartupPath, which here is the test host's folder.
' Run with stubs/ on PATH, MONO_IOMAP=all and DISPLAY set, as the README's test command does.
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly gb2312 As Encoding = Encoding.GetEncoding("GB2312")
    Private ReadOnly setfin As String = Path.Combine(Application.StartupPath, "setfin.txt")
    Private ReadOnly tempVbs As String = Path.Combine(Application.StartupPath, "temp.vbs")
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly plugins As String = Path.Combine(work, "插件")
    Private ReadOnly commandLine As String = Path.Combine(work, "acad.txt")
    Private ReadOnly form As New CAD插件管理.Form1()
    Private ReadOnly said As New List(Of String)
    Private cancelling As Boolean
    Private WithEvents answerer As New Timer With {.Interval = 100, .Enabled = True}

    Public Sub New()
        Directory.CreateDirectory(plugins)
        File.WriteAllText(Path.Combine(plugins, "a.lsp"), "")
        File.WriteAllText(Path.Combine(plugins, "b.fas"), "")
        File.Delete(setfin)
        ' A working folder other than the program's, as when it is started from elsewhere.
        Environment.CurrentDirectory = work
        Environment.SetEnvironmentVariable("ACAD_COMMAND_LINE", commandLine)
    End Sub

    ' Answers every modal window that Form1 opens with its default button (its cancel button while
    ' cancelling), as a user would, and keeps what it said (a message box's text, else its title),
    ' so that no test waits on one.
    Private Sub Answer() Handles answerer.Tick
        For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToList()
            Dim text = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            said.Add(If(text Is Nothing, dialog.Text, CStr(text.GetValue(dialog))))
            Call If(cancelling, dialog.CancelButton, dialog.AcceptButton).PerformClick()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Dispose()
        form.Dispose()
        File.Delete(setfin)
        File.Delete(tempVbs)
        Directory.Delete(work, True)
    End Sub

    Private Sub SaveFolder(folder As String)
        File.WriteAllText(setfin, folder & "\" & vbCrLf, gb2312)
    End Sub

    Private Function Column(index As Integer) As String()
        Return form.DataGridView1.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(index).Value)).ToArray()
    End Function

    Private Shared Sub Raise(target As Control, method As String, e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {e})
    End Sub

    ' Waits for the script that Shell started to finish (it deletes itself), then reads what it
    ' sent to the command line.
    Private Function Sent() As String()
        Dim until = DateTime.Now.AddSeconds(15)
        While File.Exists(tempVbs) AndAlso DateTime.Now < until
            Threading.Thread.Sleep(100)
        End While
        Assert.False(File.Exists(tempVbs), "wscript did not finish temp.vbs")
        Return If(File.Exists(commandLine), File.ReadAllLines(commandLine), {})
    End Function

    ' Every file of the plug-in folder, by its full path.
    Private Sub AssertListed()
        Assert.All(Column(1), Sub(p) Assert.StartsWith(plugins & "\", p))
        Assert.Equal({"a.lsp", "b.fas"}, Column(1).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n, StringComparer.Ordinal))
    End Sub

    <Fact>
    Public Sub StartListsTheSavedFolder()
        SaveFolder(plugins)
        form.Show()
        Assert.Equal(plugins & "\", form.TextBox1.Text)
        AssertListed()
        Assert.Equal({"1", "2"}, Column(0))
    End Sub

    <Fact>
    Public Sub StartWithoutSetfinShowsNothing()
        form.Show()
        Assert.Equal("", form.TextBox1.Text)
        Assert.Empty(Column(1))
    End Sub

    <Fact>
    Public Sub StartWithAMissingFolderSaysSo()
        SaveFolder(Path.Combine(work, "gone"))
        form.Show()
        Assert.Equal({"读取文件出错"}, said)
        Assert.Empty(Column(1))
    End Sub

    <Fact>
    Public Sub BrowseSavesAndListsTheChosenFolder()
        form.Show()
        form.FolderBrowserDialog1.SelectedPath = plugins
        form.Button1.PerformClick()
        Assert.Equal(gb2312.GetBytes(plugins & "\" & Environment.NewLine), File.ReadAllBytes(setfin))
        AssertListed()
    End Sub

    <Fact>
    Public Sub BrowseCancelledKeepsTheSavedFolder()
        SaveFolder(plugins)
        Dim saved = File.ReadAllBytes(setfin)
        form.Show()
        cancelling = True
        form.Button1.PerformClick()
        Assert.Equal(saved, File.ReadAllBytes(setfin))
        Assert.Equal(plugins & "\", form.TextBox1.Text)
        AssertListed()
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheGridAndKeepsSetfin()
        SaveFolder(plugins)
        Dim saved = File.ReadAllBytes(setfin)
        form.Show()
        form.清除ToolStripMenuItem.PerformClick()
        Assert.Empty(Column(1))
        Assert.Equal(saved, File.ReadAllBytes(setfin))
    End Sub

    <Fact>
    Public Sub LoadAndDoubleClickSendTheChosenPlugin()
        SaveFolder(plugins)
        form.Show()
        Dim second = Column(1)(1).Replace("\", "\\")
        Raise(form.DataGridView1, "OnCellContentClick", New DataGridViewCellEventArgs(1, 1))
        Assert.Equal(second, form.TextBox2.Text)
        Assert.Equal("当前选择：" & second, form.ToolStripStatusLabel1.Text)
        form.加载ToolStripMenuItem.PerformClick()
        Assert.Equal({"(load """ & second & """)"}, Sent())
        Assert.Equal("已加载：" & second, form.ToolStripStatusLabel1.Text)

        Dim first = Column(1)(0).Replace("\", "\\")
        Raise(form.DataGridView1, "OnCellContentClick", New DataGridViewCellEventArgs(0, 0))
        Raise(form.DataGridView1, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal({"(load """ & second & """)", "(load """ & first & """)"}, Sent())
        Assert.Equal("已加载：" & first, form.ToolStripStatusLabel1.Text)
    End Sub

    <Fact>
    Public Sub LoadAllSendsEveryListedPluginInOrder()
        SaveFolder(plugins)
        form.Show()
        form.全部加载ToolStripMenuItem.PerformClick()
        Assert.Equal(Column(1).Select(Function(p) "(load """ & p.Replace("\", "\\") & """)").ToArray(), Sent())
        Assert.Equal("已加载完成", form.ToolStripStatusLabel1.Text)
    End Sub
End Class
