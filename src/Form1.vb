Imports System.Runtime.InteropServices
Public Class Form1
    'IMEの呼び出しに使うハンドル
    Public hKL As IntPtr
    Public hWnd As IntPtr
    Public hIMC As IntPtr

    <DllImport("imm32.dll", EntryPoint:="ImmGetContext", CharSet:=CharSet.Ansi)> _
    Public Shared Function ImmGetContext(ByVal hWnd As System.IntPtr) As System.IntPtr
    End Function

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reading Me.Handle creates the window handle if it does not exist yet, so the input
        ' context is fetched for this form's own window.
        hWnd = Me.Handle
        hIMC = ImmGetContext(hWnd)
        ' This is the keyboard layout of the input language that is current at load time. Every
        ' later registration and style lookup reuses it, so switching input language afterwards is
        ' not picked up.
        hKL = InputLanguage.CurrentInputLanguage.Handle

        '品詞の選択肢はIMEの品詞の一覧から作る
        Dim ime As clsIme = New clsIme
        For Each style As clsIme.STYLEBUF In ime.GetstyleList(hKL)
            ComboBox1.Items.Add(style.szDescription)
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ime As clsIme = New clsIme
        Dim hinsID As Long

        ' When the combo text matches no style name, GetstyleID sets hinsID to 0. A typed or empty
        ' style name therefore lands in the refusal below.
        ime.GetstyleID(hKL, hinsID, ComboBox1.Text)
        'インポートと同じく、空の欄があれば登録しない
        If TextBox1.Text = "" Or TextBox2.Text = "" Or hinsID = 0 Then
            Label4.Text = "読みと語句を入力し、品詞を選択してください。"
            Exit Sub
        End If
        ' The stored window and context handles are passed through along with hKL. Only the
        ' Boolean result decides which message Label4 shows.
        If ime.regIme(hWnd, hIMC, hKL, TextBox1.Text, TextBox2.Text, hinsID) Then
            Label4.Text = "「" + TextBox2.Text + "」を登録しました。"
        Else
            Label4.Text = "登録できませんでした。"
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Show opens the list as a modeless window, so the main window stays usable while the list
        ' is open.
        AllRegWord.Show()
    End Sub
End Class
