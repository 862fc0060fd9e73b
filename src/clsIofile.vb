Imports System.IO
Imports System.Text
Public Class clsIofile
    '出力するファイルの名前
    Const OutFileName As String = "登録単語一覧.txt"

    'ファイルの内容をすべて読み込む(出力と同じ文字コード)
    Public Function InputText(ByVal fileName As String) As String
        ' Both reading and writing use UTF-8, so a file written by WriteText reads back with the
        ' same text.
        Return File.ReadAllText(fileName, Encoding.UTF8)
    End Function

    '指定のフォルダーにファイルを出力し、出力先を知らせる
    Public Sub OutText(ByVal text As String, ByVal folder As String)
        ' WriteText runs before the message is built, so any I/O exception propagates and no
        ' message box appears.
        MessageBox.Show(WriteText(text, folder) + " に出力しました。")
    End Sub

    '指定のフォルダーにファイルを出力し、そのパスを返す
    Public Function WriteText(ByVal text As String, ByVal folder As String) As String
        ' The file name is fixed, so each export to the same folder overwrites the previous file.
        Dim fileName As String = Path.Combine(folder, OutFileName)
        File.WriteAllText(fileName, text, Encoding.UTF8)
        Return fileName
    End Function
End Class
