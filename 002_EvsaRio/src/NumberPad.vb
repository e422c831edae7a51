''' <summary>
''' A touch keypad for a number: digit keys, a decimal point and a sign key where allowed, and a
''' backspace key. Data holds the number as typed.
''' </summary>
Public Class NumberPad
    Inherits UserControl

    Public Property AllowDecimals As Boolean
    Public Property AllowNegatives As Boolean

    Private ReadOnly lblData As New Label With {.Dock = DockStyle.Top, .Height = 60, .TextAlign = ContentAlignment.MiddleRight, .BorderStyle = BorderStyle.FixedSingle}

    Public Property Data As String
        Get
            Return lblData.Text
        End Get
        Set(value As String)
            lblData.Text = value
        End Set
    End Property

    Public Sub New()
        Font = New Font("Tahoma", 24.0!, FontStyle.Bold)
        Controls.Add(PinPad.KeyTable({"7", "8", "9", "4", "5", "6", "1", "2", "3", "-", "0", ".", "<"}, AddressOf Key_Click))
        Controls.Add(lblData)
    End Sub

    Private Sub Key_Click(sender As Object, e As EventArgs)
        Dim key As String = DirectCast(sender, Button).Text
        Select Case key
            Case "<"
                If Data.Length > 0 Then Data = Data.Substring(0, Data.Length - 1)
            Case "-"
                ' The sign key turns the sign over, whatever has been typed so far.
                If AllowNegatives Then Data = If(Data.StartsWith("-"), Data.Substring(1), "-" & Data)
            Case "."
                If AllowDecimals AndAlso Not Data.Contains(".") Then Data &= key
            Case Else
                Data &= key
        End Select
    End Sub

End Class
