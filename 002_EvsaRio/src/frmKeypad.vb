' A modal numeric entry dialog: the caller sets a caption, shows the form, checks whether it
' returned OK or Cancel, then reads the typed digits as an integer.
Imports DevExpress.XtraEditors
Public Class frmKeypad

    Dim _caption As String = "0"
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

#Region "Accessors"

    Public ReadOnly Property InputAsInt() As Integer
        Get
            Dim result As Integer = 0
            ' TryParse resets result to 0 on any failure (empty, non-numeric, or beyond Integer
            ' range), so such input reads as 0.
            Integer.TryParse(NumberPad1.Data, result)
            Return result
        End Get
    End Property

    Public Property Caption As String
        Get
            Return _caption
        End Get
        Set(value As String)
            _caption = value
            ' The label changes only here, so the field's "0" default never reaches it.
            lblCaption.Text = value
        End Set
    End Property

#End Region
#Region "Events"
    Private Sub OK_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

End Class
