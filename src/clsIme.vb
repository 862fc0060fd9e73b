Imports System.Runtime.InteropServices
Public Class clsIme
    ' IMEの品詞(スタイル)の情報
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)> _
    Public Structure STYLEBUF
        Public dwStyle As UInteger
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> _
        Public szDescription As String
    End Structure

    <DllImport("imm32.dll", EntryPoint:="ImmRegisterWord", CharSet:=CharSet.Ansi)> _
    Private Shared Function ImmRegisterWord( _
       ByVal hKL As System.IntPtr, _
       ByVal lpszReading As String, _
       ByVal dwStyle As UInt32, _
       ByVal lpszRegister As String _
      ) As Boolean
    End Function

    <DllImport("imm32.dll", EntryPoint:="ImmUnregisterWord", CharSet:=CharSet.Ansi)> _
    Private Shared Function ImmUnregisterWord( _
       ByVal hKL As System.IntPtr, _
       ByVal lpszReading As String, _
       ByVal dwStyle As UInt32, _
       ByVal lpszUnregister As String _
      ) As Boolean
    End Function

    <DllImport("imm32.dll", EntryPoint:="ImmGetRegisterWordStyle", CharSet:=CharSet.Ansi)> _
    Private Shared Function ImmGetRegisterWordStyle( _
       ByVal hKL As System.IntPtr, _
       ByVal nItem As UInt32, _
       <[In](), Out()> ByVal lpStyleBuf As STYLEBUF() _
      ) As UInt32
    End Function

    '単語を登録する
    Public Function regIme(ByVal hWnd As IntPtr, ByVal hIMC As IntPtr, ByVal hKL As IntPtr, _
                           ByVal yomi As String, ByVal word As String, ByVal hinsID As Long) As Boolean
        ' CUInt throws OverflowException for a negative hinsID or one above UInteger.MaxValue,
        ' before any native call is made.
        Return ImmRegisterWord(hKL, yomi, CUInt(hinsID), word)
    End Function

    '単語を削除する
    Public Function DelWord(ByVal hWnd As IntPtr, ByVal hIMC As IntPtr, ByVal hKL As IntPtr, _
                            ByVal yomi As String, ByVal word As String, ByVal hinshiID As Long) As Boolean
        Return ImmUnregisterWord(hKL, yomi, CUInt(hinshiID), word)
    End Function

    'IMEの品詞の一覧を取得する
    Public Function GetstyleList(ByVal hKL As IntPtr) As STYLEBUF()
        ' The first call passes nItem 0 and no buffer and returns the number of styles. That count
        ' sizes the array: a count of 12 gives indices 0 to 11, and a count of 0 gives upper bound
        ' -1, an empty array.
        Dim styles(CInt(ImmGetRegisterWordStyle(hKL, 0, Nothing)) - 1) As STYLEBUF
        ' The second call fills the array in place. The In/Out attribute on the parameter copies
        ' the filled entries back into styles.
        ImmGetRegisterWordStyle(hKL, CUInt(styles.Length), styles)
        Return styles
    End Function

    '品詞IDから品詞名を取得する
    Public Sub Getstyle(ByVal hKL As IntPtr, ByVal styleID As Long, ByRef name As String)
        ' Each call asks the IME for the list again. If nothing matches, name keeps whatever value
        ' the caller passed in; if several entries match, the last one wins.
        For Each style As STYLEBUF In GetstyleList(hKL)
            If style.dwStyle = styleID Then
                name = style.szDescription
            End If
        Next
    End Sub

    '品詞名から品詞IDを取得する(見つからなければ0)
    Public Sub GetstyleID(ByVal hKL As IntPtr, ByRef styleID As Long, ByVal name As String)
        '一覧と出力では「顔」を「顔文字」と表示している
        If name = "顔文字" Then
            ' Mapping the display name back lets a file whose style column says 顔文字 resolve to the
            ' IME's own 顔 style.
            name = "顔"
        End If
        ' Resetting first means an earlier ID left in the ByRef variable never survives an unknown
        ' name. For example, 名詞 followed by 謎 ends with 0.
        styleID = 0
        For Each style As STYLEBUF In GetstyleList(hKL)
            If style.szDescription = name Then
                ' The loop does not stop at a match, so if descriptions repeat, the last matching
                ' entry's ID is kept.
                styleID = style.dwStyle
            End If
        Next
    End Sub
End Class
