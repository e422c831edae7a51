''' <summary>
''' A touch keypad for PINs: digit keys, a clear key and an enter key that hands the PIN on. The
''' digits show as stars.
''' </summary>
Public Class PinPad
    Inherits UserControl

    Public Class PinEnteredEventArgs
        Inherits EventArgs

        Public ReadOnly Property Pin As String

        Public Sub New(pin As String)
            Me.Pin = pin
        End Sub
    End Class

    Public Delegate Sub PinEnteredEventHandler(sender As Object, e As PinEnteredEventArgs)

    Public Event PinEntered As PinEnteredEventHandler

    Private _pin As String = String.Empty
    Private ReadOnly lblPin As New Label With {.Dock = DockStyle.Top, .Height = 60, .TextAlign = ContentAlignment.MiddleCenter, .BorderStyle = BorderStyle.FixedSingle}

    Public Sub New()
        Font = New Font("Tahoma", 20.25!, FontStyle.Bold)
        Controls.Add(KeyTable({"1", "2", "3", "4", "5", "6", "7", "8", "9", "Clear", "0", "Enter"}, AddressOf Key_Click))
        Controls.Add(lblPin)
    End Sub

    ''' <summary>
    ''' Three columns of equal keys that fill the pad, row by row in the order given.
    ''' </summary>
    Friend Shared Function KeyTable(keys As String(), click As EventHandler) As TableLayoutPanel
        Dim rows As Integer = (keys.Length + 2) \ 3
        Dim table As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 3, .RowCount = rows}
        For i As Integer = 0 To 2
            table.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0! / 3))
        Next
        For i As Integer = 1 To rows
            table.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0! / rows))
        Next
        For Each key In keys
            Dim button As New Button With {.Text = key, .Dock = DockStyle.Fill}
            AddHandler button.Click, click
            table.Controls.Add(button)
        Next
        Return table
    End Function

    Private Sub Key_Click(sender As Object, e As EventArgs)
        Select Case DirectCast(sender, Button).Text
            Case "Clear"
                ClearPin()
            Case "Enter"
                RaiseEvent PinEntered(Me, New PinEnteredEventArgs(_pin))
            Case Else
                _pin &= DirectCast(sender, Button).Text
                lblPin.Text = New String("*"c, _pin.Length)
        End Select
    End Sub

    Public Sub ClearPin()
        _pin = String.Empty
        lblPin.Text = String.Empty
    End Sub

End Class
