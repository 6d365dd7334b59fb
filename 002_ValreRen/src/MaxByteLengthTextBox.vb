' Limits a TextBox by the number of bytes its text takes in Shift_JIS rather than by characters.
' WndProc intercepts typed characters and paste messages and hands them to OnChar and OnPaste.
' These compare the bytes of the current text, the incoming text and the selection it would
' replace against MaxByteLength. Typed characters over the limit are discarded, and pasted text is
' shortened to fit.
Imports System
Imports System.Text
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class MaxByteLengthTextBox
    Inherits TextBox

    Public Sub New()
        Me.MaxByteLength = 65535
    End Sub

    Private _MaxByteLength As Integer

    <Category("動作")> _
    <Description("エディット コントロールに入力できる最大文字バイト数を指定します。")> _
    <DefaultValue(65535)> _
    Public Overridable Property MaxByteLength() As Integer
        Get
            Return Me._MaxByteLength
        End Get
        Set(ByVal Value As Integer)
            If Not Me._MaxByteLength = Value Then
                Me._MaxByteLength = Value
            End If
        End Set
    End Property

    Protected Overrides Sub WndProc(ByRef m As Message)

        Select Case m.Msg
            Case &H102 'WM_CHAR
                ' When OnChar sets Handled, the method returns before MyBase.WndProc, so the base
                ' TextBox never inserts the character.
                Dim keyp As New KeyPressEventArgs(ChrW(m.WParam.ToInt32))
                OnChar(keyp)

                If keyp.Handled = True Then
                    Return
                End If

            Case &H302 'WM_PASTE

                ' The custom paste runs only when MaxLength could exceed the byte limit at two
                ' bytes per character; otherwise the base TextBox pastes and MaxLength alone
                ' limits it.
                If Me.MaxLength * 2 > Me.MaxByteLength Then
                    OnPaste(New EventArgs())

                    Return
                End If

        End Select

        MyBase.WndProc(m)

    End Sub

    'WM_CHAR の処理
    Protected Overridable Sub OnChar(ByVal e As KeyPressEventArgs)

        '制御文字
        If Char.IsControl(e.KeyChar) Then
            '制御文字
            Return
        End If

        '入力済み文字の文字バイト数
        Dim encOut As Encoding = Encoding.GetEncoding("Shift_JIS")
        Dim countInput As Integer = encOut.GetByteCount(Me.Text)

        '入力文字の文字バイト数
        Dim countInsert As Integer = encOut.GetByteCount(e.KeyChar.ToString())

        '削除される選択範囲の文字バイト数
        Dim countSelect As Integer = encOut.GetByteCount(Me.SelectedText)

        '入力完了後の文字バイト数
        If countInput + countInsert - countSelect > Me.MaxByteLength Then
            ' For example, text "ab" is 2 bytes and a full-width character adds 2, so with no
            ' selection and MaxByteLength 3 the total of 4 is rejected.
            e.Handled = True
        End If
    End Sub

    '貼り付けの際の処理
    Protected Overridable Sub OnPaste(ByVal e As EventArgs)

        ' Only text on the clipboard is considered; without it nothing is pasted.
        Dim o As Object = Clipboard.GetDataObject.GetData(DataFormats.Text)

        If o Is Nothing Then
            Return
        End If

        Dim encOut As Encoding = Encoding.GetEncoding("Shift_JIS")
        Dim strPasteText As String = o.ToString()

        '入力文字の文字バイト数
        Dim countInput As Integer = encOut.GetByteCount(Me.Text)

        '貼り付ける文字の文字バイト数
        Dim countPaste As Integer = encOut.GetByteCount(strPasteText)

        '削除される選択範囲の文字バイト数
        Dim countSelect As Integer = encOut.GetByteCount(Me.SelectedText)

        '貼り付け可能な文字バイト数
        Dim countLeft As Integer = Me.MaxByteLength - (countInput - countSelect)

        ' With no room left, nothing is pasted and the selection is kept.
        If countLeft <= 0 Then
            Return
        End If

        If countLeft >= countPaste Then
            '貼り付ける

            Me.SelectedText = strPasteText
        Else
            '最大文字バイト数まで貼り付ける
            Dim strCut As String = strPasteText.Substring(0, Math.Min(countLeft, strPasteText.Length))
            ' Starting with countLeft characters is enough because each character takes at least
            ' one byte. Trailing characters are then dropped until the bytes fit: with countLeft
            ' 3, "あいう" (6 bytes) shrinks to "あい" (4), then to "あ" (2).
            While encOut.GetByteCount(strCut) > countLeft
                strCut = strCut.Substring(0, strCut.Length - 1)
            End While

            Me.SelectedText = strCut

        End If
    End Sub

End Class 'MaxByteLengthTextBox
