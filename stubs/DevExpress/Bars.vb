' Stand-in for DevExpress.XtraBars (not served by any registry here): a bar manager whose status bar
' shows its items' captions, in their colours, on a status strip in the bottom dock control.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraBars

    Public Enum BarCanDockStyle
        Bottom
    End Enum

    Public Enum BarDockStyle
        None
        Bottom
    End Enum

    Public Enum BarStaticItemSize
        None
        Spring
    End Enum

    Public Class FormAssistant
        Inherits Component
    End Class

    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property AllowCustomization As Boolean
        Public Property AllowMoveBarOnToolbar As Boolean
        Public Property AllowQuickCustomization As Boolean
        Public ReadOnly Property Bars As New List(Of Bar)
        Public ReadOnly Property DockControls As New List(Of BarDockControl)
        Public Property Form As Control
        Public ReadOnly Property Items As New List(Of BarItem)
        Public Property MaxItemId As Integer
        Public Property StatusBar As Bar

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit : End Sub

        ''' <summary>
        ''' Shows the status bar in the dock control that is docked at the bottom.
        ''' </summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ' Only StatusBar is shown, and only in dock controls docked at the bottom; other bars
            ' in Bars get no display here, unlike DevExpress, where the manager lays out every bar
            ' by its dock style.
            For Each dockControl As BarDockControl In DockControls.Where(Function(d) d.Dock = DockStyle.Bottom)
                dockControl.ShowBar(StatusBar)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' A form edge where bars dock. The bottom one shows the status bar on a StatusStrip, one label
    ''' for each linked item, kept up to date as the items change.
    ''' </summary>
    Public Class BarDockControl
        Inherits Control

        Public Property Manager As BarManager

        Friend Sub ShowBar(bar As Bar)
            ' The bar is drawn as a WinForms StatusStrip with one ToolStripStatusLabel per link,
            ' unlike DevExpress, which paints its bars itself. Only the caption, colours, font,
            ' spring width, right alignment and a left border for BeginGroup carry over.
            Dim strip As New StatusStrip With {.Dock = DockStyle.Fill, .SizingGrip = False, .ShowItemToolTips = True}
            bar.BarAppearance.Normal.ApplyTo(strip)
            For Each link As LinkPersistInfo In bar.LinksPersistInfo
                Dim item As BarItem = link.Item
                Dim label As New ToolStripStatusLabel With {
                    .BorderSides = If(link.BeginGroup, ToolStripStatusLabelBorderSides.Left, ToolStripStatusLabelBorderSides.None)}
                Dim staticItem As BarStaticItem = TryCast(item, BarStaticItem)
                If staticItem IsNot Nothing Then
                    label.Spring = staticItem.AutoSize = BarStaticItemSize.Spring
                    If staticItem.TextAlignment = StringAlignment.Far Then label.TextAlign = ContentAlignment.MiddleRight
                End If
                ShowItem(label, item)
                AddHandler item.Changed, Sub() ShowItem(label, item)
                strip.Items.Add(label)
            Next
            Controls.Add(strip)
        End Sub

        Private Shared Sub ShowItem(label As ToolStripStatusLabel, item As BarItem)
            Dim appearance As AppearanceObject = item.ItemAppearance.Normal
            label.Text = item.Caption
            label.BackColor = appearance.BackColor
            label.ForeColor = appearance.ForeColor
            If appearance.Font IsNot Nothing Then label.Font = appearance.Font
            label.ToolTipText = item.SuperTip?.ToString()
        End Sub
    End Class

    Public Class Bar
        Public ReadOnly Property BarAppearance As New StateAppearances
        Public Property BarName As String
        Public Property CanDockStyle As BarCanDockStyle
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property DockStyle As BarDockStyle
        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)
        Public ReadOnly Property OptionsBar As New OptionsBar
        Public Property Text As String
    End Class

    Public Class OptionsBar
        Public Property AllowQuickCustomization As Boolean
        Public Property DisableClose As Boolean
        Public Property DrawDragBorder As Boolean
        Public Property UseWholeRow As Boolean
    End Class

    Public Class StateAppearances
        Public ReadOnly Property Normal As New AppearanceObject
    End Class

    ''' <summary>
    ''' An item shown on a bar; BeginGroup puts a separator before it.
    ''' </summary>
    Public Class LinkPersistInfo
        Public Sub New(item As BarItem, Optional beginGroup As Boolean = False)
            Me.Item = item
            Me.BeginGroup = beginGroup
        End Sub

        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property BeginGroup As Boolean
    End Class

    Public MustInherit Class BarItem
        Private _caption As String
        Private _superTip As SuperToolTip

        ''' <summary>
        ''' Raised when the caption, the normal appearance or the super tip's items change.
        ''' </summary>
        Public Event Changed As EventHandler

        Public Sub New()
            AddHandler ItemAppearance.Normal.Changed, AddressOf OnChanged
        End Sub

        Public Property Id As Integer
        Public ReadOnly Property ItemAppearance As New StateAppearances
        Public Property Name As String

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                OnChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property SuperTip As SuperToolTip
            Get
                Return _superTip
            End Get
            Set(value As SuperToolTip)
                _superTip = value
                ' Setting SuperTip to Nothing throws here because the handler is added without a
                ' check, unlike DevExpress, where a null SuperTip is allowed.
                AddHandler value.Items.Changed, AddressOf OnChanged
                OnChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub OnChanged(sender As Object, e As EventArgs)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class BarStaticItem
        Inherits BarItem

        Public Property AutoSize As BarStaticItemSize
        Public Property Border As BorderStyles
        Public Property Size As Size
        Public Property TextAlignment As StringAlignment
        Public Property Width As Integer
    End Class

End Namespace

Namespace DevExpress.XtraBars.Ribbon

    Public Class RibbonStatusBar
        Inherits Control
    End Class

End Namespace
