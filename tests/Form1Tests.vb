Imports System.Text

''' <summary>
''' Drives Form1 as the program does, on bookmark files written into a temporary folder that is
''' the current folder, so that C:\... names stand for C:/... under it (stubs/FileSystem.vb).
''' Each message box is answered with <c>answer</c> and its caption kept in <c>shown</c>.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    Private Const Header As String = "<?xml version=""1.0"" encoding=""utf-8""?>" & vbLf & "<bookmarkSet>" & vbLf & "<title><text>t</text></title>" & vbLf
    Private Const BmkFolder As String = "C:/ProgramData/AMIS/settings/bmk"
    ''' <summary>
    ''' A fresh random folder under the temp path that New makes current and Dispose deletes with
    ''' all its contents, so each test starts with no bookmark or book files.
    ''' </summary>
    Private ReadOnly drive As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly shown As New List(Of String)
    ''' <summary>
    ''' A WinForms Timer raises Tick only while the UI thread pumps messages, as it does inside a
    ''' modal box's loop and in Application.DoEvents, so a box opened by a click gets answered
    ''' within about 20 ms.
    ''' </summary>
    Private ReadOnly answerer As New Timer With {.Interval = 20}
    ''' <summary>
    ''' OK unless a test sets Cancel before clicking, which declines the next confirmation.
    ''' </summary>
    Private answer As DialogResult = DialogResult.OK
    ''' <summary>
    ''' Kept so Dispose can put back the thread principal that the XP test replaces.
    ''' </summary>
    Private ReadOnly principal As Security.Principal.IPrincipal = Threading.Thread.CurrentPrincipal
    Private form As Form1

    Public Sub New()
        Directory.CreateDirectory(drive)
        ' Set before any Form1 exists, so every relative C:/... name, here and in the mapped file
        ' system, resolves under drive.
        Environment.CurrentDirectory = drive
        AddHandler answerer.Tick, AddressOf AnswerMessageBox
        answerer.Start()
        ' The type name of an exception routed here goes into shown beside the captions, so an
        ' assertion on shown also catches it.
        AddHandler Application.ThreadException, AddressOf KeepException
    End Sub

    Private Sub KeepException(sender As Object, e As Threading.ThreadExceptionEventArgs)
        shown.Add(e.Exception.GetType().Name)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' form is Nothing when a test ends before Start, and already disposed when the form closed
        ' itself.
        If form IsNot Nothing AndAlso Not form.IsDisposed Then form.Dispose()
        answerer.Dispose()
        RemoveHandler Application.ThreadException, AddressOf KeepException
        Threading.Thread.CurrentPrincipal = principal
        ' Clearing it makes OSFullName report Windows 7 again for the next test.
        Environment.SetEnvironmentVariable("AMIS_WINDOWS", Nothing)
        ' Moves out of drive first, so the folder deleted next is not the process's current
        ' folder.
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(drive, True)
    End Sub

    ''' <summary>
    ''' On each tick, the first open form other than Form1 is taken as the box. Its caption is
    ''' recorded, and setting DialogResult closes it with answer. Exit For limits this to one box
    ''' per tick.
    ''' </summary>
    Private Sub AnswerMessageBox(sender As Object, e As EventArgs)
        For Each box As Form In Application.OpenForms
            If Not TypeOf box Is Form1 Then
                shown.Add(box.Text)
                box.DialogResult = answer
                Exit For
            End If
        Next
    End Sub

    Private Shared Function Mark(book As String, text As String) As String
        Return "<bookmark><position><uri>file:///C:/Books/" & book & "/ncc.html#p</uri></position><note><text>" & text & "</text></note></bookmark>" & vbLf
    End Function

    ''' <summary>
    ''' GetFullPath resolves the relative name against drive before the folders are made. Text is
    ''' written as UTF-8 without a byte order mark unless another encoding is passed.
    ''' </summary>
    Private Shared Sub WriteText(name As String, text As String, Optional encoding As Encoding = Nothing)
        Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(name)))
        File.WriteAllText(name, text, If(encoding, New UTF8Encoding(False)))
    End Sub

    Private Shared Sub WriteNccBook(book As String, title As String)
        WriteText("C:/Books/" & book & "/ncc.html", "<?xml version=""1.0"" encoding=""utf-8""?>" & vbLf & "<html><head><title>" & title & "</title></head></html>")
    End Sub

    ''' <summary>
    ''' Returns the exact text written, so a test can compare the file with it afterwards.
    ''' </summary>
    Private Shared Function WriteBmk(name As String, ParamArray marks() As String) As String
        Dim text As String = Header & String.Concat(marks) & "</bookmarkSet>" & vbLf
        WriteText(BmkFolder & "/" & name, text)
        Return text
    End Function

    Private Sub Start()
        form = New Form1
        form.Show()
        Application.DoEvents()
    End Sub

    Private Sub Pick(bmkName As String)
        ' Single throws unless exactly one row has bmkName in SubItems(2), so a missing or doubled
        ' file fails here.
        form.ListView1.Items.Cast(Of ListViewItem)().Single(Function(row) row.SubItems(2).Text = bmkName).Selected = True
        Application.DoEvents()
    End Sub

    Private Function Marks() As String()
        Return form.ListView2.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text).ToArray()
    End Function

    Private Sub Click(button As Button)
        button.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' One digit per button, in the fixed order shown. For example, "100001" means only Button全部選ぶ
    ''' and Button終了 are enabled.
    ''' </summary>
    Private Function Enabled() As String
        Return String.Concat(New Button() {form.Button全部選ぶ, form.Button取り消し, form.Button消す, form.Button元に戻す, form.Button保存, form.Button終了}.Select(Function(b) If(b.Enabled, "1", "0")))
    End Function

    ''' <summary>Three bookmarks of book b1 and one of a missing book in a.bmk, one of b2 in b.bmk.</summary>
    Private Function StartOnTwoBooks() As String
        WriteNccBook("b1", "本")
        WriteNccBook("b2", "本2")
        WriteBmk("b.bmk", Mark("b2", "他"))
        ' The bookmark of the missing book "gone" sits second in a.bmk but does not appear in
        ' ListView2, so Marks() gives three texts.
        Dim text As String = WriteBmk("a.bmk", Mark("b1", "一"), Mark("gone", "消"), Mark("b1", "二"), Mark("b1", "三"))
        Start()
        Pick("a.bmk")
        Return text
    End Function

    <Fact>
    Public Sub Start_ListsOneRowPerBmkFileWithBookTitles()
        ' The numeric character reference is expected to come out decoded in the title column.
        WriteNccBook("b1", "&#26085;本")
        ' b2 has no ncc.html, so its title has to come from dc:Title in a Shift_JIS opf file.
        WriteText("C:/Books/b2/x.opf", "<?xml version=""1.0"" encoding=""Shift_JIS""?>" & vbLf & "<package><dc:Title>銀河</dc:Title></package>", Encoding.GetEncoding("Shift_JIS"))
        WriteBmk("a.bmk", Mark("b1", "一"), Mark("b1", "二"))
        WriteBmk("b.bmk", Mark("b2", "一"))
        ' c.bmk points only at a missing book, and the expected rows leave it out.
        WriteBmk("c.bmk", Mark("gone", "一"))

        Start()

        Dim rows = form.ListView1.Items.Cast(Of ListViewItem)().Select(Function(row) row.Text & "|" & row.SubItems(1).Text & "|" & row.SubItems(2).Text).OrderBy(Function(row) row).ToArray()
        Assert.Equal({"日本|C:\Books\b1|a.bmk", "銀河|C:\Books\b2|b.bmk"}, rows)
        Assert.Empty(shown)
        ' With no file picked, only Button終了 is enabled.
        Assert.Equal("000001", Enabled())
    End Sub

    <Theory>
    <InlineData("7", True)>
    <InlineData("7", False)>
    <InlineData("XP", False)>
    Public Sub Start_WithNoBmkFiles_SaysSoAndClosesWithoutException(windows As String, folderExists As Boolean)
        ' Covers both reported systems, and for Windows 7 both a present and an absent bmk folder.
        ' Each case expects one message, after which the form has closed itself.
        Environment.SetEnvironmentVariable("AMIS_WINDOWS", windows)
        If folderExists Then Directory.CreateDirectory(BmkFolder)

        Start()

        Assert.Equal({"ブックマークの作られているタイトルはありません"}, shown)
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub StartOnXp_UsesPerUserFolderWhenAllUsersIsMissing()
        Environment.SetEnvironmentVariable("AMIS_WINDOWS", "XP")
        ' As on Windows, My.User.Name is then host\user, which is not the folder's name.
        Threading.Thread.CurrentPrincipal = New Security.Principal.WindowsPrincipal(Security.Principal.WindowsIdentity.GetCurrent())
        ' The bookmark exists only in this per-user folder, named with Environment.UserName, and
        ' the form is still expected to find it.
        Dim userFolder As String = "C:/Documents and Settings/" & Environment.UserName & "/Application Data/AMIS/settings/bmk"
        WriteNccBook("b1", "本")
        WriteText(userFolder & "/a.bmk", Header & Mark("b1", "一") & "</bookmarkSet>")

        Start()

        Assert.Equal("本", form.ListView1.Items.Cast(Of ListViewItem)().Single().Text)
    End Sub

    <Fact>
    Public Sub PickingABook_ShowsItsBookmarksAndTitle()
        WriteNccBook("b1", "本")
        WriteNccBook("b2", "本2")
        WriteBmk("a.bmk", Mark("b1", "&#12354;い"), Mark("b1", "う"))
        WriteBmk("b.bmk", Mark("b2", "他"))
        Start()

        Pick("a.bmk")

        ' Character references in notes are decoded too.
        Assert.Equal({"あい", "う"}, Marks())
        Assert.Equal("本", form.TextBoxタイトル.Text)
        Assert.Equal("100001", Enabled())
    End Sub

    <Fact>
    Public Sub SelectAllAndClear_CheckAndUncheckEveryBookmark()
        StartOnTwoBooks()

        ' Checking one bookmark enables Button全部選ぶ, Button取り消し and Button消す.
        form.ListView2.Items(1).Checked = True
        Assert.Equal("111001", Enabled())
        Click(form.Button全部選ぶ)
        Assert.All(form.ListView2.Items.Cast(Of ListViewItem)(), Sub(item) Assert.True(item.Checked))
        Assert.Equal("011001", Enabled())
        Click(form.Button取り消し)
        Assert.All(form.ListView2.Items.Cast(Of ListViewItem)(), Sub(item) Assert.False(item.Checked))
        Assert.Equal("100001", Enabled())
    End Sub

    <Fact>
    Public Sub Delete_TakesCheckedBookmarksOffOnlyWhenConfirmed()
        StartOnTwoBooks()
        form.ListView2.Items(0).Checked = True
        form.ListView2.Items(2).Checked = True

        ' Cancel leaves all three bookmarks. OK then removes the first and third, leaving 二, and
        ' each confirmation's caption is recorded.
        answer = DialogResult.Cancel
        Click(form.Button消す)
        Assert.Equal({"一", "二", "三"}, Marks())

        answer = DialogResult.OK
        Click(form.Button消す)
        Assert.Equal({"二"}, Marks())
        Assert.Equal({"ブックマークの削除", "ブックマークの削除"}, shown)
        ' After a confirmed deletion, Button元に戻す and Button保存 turn on, Button消す and Button終了 turn
        ' off, and ListView1 is disabled.
        Assert.Equal("100110", Enabled())
        Assert.False(form.ListView1.Enabled)
    End Sub

    <Fact>
    Public Sub Undo_BringsBackUnsavedDeletionsOnly()
        StartOnTwoBooks()
        form.ListView2.Items(0).Checked = True
        Click(form.Button消す)
        Click(form.Button保存)
        form.ListView2.Items(0).Checked = True
        ' 一 was removed and saved, while 二 is removed but not saved; undo is expected to restore
        ' only 二.
        Click(form.Button消す)
        Assert.Equal({"三"}, Marks())

        Click(form.Button元に戻す)

        Assert.Equal({"二", "三"}, Marks())
        Assert.Equal("100001", Enabled())
    End Sub

    <Fact>
    Public Sub Save_RewritesThePickedFileWithoutByteOrderMark()
        StartOnTwoBooks()
        ' Kept to show that saving rewrites only the picked file.
        Dim other As Byte() = File.ReadAllBytes(BmkFolder & "/b.bmk")
        form.ListView2.Items(1).Checked = True
        Click(form.Button消す)

        Click(form.Button保存)

        ' The missing book's bookmark comes first, before the kept b1 ones. Unlike WriteBmk's
        ' output, nothing follows "</bookmarkSet>".
        Dim expected As String = Header & Mark("gone", "消") & Mark("b1", "一") & Mark("b1", "三") & "</bookmarkSet>"
        Assert.Equal(New UTF8Encoding(False).GetBytes(expected), File.ReadAllBytes(BmkFolder & "/a.bmk"))
        Assert.Equal(other, File.ReadAllBytes(BmkFolder & "/b.bmk"))
        Assert.Equal({"ブックマークの削除", "ブックマーク変更の保存"}, shown)
        Assert.Equal({"一", "三"}, Marks())
    End Sub

    <Fact>
    Public Sub Save_WithNothingPending_WritesNothing()
        Dim text As String = StartOnTwoBooks()
        ' Forced on, since with nothing deleted the button is off.
        form.Button保存.Enabled = True

        Click(form.Button保存)

        Assert.Equal({"ブックマークのデータは変更されていません。"}, shown)
        Assert.Equal(text, File.ReadAllText(BmkFolder & "/a.bmk"))
    End Sub

    <Fact>
    Public Sub Save_WhenTheWriteFails_DropsPendingDeletions()
        StartOnTwoBooks()
        form.ListView2.Items(0).Checked = True
        Click(form.Button消す)
        File.Delete(BmkFolder & "/a.bmk")
        ' A folder under the file's name makes the write fail.
        Directory.CreateDirectory(BmkFolder & "/a.bmk")

        Click(form.Button保存)

        Assert.Equal("ブックマーク変更の保存に失敗しました！！", shown.Last())
        ' After the failure, all three bookmarks are shown again and the buttons return to their
        ' state after picking.
        Assert.Equal({"一", "二", "三"}, Marks())
        Assert.Equal("100001", Enabled())
    End Sub

    <Fact>
    Public Sub Exit_ClosesTheWindow()
        StartOnTwoBooks()

        Click(form.Button終了)

        Assert.True(form.IsDisposed)
    End Sub
End Class
