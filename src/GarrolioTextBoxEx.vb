Namespace GarrolioTextBoxEx

    ''' <summary>
    ''' 入力中の背景色(OnBackColor)と、入力後の背景色(OutBackColor)を持つテキストボックス
    ''' </summary>
    Public Class GarrolioTextBoxEx
        Inherits TextBox

        ''' <summary>
        ''' Used while the box has focus; it is applied before the base raises Enter, so Enter
        ''' handlers already see it.
        ''' </summary>
        Public Property OnBackColor As Color = Color.LemonChiffon
        Public Property OutBackColor As Color = Color.White

        Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
            Me.BackColor = Me.OnBackColor
            MyBase.OnEnter(e)
        End Sub

        ''' <summary>
        ''' OnEnter and OnLeave both overwrite BackColor, so a BackColor set elsewhere lasts only
        ''' until the next focus change.
        ''' </summary>
        Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
            Me.BackColor = Me.OutBackColor
            MyBase.OnLeave(e)
        End Sub

    End Class

End Namespace
