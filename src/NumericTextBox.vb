''' <summary>
''' A text box that holds a Decimal. Typed text that is a number becomes Value at once, unless a
''' ValueChange handler cancels it; other text changes nothing and is replaced by Value when the
''' box loses focus.
''' </summary>
Public Class NumericTextBox
    Inherits TextBox

    ''' <summary>
    ''' Raised whenever Value changes, typed or set by code.
    ''' </summary>
    Public Event ValueChanged As EventHandler

    ''' <summary>
    ''' Raised before a typed value is taken. Setting Cancel refuses it.
    ''' </summary>
    Public Event ValueChange(sender As NumericTextBox, Value As Decimal, ByRef Cancel As Boolean)

    Private CurrentValue As Decimal

    Public Property Value As Decimal
        Get
            Return CurrentValue
        End Get
        Set(NewValue As Decimal)
            Dim Changed As Boolean = NewValue <> CurrentValue
            CurrentValue = NewValue
            Text = NewValue.ToString
            If Changed Then RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        Dim TypedValue As Decimal
        If Not Decimal.TryParse(Text, TypedValue) OrElse TypedValue = CurrentValue Then Exit Sub

        Dim Cancel As Boolean = False
        RaiseEvent ValueChange(Me, TypedValue, Cancel)
        If Cancel Then Exit Sub
        CurrentValue = TypedValue
        RaiseEvent ValueChanged(Me, EventArgs.Empty)
    End Sub

    Protected Overrides Sub OnLostFocus(e As EventArgs)
        MyBase.OnLostFocus(e)
        Text = CurrentValue.ToString
    End Sub

End Class
