' Stand-in for DevExpress.XtraTab (not served by any registry here): a tab control and its pages.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraTab

    Public Enum TabHeaderLocation
        Top
        Bottom
    End Enum

    Public Class XtraTabControl
        Inherits TabControl
        Implements ISupportInitialize

        Private _showTabHeader As DefaultBoolean

        ''' <summary>
        ''' The page shown; setting it switches to that page.
        ''' </summary>
        Public Property SelectedTabPage As XtraTabPage
            Get
                Return TryCast(SelectedTab, XtraTabPage)
            End Get
            Set(value As XtraTabPage)
                SelectedTab = value
            End Set
        End Property

        Public Property HeaderLocation As TabHeaderLocation
            Get
                Return If(Alignment = TabAlignment.Bottom, TabHeaderLocation.Bottom, TabHeaderLocation.Top)
            End Get
            Set(value As TabHeaderLocation)
                Alignment = If(value = TabHeaderLocation.Bottom, TabAlignment.Bottom, TabAlignment.Top)
            End Set
        End Property

        ''' <summary>
        ''' False hides the page headers: they are drawn by nobody, flat and one pixel high.
        ''' </summary>
        Public Property ShowTabHeader As DefaultBoolean
            Get
                Return _showTabHeader
            End Get
            Set(value As DefaultBoolean)
                _showTabHeader = value
                If value = DefaultBoolean.False Then
                    Appearance = TabAppearance.FlatButtons
                    DrawMode = TabDrawMode.OwnerDrawFixed
                    ItemSize = New Size(0, 1)
                    SizeMode = TabSizeMode.Fixed
                End If
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit : End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit : End Sub
    End Class

    Public Class XtraTabPage
        Inherits TabPage

        Public ReadOnly Property Appearance As New PageAppearance
    End Class

    Public Class PageAppearance
        Public ReadOnly Property PageClient As New AppearanceObject
    End Class

End Namespace
