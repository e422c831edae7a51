' Each PIN typed on the pad is passed on to this form's listeners, hashed with the configured key,
' and checked against the supplied users. A match with enough admin level sets mgrApproved and
' closes the form; otherwise the pad is cleared for another try.
Imports RenleTro
Imports RenleTro.GalaxyTrack.FenvoVia.Core

Public Class frmMgrOverride

    Public Event PinEntered As PinPad.PinEnteredEventHandler

    Dim _users As List(Of UserRecord)
    Dim _expectedAdminLevel As Integer

    ''' <summary>
    ''' Callers read this after the form closes; it stays False if the form closes without a
    ''' qualifying PIN.
    ''' </summary>
    Public mgrApproved As Boolean = False

    Public Sub New(curUserList As List(Of UserRecord), expectedAdminLevel As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _users = curUserList
        _expectedAdminLevel = expectedAdminLevel
    End Sub

    Private Sub PinPad1_PinEntered(sender As Object, e As PinPad.PinEnteredEventArgs) Handles PinPad1.PinEntered
        ' Listeners hear every entry, including PINs that then fail the check.
        RaiseEvent PinEntered(sender, e)

        Dim pinHash = Utility.Security.EncryptStringHMACSHA256AsBase64(e.Pin, App.Configuration.PinHashKey)
        For Each curUser In _users
            ' UserPin must hold the same hashed form; an admin level equal to the required one is
            ' enough.
            If curUser.UserPin = pinHash AndAlso curUser.AdminLevel >= _expectedAdminLevel Then
                mgrApproved = True
                Me.Close()
                Exit Sub
            End If
        Next

        PinPad1.ClearPin()
    End Sub

End Class
