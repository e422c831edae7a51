Imports RenleTro.GalaxyTrack.FenvoVia.Core

''' <summary>
''' The login screen's control: the users from the core to choose from and a PIN pad. An entered PIN
''' is checked against the chosen user's PIN hash, as frmMgrOverride checks a manager's.
''' </summary>
Public Class UserLogin
    Inherits UserControl

    Public Event UserLoginAttempted(sender As Control, success As Boolean)

    ''' <summary>The designer turns these off; the pad's Enter key logs in.</summary>
    Public Property ShowOKButton As Boolean
    Public Property ShowCancelButton As Boolean

    Friend WithEvents lstUsers As New ListBox With {.Dock = DockStyle.Fill, .DisplayMember = "UserName", .Font = New Font("Tahoma", 20.25!), .IntegralHeight = False}
    Friend WithEvents PinPad1 As New PinPad With {.Dock = DockStyle.Right, .Width = 360}

    Public Sub New()
        Controls.Add(lstUsers)
        Controls.Add(PinPad1)
    End Sub

    Public ReadOnly Property SelectedUser As UserRecord
        Get
            Return TryCast(lstUsers.SelectedItem, UserRecord)
        End Get
    End Property

    ''' <summary>Shows the given users; Nothing empties the list.</summary>
    Public Sub SetUserList(users As List(Of UserRecord))
        lstUsers.Items.Clear()
        If users IsNot Nothing Then lstUsers.Items.AddRange(users.ToArray())
        ClearSelected()
    End Sub

    Public Sub ClearSelected()
        lstUsers.ClearSelected()
        PinPad1.ClearPin()
    End Sub

    Private Sub PinPad1_PinEntered(sender As Object, e As PinPad.PinEnteredEventArgs) Handles PinPad1.PinEntered
        PinPad1.ClearPin()
        If SelectedUser Is Nothing Then Exit Sub
        Dim pinHash = RenleTro.Utility.Security.EncryptStringHMACSHA256AsBase64(e.Pin, App.Configuration.PinHashKey)
        RaiseEvent UserLoginAttempted(Me, SelectedUser.UserPin = pinHash)
    End Sub

End Class
