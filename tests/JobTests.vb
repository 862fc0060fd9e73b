Imports System.IO
Imports System.Reflection
Imports IME_Register

' Each test drives the program's own forms and classes, with the imm32 stand-in and a dictionary
' file of its own. No dialog is opened: 削除, インポート and テキスト出力 begin with one, so their
' tests call the classes that those handlers call, with the values that the handlers pass.
Public Class JobTests
    Implements IDisposable

    ReadOnly ime As New clsIme
    ReadOnly main As Form1
    ''' <summary>
    ''' GetTempFileName creates an empty file right away. Dispose deletes it after each test.
    ''' </summary>
    ReadOnly dictionary As String = Path.GetTempFileName()

    Public Sub New()
        ' The variable is set before Form1 is first shown, so it is already in place when
        ' Form1_Load runs ImmGetContext and builds the style list.
        Environment.SetEnvironmentVariable("IMM32_DICT", dictionary)
        ' This is the default instance. Dispose closes it, and the next access through My.Forms
        ' creates a fresh one, so each test starts with a newly loaded form.
        main = IME_Register.My.Forms.Form1
        main.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The forms are copied into a list first, because closing a form removes it from
        ' Application.OpenForms while the loop would still be walking it.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        File.Delete(dictionary)
    End Sub

    Function OpenList() As AllRegWord
        ' The list is opened the same way a user opens it, through Button2. The function then
        ' returns the default instance that the click handler showed.
        main.Button2.PerformClick()
        Return IME_Register.My.Forms.AllRegWord
    End Function

    Function Rows(ByVal list As AllRegWord) As String()
        ' Each row becomes reading, word and style name joined by bars, for example やま|山|名詞.
        Return list.LboxGrid1.Rows.Cast(Of DataGridViewRow).Select(Function(r) _
            String.Join("|", r.Cells("yomi").Value, r.Cells("goku").Value, r.Cells("hinshiName").Value)).ToArray()
    End Function

    Function StyleID(ByVal name As String) As Long
        ' The function's own name serves as the ByRef target, so the ID written by GetstyleID
        ' becomes the return value, and 0 comes back for an unknown name.
        ime.GetstyleID(main.hKL, StyleID, name)
    End Function

    Sub Register(ByVal yomi As String, ByVal word As String, ByVal style As String)
        ' Style names go through the same lookup as the main window, so 顔 and 名詞 resolve to the
        ' IME's real IDs.
        Assert.True(ime.regIme(main.hWnd, main.hIMC, main.hKL, yomi, word, StyleID(style)))
    End Sub

    ' A user's key press or click on the grid, which raise the events that AllRegWord handles.
    Sub Raise(ByVal list As AllRegWord, ByVal handler As String, ByVal e As EventArgs)
        ' Reflection calls DataGridView's protected On* method, which raises the event so that
        ' AllRegWord's handlers run as they would for real input.
        GetType(DataGridView).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(list.LboxGrid1, {e})
    End Sub

    Sub ClickRow(ByVal list As AllRegWord, ByVal row As Integer)
        ' Moving the current cell first matches a real click, which changes the current cell
        ' before CellClick. Column 1 is used so the tick column 0 is not the cell clicked.
        list.LboxGrid1.CurrentCell = list.LboxGrid1(1, row)
        Raise(list, "OnCellClick", New DataGridViewCellEventArgs(1, row))
    End Sub

    <Fact>
    Public Sub Start_OpensTheListModeless_AndCloseClosesIt()
        Assert.NotEqual(IntPtr.Zero, main.hWnd)
        Assert.NotEqual(IntPtr.Zero, main.hIMC)
        Assert.Contains("名詞", main.ComboBox1.Items.Cast(Of String))
        Dim list As AllRegWord = OpenList()
        Assert.True(list.Visible)
        ' Modal is False because Button2 uses Show, not ShowDialog.
        Assert.False(list.Modal)
        list.閉じるToolStripMenuItem.PerformClick()
        Assert.True(list.IsDisposed)
    End Sub

    <Fact>
    Public Sub Register_FromTheMainWindow_RefusesAnEmptyField()
        main.TextBox1.Text = "とうきょう"
        main.TextBox2.Text = "東京"
        main.ComboBox1.SelectedItem = "地名"
        ' The first click registers 東京. The second click has an empty word, so it is refused, and
        ' only the first word appears in the list.
        main.Button1.PerformClick()
        main.TextBox1.Text = "おおさか"
        main.TextBox2.Text = ""
        main.Button1.PerformClick()
        Assert.Equal("読みと語句を入力し、品詞を選択してください。", main.Label4.Text)
        Assert.Equal({"とうきょう|東京|地名"}, Rows(OpenList()))
    End Sub

    <Fact>
    Public Sub List_ShowsEveryWord_FaceAsFaceMark_AndF5CountsAgain()
        Dim list As AllRegWord = OpenList()
        ' The list opens before any word exists, so the two registrations only show up after F5
        ' re-reads them.
        Assert.Equal(0, list.DataCnt)
        list.すべて選択ToolStripMenuItem.PerformClick()
        Register("かお", "(^_^)", "顔")
        Register("やま", "山", "名詞")
        Raise(list, "OnKeyDown", New KeyEventArgs(Keys.F5))
        ' Pressing F5 twice checks that a refresh replaces the rows instead of appending them: two
        ' rows and DataCnt 2, not four.
        Raise(list, "OnKeyDown", New KeyEventArgs(Keys.F5))
        Assert.Equal({"かお|(^_^)|顔文字", "やま|山|名詞"}, Rows(list))
        Assert.Equal(2, list.DataCnt)
        Assert.False(list.LboxGrid1.Columns("hinshiID").Visible)
        ' The hidden hinshiID column holds the style ID as text, which Delete reads back with
        ' CLng.
        Assert.Equal(StyleID("顔").ToString(), list.LboxGrid1("hinshiID", 0).Value)
    End Sub

    <Fact>
    Public Sub Tick_AClickTogglesItsRowButNotAHeader_AndSelectAllTicksEveryRow()
        Register("かお", "(^_^)", "顔")
        Register("やま", "山", "名詞")
        Dim list As AllRegWord = OpenList()
        ClickRow(list, 1)
        Assert.Equal(True, list.LboxGrid1(0, 1).Value)
        ' Windows' grid raises CellClick with row -1 for a column header; Mono's grid raises none.
        GetType(AllRegWord).GetMethod("LboxGrid1_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(list, {list.LboxGrid1, New DataGridViewCellEventArgs(1, -1)})
        ' A header click carries row -1 and must leave row 1's tick unchanged.
        Assert.Equal(True, list.LboxGrid1(0, 1).Value)
        ClickRow(list, 1)
        Assert.Equal(False, list.LboxGrid1(0, 1).Value)
        list.すべて選択ToolStripMenuItem.PerformClick()
        Assert.Equal(True, list.LboxGrid1(0, 0).Value)
        Assert.Equal(True, list.LboxGrid1(0, 1).Value)
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheTickedWordWithItsHiddenStyleID()
        Register("かお", "(^_^)", "顔")
        Register("やま", "山", "名詞")
        Register("かわ", "川", "名詞")
        Dim list As AllRegWord = OpenList()
        Dim grid As lightbox.LboxGrid = list.LboxGrid1
        ' The delete uses row 0's values, including the hidden style ID, just as the delete
        ' handler does.
        Assert.True(ime.DelWord(main.hWnd, main.hIMC, main.hKL, CStr(grid("yomi", 0).Value),
                                CStr(grid("goku", 0).Value), CLng(grid("hinshiID", 0).Value)))
        ' Unregistering requires the matching style, so やま registered as 名詞 cannot be removed with
        ' the 顔 ID and stays in the list.
        Assert.False(ime.DelWord(main.hWnd, main.hIMC, main.hKL, "やま", "山", StyleID("顔")))
        Raise(list, "OnKeyDown", New KeyEventArgs(Keys.F5))
        Assert.Equal({"やま|山|名詞", "かわ|川|名詞"}, Rows(list))
    End Sub

    <Fact>
    Public Sub ImportAndExport_TheExportedFileReadsBackWithItsStyles()
        Dim text As String = "かお" & vbTab & "(^_^)" & vbTab & "顔文字" & vbNewLine
        Dim file As String = New clsIofile().WriteText(text, Path.GetTempPath())
        ' GetTempPath ends with a separator and GetDirectoryName does not, so one separator is
        ' appended before comparing.
        Assert.Equal(Path.GetTempPath(), Path.GetDirectoryName(file) & Path.DirectorySeparatorChar)
        Assert.Equal(text, New clsIofile().InputText(file))
        ' 顔文字 from an exported file must resolve to the same non-zero ID as 顔.
        Assert.Equal(StyleID("顔"), StyleID("顔文字"))
        Assert.NotEqual(0L, StyleID("顔"))
    End Sub

    <Fact>
    Public Sub Import_AnUnknownStyleAfterAKnownOneResolvesToZero()
        Dim hinsID As Long
        ime.GetstyleID(main.hKL, hinsID, "名詞")
        ' The second lookup starts from the ID left by 名詞 and must still end at 0.
        ime.GetstyleID(main.hKL, hinsID, "謎")
        Assert.Equal(0L, hinsID)
    End Sub

    <Fact>
    Public Sub RegisterMenu_ClosesTheList_AndFocusesTheReading()
        Dim list As AllRegWord = OpenList()
        ' The 登録 menu closes the list and puts focus on the reading box of the main window.
        list.登録ToolStripMenuItem.PerformClick()
        Assert.True(list.IsDisposed)
        Assert.Same(main.TextBox1, main.ActiveControl)
    End Sub
End Class
