' Stand-in for DevExpress.XtraLayout (not served by any registry here): a layout control is a panel
' that holds its items' controls where the designer placed them; its items are plain descriptions.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraLayout

    Public Enum SizeConstraintsType
        [Default]
        Custom
    End Enum

    Public Class LayoutControl
        Inherits Panel
        Implements ISupportInitialize

        Public Property Root As LayoutControlGroup
        Public ReadOnly Property OptionsCustomizationForm As New OptionsCustomizationForm

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit : End Sub

        ''' <summary>
        ''' Puts the labels of the root group's SimpleLabelItems on the panel, 12 pixels in from the
        ''' item's location as the designer places the controls of the other items.
        ''' </summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each item As SimpleLabelItem In Root.Items.OfType(Of SimpleLabelItem)()
                item.Label.Location = item.Location + New Size(12, 12)
                Controls.Add(item.Label)
            Next
        End Sub
    End Class

    Public Class OptionsCustomizationForm
        Public Property DesignTimeCustomizationFormPositionAndSize As Rectangle
    End Class

    Public MustInherit Class BaseLayoutItem
        Implements ISupportInitialize

        Public Property AllowHotTrack As Boolean
        Public Property CustomizationFormText As String
        Public Property Location As Point
        Public Property MaxSize As Size
        Public Property MinSize As Size
        Public Property Name As String
        Public Property Padding As DevExpress.XtraLayout.Utils.Padding
        Public Property Size As Size
        Public Property SizeConstraintsType As SizeConstraintsType
        Public Overridable Property Text As String
        Public Property TextSize As Size
        Public Property TextVisible As Boolean = True

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit : End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit : End Sub
    End Class

    Public Class LayoutControlItem
        Inherits BaseLayoutItem

        Private _contentVisible As Boolean = True

        Public Property Control As Control

        ''' <summary>
        ''' Shows or hides the item's control.
        ''' </summary>
        Public Property ContentVisible As Boolean
            Get
                Return _contentVisible
            End Get
            Set(value As Boolean)
                _contentVisible = value
                Control.Visible = value
            End Set
        End Property
    End Class

    Public Class LayoutControlGroup
        Inherits BaseLayoutItem

        Public Property EnableIndentsWithoutBorders As DefaultBoolean
        Public Property GroupBordersVisible As Boolean = True
        Public ReadOnly Property Items As New List(Of BaseLayoutItem)
    End Class

    Public Class EmptySpaceItem
        Inherits BaseLayoutItem
    End Class

    ''' <summary>
    ''' A caption in a layout. Its Text shows on a label that the layout control puts on itself.
    ''' </summary>
    Public Class SimpleLabelItem
        Inherits BaseLayoutItem

        Friend ReadOnly Label As New Label With {.AutoSize = True}

        Public Sub New()
            AddHandler AppearanceItemCaption.Changed, Sub() AppearanceItemCaption.ApplyTo(Label)
        End Sub

        Public ReadOnly Property AppearanceItemCaption As New AppearanceObject

        Public Overrides Property Text As String
            Get
                Return Label.Text
            End Get
            Set(value As String)
                Label.Text = value
            End Set
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraLayout.Utils

    ''' <summary>
    ''' The space around an item's control; kept for the designer, not used for placing.
    ''' </summary>
    Public Class Padding
        Public Sub New(left As Integer, right As Integer, top As Integer, bottom As Integer)
        End Sub
    End Class

End Namespace
