' Lists every word registered in the IME dictionary for the keyboard layout held in Form1.hKL, and
' lets the user tick rows to delete them, import words from tab-separated text or export the list
' to a text file. Loading clears the grid and calls ImmEnumRegisterWord, which calls EnumWordProc
' once per word to add a row and count it in DataCnt. Delete and import change the dictionary
' through clsIme and then rerun the load handler, so the grid shows the dictionary again. Export
' reads only the grid, not the dictionary.
Imports lightbox.lib
Imports System.Runtime.InteropServices
Public Class AllRegWord
    ''' <summary>
    ''' Stays 0 until CallColumn has run, then 1, so repeated loads never add a second set of
    ''' columns.
    ''' </summary>
    Dim showFlag As Integer = 0
    ''' <summary>
    ''' Counts the rows EnumWordProc has added since the last load; export refuses to run while it
    ''' is 0.
    ''' </summary>
    Public DataCnt As Integer = 0
    ' コールバック関数の戻り値
    '1を返せばコールバックが繰り返されます。
    Public Delegate Function EnumRegisterWordProc( _
    ByVal lpszReading As String, _
    ByVal dwStyle As UInteger, _
    ByVal lpszString As String, _
    ByVal lParam As Integer) As UInteger

    ''' <summary>
    ''' Load passes Nothing for both strings and 0 for the style, so no filter is applied and every
    ''' registered word is handed to the callback.
    ''' </summary>
    <DllImport("imm32.dll", EntryPoint:="ImmEnumRegisterWord", CharSet:=CharSet.Ansi)> _
    Public Shared Function ImmEnumRegisterWord( _
       ByVal hKL As System.IntPtr, _
       ByVal callback As EnumRegisterWordProc, _
       ByVal lpszReading As String, _
       ByVal dwStyle As UInt32, _
       ByVal lpszRegister As String, _
       ByVal lParam As Int32 _
      ) As UInt32
    End Function


    ''' <summary>
    ''' Adds one grid row per word: the reading goes into yomi, the word into goku, the numeric
    ''' style into the hidden hinshiID column, and the style's name, looked up through
    ''' clsIme.Getstyle, goes into hinshiName. Returning 1 asks the IME for the next word.
    ''' </summary>
    Private Function EnumWordProc( _
    ByVal lpszReading As String, _
    ByVal dwStyle As UInteger, _
        ByVal lpszString As String, _
        ByVal lParam As Integer) As UInteger

        Console.WriteLine(lpszReading + "|" + lpszString)


        Me.LboxGrid1.AddRow()
        Me.LboxGrid1.SetColumnText("yomi", lpszReading)
        Me.LboxGrid1.SetColumnText("goku", lpszString)
        Me.LboxGrid1.SetColumnText("hinshiID", dwStyle.ToString())


        Dim sHins As String
        Dim ime As clsIme = New clsIme
        sHins = ""

        ime.Getstyle(Form1.hKL, dwStyle, sHins)

        ' The short name 顔 is shown as 顔文字; export applies the same mapping again.
        If sHins = "顔" Then
            sHins = "顔文字"
        End If

        Me.LboxGrid1.SetColumnText("hinshiName", sHins)
        DataCnt += 1
        Return 1
    End Function

    ''' <summary>
    ''' The unnamed checkbox column is added first, so it sits at index 0, where the click,
    ''' select-all and delete handlers read it. hinshiID is hidden but kept so that delete can pass
    ''' the style ID back to the IME, and the checkbox is the only editable cell.
    ''' </summary>
    Private Sub CallColumn()


        'デフォルトでないDataGridViewColumn を作成する
        Dim checkColumn As New DataGridViewCheckBoxColumn()
        Me.LboxGrid1.Columns.Add(checkColumn)

        Me.LboxGrid1.Columns.Add("yomi", "読み")
        Me.LboxGrid1.Columns.Add("goku", "語句")
        Me.LboxGrid1.Columns.Add("hinshiName", "品詞")
        Me.LboxGrid1.Columns.Add("hinshiID", "ID")

        Me.LboxGrid1.Columns("hinshiID").Visible = False

        '編集を可能にする
        Me.LboxGrid1.ReadOnly = False
        '編集不可にする
        Me.LboxGrid1.Columns("yomi").ReadOnly = True
        Me.LboxGrid1.Columns("goku").ReadOnly = True
        Me.LboxGrid1.Columns("hinshiName").ReadOnly = True
        Me.LboxGrid1.SelectionMode = DataGridViewSelectionMode.FullRowSelect

    End Sub

    Private Sub AllRegWord_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LboxGrid1.Clear()
        DataCnt = 0
        ' Load is run again by F5, delete and import. The columns must be added only once, while
        ' the rows and their count are cleared every time.
        If showFlag = 0 Then
            CallColumn()
            showFlag = 1
        End If

        Dim callbackEntry As EnumRegisterWordProc
        callbackEntry = AddressOf EnumWordProc '登録内容を取得し、一覧に表示する関数をコールバック関数に登録

        ' The enumeration calls EnumWordProc for each word before it returns, so all rows exist
        ' once this call ends.
        ImmEnumRegisterWord(Form1.hKL, callbackEntry, Nothing, 0, Nothing, 0)
    End Sub

    Private Sub LboxGrid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LboxGrid1.KeyDown
        ' F5 rereads the whole dictionary through the load handler.
        If e.KeyData = Keys.F5 Then
            AllRegWord_Load(sender, e)
        End If
    End Sub

    Private Sub LboxGrid1_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles LboxGrid1.CellClick
        '先頭行のチェックボックスをクリックできるようにする
        Dim rowNO As Integer = e.RowIndex
        ' A click on a column header gives -1: there is no row to tick.
        If rowNO < 0 Then Exit Sub
        ' A checkbox value converts to -1 for True and 0 for False, so a click flips the tick; a
        ' cell that was never set converts to 0 and becomes ticked.
        Dim Rec As Integer = CType(LboxGrid1.Item(0, rowNO).Value, Integer)
        If Rec = -1 Then
            LboxGrid1.Item(0, rowNO).Value = False
        ElseIf Rec = 0 Then
            LboxGrid1.Item(0, rowNO).Value = True
        End If
    End Sub

    Private Sub すべて選択_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles すべて選択ToolStripMenuItem.Click
        'すべてにチェックを入れる
        Dim i As Integer = 0
        ' The loop runs from 0 up to and including the value GetCurrentRow returns; delete and
        ' export use the same bound.
        For i = 0 To Me.LboxGrid1.GetCurrentRow
            ' In this late-bound comparison, a cell still holding Nothing counts as False, so it
            ' gets ticked too.
            If LboxGrid1.Item(0, i).Value = False Then
                LboxGrid1.Item(0, i).Value = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Words are registered from the main form's input box, so this window closes and hands focus
    ''' there.
    ''' </summary>
    Private Sub 登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 登録ToolStripMenuItem.Click
        '登録は入力欄からするので、テキストボックスのフォーカスに移る
        Form1.TextBox1.Focus()
        Me.Close()

    End Sub

    Private Sub 閉じる_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 閉じるToolStripMenuItem.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Each ticked row's reading, word and hidden style ID go to clsIme.DelWord with Form1's
    ''' handles. chkVal turns -1 after the first deletion, so the message afterwards can tell
    ''' whether anything was ticked. After Yes, the grid is reloaded in either case.
    ''' </summary>
    Private Sub 削除_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 削除ToolStripMenuItem1.Click
        '「編集」のチェックボックスがチェックされているものを削除する
        Dim sYomi As String
        Dim sWord As String
        Dim lHinshiID As Long
        Dim ime As clsIme = New clsIme
        Dim i As Integer = 0
        Dim chkVal As Integer = 0



        Dim dac As DialogResult = _
        MessageBox.Show("選択している単語をすべて削除します。" + vbNewLine _
                        + "よろしいですか？", _
        "削除", _
        MessageBoxButtons.YesNo, _
        MessageBoxIcon.Question)

        If dac = DialogResult.Yes Then
            For i = 0 To Me.LboxGrid1.GetCurrentRow
                If LboxGrid1.Item(0, i).Value = True Then
                    sYomi = CStr(LboxGrid1.Item("yomi", i).Value)
                    sWord = CStr(LboxGrid1.Item("goku", i).Value)
                    lHinshiID = CLng(LboxGrid1.Item("hinshiID", i).Value)

                    ime.DelWord(Form1.hWnd, Form1.hIMC, Form1.hKL, sYomi, sWord, lHinshiID)
                    chkVal = -1
                End If
            Next
            If chkVal = 0 Then
                MessageBox.Show("削除したいものにチェックをつけてください。")
            Else
                DataCnt = 0
                MessageBox.Show("処理が完了しました。")
            End If

            AllRegWord_Load(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Reads a text file of lines in the form reading TAB word TAB part-of-speech name. Each name
    ''' is turned into an ID through GetstyleID, and each word is registered with clsIme.regIme. An
    ''' exception from reading or registering is reported and the grid reloaded, keeping the words
    ''' registered before it.
    ''' </summary>
    Private Sub インポート_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles インポートToolStripMenuItem.Click
        Dim sfeName As String = ""
        Dim ime As clsIme = New clsIme
        Dim iofile As clsIofile = New clsIofile

        'ファイルダイアログを表示(選択できるのは.txt)
        Dim ofd As New OpenFileDialog()
        ofd.FileName = ""
        ofd.InitialDirectory = "C:\"
        ofd.Filter = "テキストファイル (*.txt)|*.txt"
        ofd.Title = "インポートするファイルを選択してください"
        ofd.RestoreDirectory = True
        ofd.CheckFileExists = True
        ofd.CheckPathExists = True
        Dim ret As DialogResult = ofd.ShowDialog()
        Dim yomi As String
        Dim word As String
        Dim hinshi As String
        Dim hinsID As Long

        If ret = DialogResult.OK Then
            sfeName = ofd.FileName
            Dim instr As String = iofile.InputText(sfeName)

            Dim line As String() 'ファイル内容を改行区切りで配列に格納
            Dim str As String
            Dim record As Integer 'レコード数用
            record = 0

            Dim i As Integer = 0
            Dim x As Integer = 0

            Dim smdp(2) As String

            Try
                ' Lines may end with CRLF or with LF alone.
                line = Split(instr.Replace(vbCrLf, vbLf), vbLf)
                Dim ArrayMax As Integer = line.Length 'レコード数を格納

                '2次元配列の定義
                Dim TabData(ArrayMax - 1, 2) As String

                For Each str In line
                    ' タブ区切りで配列に格納
                    smdp = Split(str, vbTab)
                    ' Only the first three fields are read; any after them are left out.
                    ReDim Preserve smdp(2)
                    For Each Data As String In smdp
                        TabData(i, x) = smdp(x)
                        x += 1
                    Next
                    i += 1
                    x = 0
                Next

                For record = 0 To ArrayMax - 1
                    ' A record is used if any of its three fields is non-empty, so blank lines,
                    ' such as the empty piece after a final newline, are skipped.
                    If Not TabData(record, 0) = "" Or
                    Not TabData(record, 1) = "" Or
                    Not TabData(record, 2) = "" Then


                        yomi = TabData(record, 0)
                        word = TabData(record, 1)
                        hinshi = TabData(record, 2)
                        ime.GetstyleID(Form1.hKL, hinsID, hinshi)


                        ' An ID of 0 is taken as an unknown name. A bad record stops the import
                        ' with an error box and then a box showing its word; records before it
                        ' stay registered.
                        If yomi = vbNullString Or word = vbNullString Or hinsID = 0 Then
                            MessageBox.Show("語句または読みまたは品詞が正しくないため、登録処理を中止します。")
                            MessageBox.Show(word)
                            Exit Sub
                        End If
                        ime.regIme(Form1.hWnd, Form1.hIMC, Form1.hKL, yomi, word, hinsID)
                    End If
                Next

                MessageBox.Show("インポートが完了しました。")
                AllRegWord_Load(sender, e)
            Catch ex As Exception
                MessageBox.Show("インポートを中止しました。" + vbNewLine + ex.Message)
                AllRegWord_Load(sender, e)
            End Try



        End If
    End Sub
    ''' <summary>
    ''' Builds the export text only from grid rows, one reading TAB word TAB name CRLF line per row,
    ''' and hands it to clsIofile.OutText with the chosen folder. With DataCnt at 0 it stops before
    ''' asking for a folder.
    ''' </summary>
    Private Sub テキスト出力_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles テキスト出力ToolStripMenuItem.Click
        Dim sPath As String = ""
        Dim cnt As Integer = 0
        Dim rowcnt As Integer = 0
        Dim str As String = ""
        If DataCnt = 0 Then
            MessageBox.Show("登録単語がありません。" + vbNewLine _
            + "単語を登録してから行ってください。")
            Exit Sub
        End If
        Dim fbd As New FolderBrowserDialog
        ' ダイアログに表示する説明テキストを指定する
        fbd.Description = "出力先をを指定してください"
        'ルートディレクトリを指定する
        fbd.RootFolder = Environment.SpecialFolder.Desktop

        '新しいフォルダーを作成するボタン追加
        fbd.ShowNewFolderButton = True
        If fbd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            sPath = fbd.SelectedPath
        Else
            Exit Sub
        End If


        Dim yomi As String
        Dim word As String
        Dim hinshi As String


        For rowcnt = 0 To Me.LboxGrid1.GetCurrentRow


            yomi = CStr(LboxGrid1.Item("yomi", rowcnt).Value)
            word = CStr(LboxGrid1.Item("goku", rowcnt).Value)

            hinshi = CStr(LboxGrid1.Item("hinshiName", rowcnt).Value)

            If hinshi = "顔" Then
                hinshi = "顔文字"
            End If

            Dim w1, w2 As Integer

            ' InStr returns 0 when the text is not found. A row whose word holds a CRLF or a tab,
            ' or whose reading is empty, is left out, since it would break the line and field
            ' layout that import splits on.
            w1 = InStr(word, vbNewLine)
            w2 = InStr(word, vbTab)

            '「語句」欄に改行かタブが含まれれば出力しない

            If w1 = 0 And w2 = 0 And Not yomi = "" Then
                str = str & yomi & vbTab & word & vbTab & hinshi & vbNewLine
            End If
        Next

        Console.WriteLine(str)

        Dim iofile As clsIofile = New clsIofile
        iofile.OutText(str, sPath)

    End Sub

    
End Class
