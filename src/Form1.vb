''' <summary>
''' Lists the bookmark files that the AMIS player keeps in its settings\bmk folder and lets the user
''' delete single bookmarks from one file at a time. At load, each .bmk file is split into a header
''' and one raw chunk per bookmark. Chunks whose book folder yields a title go into BookMarkData;
''' the rest stay in the header, so they survive a save. Picking a row in ListView1 records the file
''' name and row index that the delete, save and undo handlers rely on later. Deleting only flags
''' entries; saving rewrites the selected file from its header plus its unflagged chunks, and undo
''' clears flags not yet saved.
''' </summary>
Public Class Form1
    '定数定義
    Private Const intMaxBmkNumber As Integer = 49
    '構造体
    'ブックマークデータ
    Private Structure BookMark構造体
        Dim bmkTitle As String          'ブックマークのタイトル
        Dim bmkText As String           'ブックマークのテキスト
        ''' <summary>
        ''' Raw text of one bookmark, from its opening tag up to the next bookmark tag, written back
        ''' unchanged when the file is saved.
        ''' </summary>
        Dim bmkData As String           'ブックマークのデータ
        Dim bmkFileName As String       'ブックマークのファイル名
        Dim bmkProjFolder As String     'プロジェクトのフォルダ名
        ''' <summary>
        ''' '0' means listed and kept, '1' means removed from the list but not yet saved, and '2'
        ''' means removed and already written out; only '0' entries are displayed or saved.
        ''' </summary>
        Dim bmkDeleteFlag As Char       'ブックマーク削除フラグ
    End Structure
    Private BookMarkData(intMaxBmkNumber) As BookMark構造体
    'ブックマークファイル
    Private Structure BMKFile構造体
        Dim BmkFileName As String      'ブックマークのファイル名
        Dim BmkData0 As String         '１つ目のブックマークのデータ手前まで
    End Structure
    ''' <summary>
    ''' One entry per .bmk file in the order GetFiles returned them, matched to bookmarks by file
    ''' name.
    ''' </summary>
    Private BmkFileData() As BMKFile構造体
    '変数定義
    Private strBookmarkFolder As String     'ブックマークのあるフォルダ名
    ''' <summary>
    ''' Set from the row chosen in ListView1; it names the only file that Button保存 rewrites.
    ''' </summary>
    Private strBmkFileName As String        'ブックマークファイル名
    Private intBmkFileNumber As Integer     'ブックマークファイル数
    ''' <summary>
    ''' Index of the selected row in ListView1, used by undo and by a failed save to rebuild the
    ''' bookmark list.
    ''' </summary>
    Private intTitleNumber As Integer       'ブックマークを作ってあるタイトル数
    Private intBookMarkNumber As Integer    'ブックマーク数
    ''' <summary>
    ''' Scratch holder for the chunk currently being cut out of a file.
    ''' </summary>
    Private strBmkData As String
    ''' <summary>
    ''' Both forms are searched so that a bookmark tag with attributes and one without are each
    ''' found as the start of a bookmark.
    ''' </summary>
    Private arrayTag() As String = {"<bookmark>", "<bookmark "}
    ''' <summary>
    ''' True while there are no unsaved deletions; Button消す sets it False, and a successful save, a
    ''' failed save or undo set it back to True.
    ''' </summary>
    Private flag変更保存 As Boolean = True

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim intN2 As Integer        'ブックマーク番号
        Dim itm As ListViewItem     'ListViewのアイテム
        Dim n As Integer            'Daisyタイトルの番号
        '変数定義
        Dim OSVerInfo As String = My.Computer.Info.OSFullName   'OSバージョン
        Dim UserName As String = Environment.UserName           'User名
        Text = "AMIS_Bookmark_Remover " & My.Application.Info.Version.ToString.Substring(0, 5) & " -- AMISのブックマーク削除"
        'AMISのフォルダーを開き、データの入ったファイルを探す。
        Dim WindowsTitle As String = OSVerInfo.Substring(18, 1)
        'Windows7では、Microsoft Windows 7 Enterprise とか Windows XP Professional なので１８番目の１文字を取り出す
        Select Case WindowsTitle
            ' For XP the all-users folder is tried first, and the current user's profile is used
            ' only when that folder doesn't exist.
            Case "X"
                'Windows XPの場合、全体設定：C:\Documents and Settings\All Users\Application Data\AMIS\settings\bmk
                strBookmarkFolder = "C:\Documents and Settings\All Users\Application Data\AMIS\settings\bmk"
                If Not My.Computer.FileSystem.DirectoryExists(strBookmarkFolder) Then
                    'Windows XPの場合、個人設定：C:\Documents and Settings\ユーザ名\Application Data\AMIS\settings\bmk"
                    strBookmarkFolder = "C:\Documents and Settings\" & UserName & "\Application Data\AMIS\settings\bmk"
                End If
            Case "V"
                'Windows Vistaの場合、全体設定：C:\ProgramData\AMIS\settings\bmk
                'Windows Vistaの場合、個人設定：C:\Users\ユーザー名\AppData\Roaming\AMIS\settings\bmk
                '  または、                   C:\Users\ユーザー名\Application Data\AMIS\settings\bmk
                strBookmarkFolder = "C:\ProgramData\AMIS\settings\bmk"
            ' Any other letter, including the one for Windows 7, falls back to the same all-users
            ' ProgramData folder as Vista.
            Case Else
                'その他“7"の場合、 全体設定：C:\ProgramData\AMIS\settings\bmk
                'その他“7"の場合、個人設定：C:\Users\ユーザー名\AppData\Roaming\AMIS\settings\bmk
                '  または、                C:\Users\ユーザー名\Application Data\AMIS\settings\bmk
                strBookmarkFolder = "C:\ProgramData\AMIS\settings\bmk"
        End Select
        'ブックマークのデータファイルを解析
        subブックマークチェック(intBookMarkNumber)
        '取得できたブックマーク数: intBookMarkNumber
        ' ブックマークがあった場合
        If intBookMarkNumber > 0 Then
            ' ListView1 gets one row per bookmark file, not per bookmark: a file is added when its
            ' first usable bookmark is met, so the title and folder shown are that bookmark's, and
            ' column 2 holds the file name the other handlers look up.
            For intN2 = 0 To intBookMarkNumber - 1
                'ブックマークに登録されたタイトルがListView1に存在しない場合に追加
                For n = 0 To ListView1.Items.Count - 1
                    If BookMarkData(intN2).bmkFileName = ListView1.Items(n).SubItems(2).Text Then Exit For
                Next n
                '新しいタイトルの場合、追加
                If n >= ListView1.Items.Count Then '新しいタイトルの場合
                    'タイトル名は bmkTitle に入れてある。
                    itm = ListView1.Items.Add(BookMarkData(intN2).bmkTitle) '      新しいタイトルを追記
                    '保存フォルダーは bmkProjFolder に入れてある。
                    itm.SubItems.Add(BookMarkData(intN2).bmkProjFolder)
                    'ブックマークデータファイルは bmkFileName に入れてある。
                    itm.SubItems.Add(BookMarkData(intN2).bmkFileName)
                End If
            Next intN2
        Else
            ' The form is shown first so the message appears over it, then Close ends the program
            ' when no usable bookmark was found.
            Show()
            MessageBox.Show("ブックマークの作られているタイトルはありません。" & Environment.NewLine & "「ＯＫ」をクリックするとプログラムは終了します。", "ブックマークの作られているタイトルはありません", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
        End If
        '各ボタンの制御
        ListView1.Enabled = True
        ' Until a title is picked, only the title list and the exit button are usable.
        Button全部選ぶ.Enabled = False
        Button取り消し.Enabled = False
        Button消す.Enabled = False
        Button元に戻す.Enabled = False
        Button保存.Enabled = False
        Button終了.Enabled = True
    End Sub
    ''' <summary>
    ''' Parses every .bmk file into BmkFileData and BookMarkData and returns the number of usable
    ''' bookmarks through intCount, which Form1_Load passes in as intBookMarkNumber. If the folder
    ''' doesn't exist, the count stays 0 and both arrays are left as they were.
    ''' </summary>
    Private Sub subブックマークチェック(ByRef intCount As Integer)
        Dim intPosition As Integer
        Dim FileCount As Integer
        Dim file_Entry As IO.FileInfo
        Dim strProjFolder As String
        Dim strBookmarkText As String
        Dim strTitle As String
        Dim strReadText As String
        strProjFolder = ""
        strBookmarkText = ""
        strTitle = ""
        FileCount = 0
        intCount = 0
        If Not My.Computer.FileSystem.DirectoryExists(strBookmarkFolder) Then Exit Sub
        Dim dirc As IO.DirectoryInfo = My.Computer.FileSystem.GetDirectoryInfo(strBookmarkFolder)
        Dim fileC() As IO.FileInfo = dirc.GetFiles("*.bmk")

        'ブックマークファイルの件数を数える
        If fileC.Count >= 0 Then
            ' With no .bmk files, ReDim to -1 leaves an empty array and the For Each body never
            ' runs.
            intBmkFileNumber = fileC.Count
            ReDim BmkFileData(intBmkFileNumber - 1)
            'ブックマークファイルを開いて
            For Each file_Entry In fileC
                'ブックマークファイル名を取り出す
                BmkFileData(FileCount).BmkFileName = file_Entry.Name
                'ファイル全体を読み込み
                strReadText = My.Computer.FileSystem.ReadAllText(file_Entry.FullName, System.Text.Encoding.UTF8)
                'テキストから終了タグ"</bookmarkSet>"を削除する→strReadText
                intPosition = strReadText.IndexOf("</bookmarkSet>")
                ' Everything from the closing tag on is dropped here, and saving appends
                ' "</bookmarkSet>" again.
                strReadText = strReadText.Substring(0, intPosition)
                'ブックマークの開始まで取り出す。
                intPosition = MultiIndex(strReadText, arrayTag)
                If intPosition >= 0 Then
                    ' Everything before the first bookmark tag is kept as the header, and a chunk
                    ' whose book is not found is added to it below. Saving writes the header, then
                    ' the kept chunks unchanged, then "</bookmarkSet>", so chunks must stay exactly
                    ' as read.
                    BmkFileData(FileCount).BmkData0 = strReadText.Substring(0, intPosition)
                    strReadText = strReadText.Substring(intPosition)
                    'ブックマークを１個づつ取り出して、ブックマークリスト作成
                    Do
                        ' The search starts at 1 so the tag at position 0 of the remaining text is
                        ' skipped; for "<bookmark>A<bookmark>B" the first chunk is "<bookmark>A"
                        ' and "<bookmark>B" is left for the next pass.
                        intPosition = MultiIndex(strReadText, arrayTag, 1)
                        If intPosition >= 0 Then
                            strBmkData = strReadText.Substring(0, intPosition)
                            strReadText = strReadText.Substring(intPosition)
                        Else
                            strBmkData = strReadText
                            strReadText = ""
                        End If
                        'Daisyのタイトルとフォルダを読み込む。
                        Dim blnFlag As Boolean
                        ' blnFlag comes back False when no book title could be read for this
                        ' chunk, and the chunk is then kept in the header instead.
                        subGetTitleAndFolder(strBmkData, file_Entry.Name, strTitle, strBookmarkText, strProjFolder, blnFlag)
                        '読み込みチェックＯＫならブックマークデータにセット
                        If blnFlag Then
                            ' Indexes 0 to 49 fit the initial array; at intCount = 50 it is
                            ' resized to 51 elements, at 51 to 52, and so on.
                            If intCount > intMaxBmkNumber Then
                                ReDim Preserve BookMarkData(intCount) '値を保存しつつ、配列のサイズを（intCount+1）要素に変更
                            End If
                            BookMarkData(intCount).bmkData = strBmkData
                            BookMarkData(intCount).bmkText = strBookmarkText
                            BookMarkData(intCount).bmkTitle = strTitle
                            BookMarkData(intCount).bmkFileName = file_Entry.Name
                            BookMarkData(intCount).bmkProjFolder = strProjFolder
                            BookMarkData(intCount).bmkDeleteFlag = "0"c
                            intCount = intCount + 1
                        Else
                            BmkFileData(FileCount).BmkData0 = BmkFileData(FileCount).BmkData0 & strBmkData
                        End If
                        ' intPosition is negative only when no further tag was found, so the loop
                        ' ends after the last chunk.
                        Select Case intPosition
                            Case Is < 0
                                Exit Do
                        End Select
                    Loop Until intPosition < 0
                Else
                    ' With no bookmark tag at all, the whole text before the closing tag becomes
                    ' the header and nothing from this file is listed.
                    BmkFileData(FileCount).BmkData0 = strReadText
                End If
                FileCount = FileCount + 1
            Next file_Entry
        End If
    End Sub
    Private Sub subGetTitleAndFolder(ByVal strBmkData As String, ByVal strFileName As String, _
        ByRef strTitle As String, ByRef strBookMark As String, ByRef strFolder As String, _
        ByRef flag As Boolean)
        Dim value As Integer
        Dim value2 As Integer
        Dim arrayQuote() As String = {"""", "'"}
        Dim arrayTitleTag() As String = {"<dc:title>", "<dc:Title>"}
        Dim arrayTitleEndTag() As String = {"</dc:title>", "</dc:Title>"}

        Dim file_Entry As IO.FileInfo
        Dim opfFi() As IO.FileInfo

        Dim tr As System.IO.StreamReader
        Dim strCode As String
        Dim strText_j As String                     ' テキストファイルの文字列
        flag = True
        Try
            value = strBmkData.IndexOf("file:///")
            value2 = strBmkData.IndexOf("#", value + 8)
            strFolder = strBmkData.Substring(value + 8, value2 - value - 8)
            value = strFolder.LastIndexOf("/")
            strFolder = strFolder.Substring(0, value)
            strFolder = strFolder.Replace("/", "\")

            If My.Computer.FileSystem.DirectoryExists(strFolder) Then
                'フォルダがあった場合、Daisyのタイトルを拾う
                If My.Computer.FileSystem.FileExists(strFolder & "\ncc.html") Then
                    '最初に ncc.htmlを探し、読み込む
                    Try
                        ' Only the first line is read here to find the declared encoding; the
                        ' whole file is then read again with that encoding.
                        tr = New System.IO.StreamReader(strFolder & "\ncc.html")
                        strText_j = tr.ReadLine
                        tr.Close()
                        'エンコード方式の取得
                        value = strText_j.IndexOf("encoding=")
                        ' value + 10 skips "encoding=" and its opening quote, and MultiIndex finds
                        ' whichever quote comes first after it, so encoding="utf-8" and
                        ' encoding='utf-8' both give utf-8.
                        value2 = MultiIndex(strText_j, arrayQuote, value + 10)
                        strCode = strText_j.Substring(value + 10, value2 - value - 10)

                        'ファイル全体を読み込み
                        strText_j = My.Computer.FileSystem.ReadAllText(strFolder & "\ncc.html", System.Text.Encoding.GetEncoding(strCode))
                        'タイトル項目を求める
                        value = strText_j.IndexOf("<title>")
                        'タイトルを求める
                        value2 = strText_j.IndexOf("</title>", value + 7)
                        ' The + 7 is the length of "<title>", so the title is the text between the
                        ' two tags.
                        strTitle = strText_j.Substring(value + 7, value2 - value - 7)
                        strTitle = func数値文字参照復元(strTitle)
                    Catch errorMessage As Exception
                        ' A broken ncc.html marks the bookmark as unreadable before the program is
                        ' closed.
                        flag = False
                        MessageBox.Show("プロジェクトのncc.htmlファイルにエラーがあります！！プログラムを終了します。" & Environment.NewLine + Environment.NewLine & "プロジェクト・フォルダ名：" & strFolder,
                                        "プロジェクトのncc.htmlファイルにエラーがあります！！", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Close()
                    End Try
                Else
                    'ncc.htmlがなかった場合、xdt_Non_I.opfを拾い読み込む
                    Dim di As IO.DirectoryInfo = My.Computer.FileSystem.GetDirectoryInfo(strFolder)
                    ' Only the first .opf file found is read; with none, the bookmark counts as
                    ' unreadable.
                    opfFi = di.GetFiles("*.opf")
                    If opfFi.Count <= 0 Then
                        flag = False
                    Else
                        Try
                            '最初のファイルを取り出す
                            file_Entry = opfFi(0)
                            tr = New System.IO.StreamReader(file_Entry.FullName)
                            '１行目を読み込み
                            strText_j = tr.ReadLine
                            tr.Close()

                            'エンコード方式の取得
                            value = strText_j.IndexOf("encoding=")
                            value2 = MultiIndex(strText_j, arrayQuote, value + 10)
                            strCode = strText_j.Substring(value + 10, value2 - value - 10)

                            'ファイル全体を読み込み
                            strText_j = My.Computer.FileSystem.ReadAllText(file_Entry.FullName, System.Text.Encoding.GetEncoding(strCode))
                            'タイトル項目を求める
                            value = MultiIndex(strText_j, arrayTitleTag)
                            'タイトルを求める
                            value2 = MultiIndex(strText_j, arrayTitleEndTag, value + 7)
                            ' 10 is the length of "<dc:title>", and both spellings in arrayTitleTag have
                            ' this length. The closing tag is searched from value + 7, which still
                            ' lies before it.
                            strTitle = strText_j.Substring(value + 10, value2 - value - 10)
                            strTitle = func数値文字参照復元(strTitle)
                        Catch errorMessage As Exception
                            flag = False
                            MessageBox.Show("プロジェクトのopfファイルにエラーがあります！！プログラムを終了します。" & Environment.NewLine + Environment.NewLine & "プロジェクト・フォルダ名：" & strFolder,
                                            "プロジェクトのopfファイルにエラーがあります！！", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Close()
                        End Try
                    End If
                End If
            Else
                'フォルダがない場合、つまり f:\xdt();などの場合は
                flag = False
            End If
            'ブックマークテキストを取り出す
            value = strBmkData.IndexOf("<text")
            ' The bookmark's text is what lies between the ">" that ends the <text ...> tag and
            ' the next "<"; this runs even when flag is already False.
            value = strBmkData.IndexOf(">", value)
            value2 = strBmkData.IndexOf("<", value)
            strBookMark = strBmkData.Substring(value + 1, value2 - value - 1)
            ' Numeric character references in the text are turned back into characters for
            ' display.
            strBookMark = func数値文字参照復元(strBookMark)

        Catch errorMessage As Exception
            flag = False
            MessageBox.Show("ブックマークデータのフォーマットにエラーがあります！！プログラムを終了します。" & Environment.NewLine & Environment.NewLine & "ブックマークのファイル名：" & strFileName,
                            "ブックマークデータのフォーマットにエラーがあります！！", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
        End Try
    End Sub

    ''' <summary>
    ''' SelectedIndexChanged also fires when a selection is cleared, and the count check skips that
    ''' case.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        'タイトルが選択されたとき
        Dim strBmkTitle As String = ""
        'リストに何かある場合
        If ListView1.SelectedItems.Count <= 0 Then Exit Sub
        ' The previous title's bookmarks are cleared before the selected file's are listed.
        ListView2.Items.Clear()
        '選択されたアイテムの番号は ListView1.SelectedItems(0).Index
        intTitleNumber = ListView1.SelectedItems(0).Index
        'ブックマークデータのファイル名を取り出す
        strBmkFileName = ListView1.Items(intTitleNumber).SubItems(2).Text
        'ブックマークデータの表示
        subブックマークデータ表示(intTitleNumber)

        ' A freshly listed title has nothing checked, so select-all is offered and undo and save
        ' are not; Button消す keeps its current state.
        ListView1.Enabled = True
        Button全部選ぶ.Enabled = True
        Button取り消し.Enabled = False
        Button元に戻す.Enabled = False
        Button保存.Enabled = False
    End Sub

    Private Sub Button全部選ぶ_Click(sender As Object, e As EventArgs) Handles Button全部選ぶ.Click
        'ListView2のチェックボックスをすべてチェックする
        Dim itm As System.Windows.Forms.ListViewItem
        ' Each change of Checked raises ListView2_ItemChecked, which also sets the buttons; the
        ' lines after the loop fix the final state explicitly.
        For Each itm In ListView2.Items
            itm.Checked = True
        Next
        Button全部選ぶ.Enabled = False
        Button取り消し.Enabled = True
        Button消す.Enabled = True
        Button消す.Focus()
    End Sub

    Private Sub Button取り消し_Click(sender As Object, e As EventArgs) Handles Button取り消し.Click
        'ListView2のチェックボックスをすべてOFFにする
        Dim itm As System.Windows.Forms.ListViewItem
        For Each itm In ListView2.Items
            itm.Checked = False
        Next
        Button全部選ぶ.Enabled = True
        Button取り消し.Enabled = False
        Button消す.Enabled = False
        Button全部選ぶ.Focus()
    End Sub

    ''' <summary>
    ''' After confirmation, marks each checked bookmark '1' and removes it from ListView2; the file
    ''' itself is not touched until Button保存.
    ''' </summary>
    Private Sub Button消す_Click(sender As Object, e As EventArgs) Handles Button消す.Click
        Dim N1 As Integer   'チェックボックスのカウント用
        Dim N2 As Integer   'チェックされていたものの数
        Dim N3 As Integer   'bookmarkの番号
        N2 = 0
        '削除する件数を取り出す
        If ListView2.Items.Count = 0 Then
            MessageBox.Show("Ｄａｉｓｙ図書のタイトルを選択してください。", "図書のタイトルを選択してください", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        For N1 = 0 To ListView2.Items.Count - 1
            If ListView2.Items(N1).Checked Then
                N2 = N2 + 1
            End If
        Next
        '削除する件数が１件以上ある場合
        If N2 > 0 Then
            If MessageBox.Show(N2.ToString & "件のブックマークを削除します。" & Environment.NewLine & "削除してよいですか？", "ブックマークの削除", MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then
                Exit Sub
            End If
            'リストで選択されていた場合、あらかじめn3にBookMarkDataの番号を保存しておき
            'データを消す。
            For N1 = ListView2.Items.Count - 1 To 0 Step -1
                If ListView2.Items(N1).Checked Then
                    '削除するブックマークの指定に登録番号が使われている。
                    N3 = Integer.Parse(ListView2.Items(N1).SubItems(1).Text)
                    BookMarkData(N3).bmkDeleteFlag = "1"c
                    ListView2.Items(N1).Remove()
                End If
            Next
            '削除後保存していない場合　False
            flag変更保存 = False
        Else
            MessageBox.Show("ブックマークの削除が１件も指定されていません！", "削除指定は０件", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        'ボタンの制御
        ListView1.Enabled = False
        Button全部選ぶ.Enabled = True
        Button取り消し.Enabled = False
        Button消す.Enabled = False
        Button元に戻す.Enabled = True
        Button保存.Enabled = True
        Button終了.Enabled = False
        Button保存.Focus()
    End Sub

    ''' <summary>
    ''' Rewrites the selected .bmk file as its header, then each live ('0') chunk of that file in
    ''' BookMarkData order, then "&lt;/bookmarkSet&gt;". If writing fails, pending deletions are
    ''' undone and the list is rebuilt.
    ''' </summary>
    Private Sub Button保存_Click(sender As Object, e As EventArgs) Handles Button保存.Click
        Dim n1 As Integer           'ブックマークデータのカウンタ
        Dim n2 As Integer           'ブックマークファイルのカウンタ
        Dim file_Data As String = "" 'ブックマークファイルデータ

        If flag変更保存 Then                                        ' 開き直し時は変更なし
            MessageBox.Show("ブックマークのデータは変更されていません。", "ブックマークのデータは変更されていません。", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Try
                ' After Exit For, n2 stays at the matching entry and is used in the next loop.
                For n2 = 0 To intBmkFileNumber - 1                      ' このファイル名はシーケンシャル検索する
                    If BmkFileData(n2).BmkFileName = strBmkFileName Then
                        file_Data = BmkFileData(n2).BmkData0
                        Exit For
                    End If
                Next

                For n1 = 0 To intBookMarkNumber - 1
                    ' Entries flagged '1' or '2' are both left out, so bookmarks deleted and saved
                    ' earlier stay gone.
                    If BookMarkData(n1).bmkFileName = BmkFileData(n2).BmkFileName And BookMarkData(n1).bmkDeleteFlag = "0" Then
                        file_Data = file_Data & BookMarkData(n1).bmkData
                    End If
                Next n1
                file_Data = file_Data & "</bookmarkSet>"
                'BOMが入るとAMISに読み込まれないB６０６を引き起こすので、BOMなしのUTF-8で書く
                My.Computer.FileSystem.WriteAllText(strBookmarkFolder & "\" & strBmkFileName, file_Data, False, New System.Text.UTF8Encoding(False))

                flag変更保存 = True
                MessageBox.Show("ブックマークの変更を保存しました。", "ブックマーク変更の保存", MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' Turning '1' into '2' keeps undo from bringing back bookmarks that are no longer
                ' in the file.
                For n1 = 0 To intBookMarkNumber - 1
                    If BookMarkData(n1).bmkFileName = strBmkFileName Then
                        Select Case BookMarkData(n1).bmkDeleteFlag
                            Case "0"c
                                file_Data = file_Data & BookMarkData(n1).bmkData
                            Case "1"c
                                BookMarkData(n1).bmkDeleteFlag = "2"c
                        End Select
                    End If
                Next

            Catch errorMessage As Exception
                MessageBox.Show("ブックマーク変更の保存に失敗しました！！" & Environment.NewLine &
                                "ブックマークファイルは他のアプリケーションで使用中のようです。" & Environment.NewLine &
                                "ブックマーク変更を破棄して続行します。", "ブックマーク変更の保存に失敗しました！！", MessageBoxButtons.OK, MessageBoxIcon.Error)

                ' On failure every pending '1' goes back to '0' and the list is rebuilt, so what
                ' is shown matches the file again.
                For n1 = 0 To intBookMarkNumber - 1
                    If BookMarkData(n1).bmkDeleteFlag = "1" Then
                        BookMarkData(n1).bmkDeleteFlag = "0"c
                    End If
                Next

                ListView1.Items(intTitleNumber).Selected = True
                flag変更保存 = True
                '図書一覧のデータ表示
                ListView2.Items.Clear()
                subブックマークデータ表示(intTitleNumber)
            End Try
        End If

        'ボタンの制御
        ListView1.Enabled = True
        Button全部選ぶ.Enabled = True
        Button取り消し.Enabled = False
        Button消す.Enabled = False
        Button元に戻す.Enabled = False
        Button保存.Enabled = False
        Button終了.Enabled = True
        Button終了.Focus()
    End Sub
    ''' <summary>
    ''' Puts entries flagged '1' back to '0' and lists them again; entries already saved as '2' stay
    ''' deleted.
    ''' </summary>
    Private Sub Button元に戻す_Click(sender As Object, e As EventArgs) Handles Button元に戻す.Click
        Dim N1 As Integer
        If flag変更保存 Then
            MessageBox.Show("保存されていないブックマークデータはありません。", "ブックマークのデータは変更されていません。", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            For N1 = 0 To intBookMarkNumber - 1
                If BookMarkData(N1).bmkDeleteFlag = "1" Then
                    BookMarkData(N1).bmkDeleteFlag = "0"c
                End If
            Next
            ListView2.Items.Clear()
            subブックマークデータ表示(intTitleNumber)
            flag変更保存 = True
        End If
        'ボタンの制御
        ListView1.Enabled = True
        Button全部選ぶ.Enabled = True
        Button取り消し.Enabled = False
        Button消す.Enabled = False
        Button元に戻す.Enabled = False
        Button保存.Enabled = False
        Button終了.Enabled = True
        Button全部選ぶ.Focus()

    End Sub

    Private Sub Button終了_Click(sender As Object, e As EventArgs) Handles Button終了.Click
        '終了
        Close()
    End Sub

    ''' <summary>
    ''' Case 0 is tested first, so an empty list counts as nothing checked; Case
    ''' ListView2.Items.Count matches only when every item is checked. With 3 items and 2 checked,
    ''' Case Else enables all three buttons.
    ''' </summary>
    Private Sub ListView2_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles ListView2.ItemChecked
        Select Case ListView2.CheckedItems.Count
            Case 0
                Button全部選ぶ.Enabled = True
                Button取り消し.Enabled = False
                Button消す.Enabled = False
            Case ListView2.Items.Count
                Button全部選ぶ.Enabled = False
                Button取り消し.Enabled = True
                Button消す.Enabled = True
            Case Else
                Button全部選ぶ.Enabled = True
                Button取り消し.Enabled = True
                Button消す.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Fills ListView2 with the live bookmarks of the file in ListView1 row intNumber and stores
    ''' each one's BookMarkData index as subitem 1, which Button消す parses back.
    ''' </summary>
    Private Sub subブックマークデータ表示(ByVal intNumber As Integer)
        Dim intN1 As Integer 'カウンタ
        Dim itm As ListViewItem
        TextBoxタイトル.Text = ListView1.Items(intNumber).Text
        Dim strFN As String = ListView1.Items(intNumber).SubItems(2).Text
        For intN1 = 0 To intBookMarkNumber - 1
            If BookMarkData(intN1).bmkFileName = strFN And BookMarkData(intN1).bmkDeleteFlag = "0" Then
                'ブックマークテキストは bmkText に入れてある
                itm = ListView2.Items.Add(BookMarkData(intN1).bmkText)
                itm.SubItems.Add(intN1.ToString)
            End If
        Next intN1

    End Sub

    ''' <summary>
    ''' Replaces decimal numeric character references with their characters, so "x&amp;#65;y"
    ''' becomes "xAy". A reference that isn't decimal, such as "&amp;#x41;", fails TryParse and is
    ''' copied unchanged up to and including its ";".
    ''' </summary>
    Private Function func数値文字参照復元(ByVal strInText As String) As String
        Dim intStart As Integer
        Dim intCode As Integer
        Dim intEnd As Integer
        Dim strNumber As String
        Dim strResult As String = ""

        intStart = strInText.IndexOf("&#")
        While Not intStart < 0
            intEnd = strInText.IndexOf(";", intStart)
            strNumber = strInText.Substring(intStart + 2, intEnd - intStart - 2)
            If Integer.TryParse(strNumber, intCode) Then
                strResult = strResult & strInText.Substring(0, intStart) & ChrW(intCode)
            Else
                strResult = strResult & strInText.Substring(0, intEnd + 1)
            End If
            ' Work continues after the ";", so text already handled is never searched again.
            strInText = strInText.Substring(intEnd + 1)
            intStart = strInText.IndexOf("&#")
        End While
        strResult = strResult & strInText
        Return strResult
    End Function
    ''' <summary>
    ''' Returns the earliest position, at or after startindex, of any of the search strings, or -1
    ''' when none occurs.
    ''' </summary>
    Private Function MultiIndex(ByVal strText As String, ByVal strSearchText() As String, Optional startindex As Integer = 0) As Integer
        Dim intPosition As Integer
        Dim intFirst As Integer = -1
        For Each strSearch As String In strSearchText
            intPosition = strText.IndexOf(strSearch, startindex)
            Select Case intPosition
                ' A match at 0 can't be beaten, so the search stops there.
                Case 0
                    intFirst = 0
                    Exit For
                Case Is > 0
                    ' Cutting strText at the match means later strings can only be found before
                    ' it; for ab'cd" with the two quote marks, the double quote at 5 cuts the text
                    ' to ab'cd, then the apostrophe at 2 is returned.
                    intFirst = intPosition : strText = strText.Substring(0, intPosition)
            End Select
        Next
        Return intFirst
    End Function
End Class
