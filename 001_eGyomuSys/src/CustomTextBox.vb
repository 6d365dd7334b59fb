Imports System.Runtime.InteropServices

''' <summary>
''' IME で変換を確定したとき、その読み（ふりがな）を KanaCommitted で知らせるテキストボックス。
''' 読みは IME（imm32）から取るので、IME のメッセージが来ない環境ではイベントは起きない。
''' </summary>
Public Class CustomTextBox
    Inherits TextBox

    ''' <summary>
    ''' The event is raised inside WndProc before MyBase.WndProc runs, so handlers see the message
    ''' before the base TextBox processes it.
    ''' </summary>
    Public Event KanaCommitted(ByVal e As KanaEventArgs)

    Private Const WM_IME_COMPOSITION As Integer = &H10F
    Private Const GCS_RESULTREADSTR As Integer = &H200
    Private Const GCS_RESULTSTR As Integer = &H800

    <DllImport("imm32.dll")>
    Private Shared Function ImmGetContext(ByVal hWnd As IntPtr) As IntPtr
    End Function

    <DllImport("imm32.dll")>
    Private Shared Function ImmReleaseContext(ByVal hWnd As IntPtr, ByVal hIMC As IntPtr) As Boolean
    End Function

    <DllImport("imm32.dll")>
    Private Shared Function ImmGetCompositionStringW(ByVal hIMC As IntPtr, ByVal dwIndex As Integer, ByVal lpBuf() As Byte, ByVal dwBufLen As Integer) As Integer
    End Function

    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = WM_IME_COMPOSITION Then
            ' LParam can carry the result flag together with other composition flags, so it is
            ' tested with And. An LParam of exactly 0 is taken as a cancelled composition, which
            ' gives an empty Kana with Cancel True.
            If (m.LParam.ToInt32 And GCS_RESULTSTR) <> 0 Then
                '確定：読みを渡す
                RaiseEvent KanaCommitted(New KanaEventArgs(GetReading(), False))
            ElseIf m.LParam.ToInt32 = 0 Then
                '取り消し
                RaiseEvent KanaCommitted(New KanaEventArgs("", True))
            End If
        End If
        ' Every message, including the IME ones handled above, still reaches the base control.
        MyBase.WndProc(m)
    End Sub

    '確定した文字列の読みを IME から取り出す
    Private Function GetReading() As String
        ' The context must be released with the same window handle. The Finally block does this
        ' even when reading fails.
        Dim hIMC As IntPtr = ImmGetContext(Me.Handle)
        Try
            ' The buffer is 512 bytes, which is room for 256 UTF-16 characters. The API is given
            ' its length in bytes.
            Dim buf(511) As Byte
            Dim len As Integer = ImmGetCompositionStringW(hIMC, GCS_RESULTREADSTR, buf, buf.Length)
            ' Zero, or a negative error value, gives an empty reading instead of an exception.
            If len <= 0 Then Return ""
            ' len counts bytes, not characters, so 6 bytes decode to three characters.
            Return System.Text.Encoding.Unicode.GetString(buf, 0, len)
        Finally
            ImmReleaseContext(Me.Handle, hIMC)
        End Try
    End Function

End Class

''' <summary>
''' KanaCommitted の引数。Kana は確定した読み、Cancel は変換が取り消されたとき True。
''' </summary>
Public Class KanaEventArgs
    Inherits EventArgs

    Private _Kana As String
    Private _Cancel As Boolean

    Public Sub New(ByVal kana As String, ByVal cancel As Boolean)
        _Kana = kana
        _Cancel = cancel
    End Sub

    Public ReadOnly Property Kana() As String
        Get
            Return _Kana
        End Get
    End Property

    Public ReadOnly Property Cancel() As Boolean
        Get
            Return _Cancel
        End Get
    End Property

End Class
