' Stand-in for DevExpress.Utils, DevExpress.Data, DevExpress.Skins and DevExpress.LookAndFeel (not
' served by any registry here): appearance and tool-tip objects, the enums the designers set, the
' invalid row handle, the skin manager and the look-and-feel components.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports System.Reflection

Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum VertAlignment
        [Default]
        Top
        Center
        Bottom
    End Enum

    Public Enum WordWrap
        [Default]
        Wrap
        NoWrap
    End Enum

    Public Enum FormatType
        None
        Numeric
        DateTime
    End Enum

    ''' <summary>
    ''' A .NET format string (as in String.Format) and the kind of value it is for.
    ''' </summary>
    Public Class FormatInfo
        Public Property FormatString As String
        Public Property FormatType As FormatType
    End Class

    ''' <summary>
    ''' Colours, font and text options of a control part. Changed is raised when a colour, the font or
    ''' an alignment changes, so that the owner can show the new value.
    ''' </summary>
    Public Class AppearanceObject
        Private _backColor As Color
        Private _foreColor As Color
        Private _font As Font

        Public Event Changed As EventHandler

        Public Sub New()
            TextOptions = New TextOptions(Sub() RaiseEvent Changed(Me, EventArgs.Empty))
        End Sub

        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As TextOptions
        Public Property BackColor2 As Color
        Public Property BorderColor As Color
        Public Property GradientMode As LinearGradientMode

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                SetField(_backColor, value)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                SetField(_foreColor, value)
            End Set
        End Property

        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(value As Font)
                SetField(_font, value)
            End Set
        End Property

        ''' <summary>
        ''' Puts the colours and font that are set (not empty) on a control.
        ''' </summary>
        Friend Sub ApplyTo(target As Control)
            If _font IsNot Nothing Then target.Font = _font
            If Not _backColor.IsEmpty Then target.BackColor = _backColor
            If Not _foreColor.IsEmpty Then target.ForeColor = _foreColor
        End Sub

        ''' <summary>
        ''' The text alignment of TextOptions as a ContentAlignment; Default is top left.
        ''' </summary>
        Friend Function ToContentAlignment() As ContentAlignment
            Dim column As Integer = Math.Max(0, TextOptions.HAlignment - 1)
            Dim row As Integer = Math.Max(0, TextOptions.VAlignment - 1)
            Return CType(1 << (row * 4 + column), ContentAlignment)
        End Function

        Private Sub SetField(Of T)(ByRef field As T, value As T)
            field = value
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseBackColor As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseBorderColor As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    Public Class TextOptions
        Private ReadOnly _changed As Action
        Private _hAlignment As HorzAlignment
        Private _vAlignment As VertAlignment

        Friend Sub New(changed As Action)
            _changed = changed
        End Sub

        Public Property WordWrap As WordWrap

        Public Property HAlignment As HorzAlignment
            Get
                Return _hAlignment
            End Get
            Set(value As HorzAlignment)
                _hAlignment = value
                _changed()
            End Set
        End Property

        Public Property VAlignment As VertAlignment
            Get
                Return _vAlignment
            End Get
            Set(value As VertAlignment)
                _vAlignment = value
                _changed()
            End Set
        End Property
    End Class

    Public Class ToolTipItem
        Public Property Text As String
    End Class

    Public Class ToolTipTitleItem
        Inherits ToolTipItem
    End Class

    ''' <summary>
    ''' The items of a SuperToolTip; Changed is raised when one is added or they are cleared.
    ''' </summary>
    Public Class ToolTipItemCollection
        Inherits Collection(Of ToolTipItem)

        Public Event Changed As EventHandler

        Public Overloads Sub Add(text As String)
            Add(New ToolTipItem With {.Text = text})
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As ToolTipItem)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class SuperToolTip
        Public ReadOnly Property Items As New ToolTipItemCollection

        ''' <summary>
        ''' The items' texts, one a line, as a plain tool tip shows them.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return String.Join(Environment.NewLine, Items.Select(Function(item) item.Text))
        End Function
    End Class

End Namespace

Namespace DevExpress.Utils.Svg

    ''' <summary>
    ''' A vector image read from resources. It is not drawn here.
    ''' </summary>
    <TypeConverter(GetType(SvgImageConverter))>
    Public Class SvgImage
    End Class

    ''' <summary>
    ''' Turns the bytes of a resource entry back into an SvgImage, as preserialized resources ask.
    ''' </summary>
    Public Class SvgImageConverter
        Inherits TypeConverter

        Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As Type) As Boolean
            Return sourceType Is GetType(Byte()) OrElse MyBase.CanConvertFrom(context, sourceType)
        End Function

        Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As CultureInfo, value As Object) As Object
            If TypeOf value Is Byte() Then Return New SvgImage()
            Return MyBase.ConvertFrom(context, culture, value)
        End Function
    End Class

End Namespace

Namespace DevExpress.Utils.Behaviors

    Public Class BehaviorManager
        Inherits Component
        Implements ISupportInitialize

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit : End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit : End Sub
    End Class

End Namespace

Namespace DevExpress.Data

    Public Class DataControllerBase
        ''' <summary>
        ''' The row handle that stands for no row.
        ''' </summary>
        Public Const InvalidRow As Integer = Integer.MinValue
    End Class

    Public Enum ColumnSortOrder
        None
        Ascending
        Descending
    End Enum

    Public Enum UnboundColumnType
        Bound
        [Boolean]
    End Enum

End Namespace

Namespace DevExpress.Skins

    ''' <summary>
    ''' Keeps the assemblies that hold skins.
    ''' </summary>
    Public Class SkinManager
        Private ReadOnly _assemblies As New List(Of Assembly)

        Public Shared ReadOnly Property [Default] As New SkinManager

        Public ReadOnly Property RegisteredAssemblies As IReadOnlyList(Of Assembly)
            Get
                Return _assemblies.AsReadOnly()
            End Get
        End Property

        Public Sub RegisterAssembly(assembly As Assembly)
            _assemblies.Add(assembly)
        End Sub
    End Class

End Namespace

Namespace DevExpress.LookAndFeel

    Public Class UserLookAndFeel
        Public Property SkinName As String
        Public Property UseDefaultLookAndFeel As Boolean = True
    End Class

    Public Class DefaultLookAndFeel
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
    End Class

End Namespace
