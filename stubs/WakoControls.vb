'=========================================================
'スタンドイン: メーカーのコントロールライブラリ
'（WakoTextBoxEx / WakoCombBoxEx / WakoDateTimePicker）の代わり。
'本物は入手できないため、呼び出し側が使う分だけを持つ。
'=========================================================
Namespace WakoTextBoxEx
    'フォーカス中は OnBackColor、フォーカスを失うと OutBackColor を背景色にするテキストボックス
    Public Class WakoTextBoxEx
        Inherits TextBox

        Public Property OnBackColor As Color
        Public Property OutBackColor As Color

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            Me.BackColor = OnBackColor
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            Me.BackColor = OutBackColor
            MyBase.OnLeave(e)
        End Sub
    End Class
End Namespace

Namespace WakoCombBoxEx
    'フォーカス中は OnBackColor、フォーカスを失うと OutBackColor を背景色にするコンボボックス
    Public Class WakoComboBoxEx
        Inherits ComboBox

        Public Property OnBackColor As Color
        Public Property OutBackColor As Color

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            Me.BackColor = OnBackColor
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            Me.BackColor = OutBackColor
            MyBase.OnLeave(e)
        End Sub
    End Class
End Namespace

Namespace WakoDateTimePicker
    Public Class WakoDateTimePicker
        Inherits DateTimePicker
    End Class
End Namespace
