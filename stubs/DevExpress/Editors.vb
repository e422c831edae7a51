' Stand-in for DevExpress.XtraEditors (not served by any registry here): the form, button, label,
' panel, group box, picture and barcode controls, each on the nearest Windows Forms control.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Svg
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraPrinting.BarCode

Namespace DevExpress.XtraEditors

    Public Enum ImageLocation
        [Default]
        TopLeft
    End Enum

    Public Enum LabelAutoSizeMode
        [Default]
        None
        Vertical
    End Enum

    Public Class XtraForm
        Inherits Form

        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property IconOptions As New FormIconOptions
    End Class

    Public Class FormIconOptions
        Public Property Icon As Icon
    End Class

    ''' <summary>
    ''' The image of a button, group caption or column. With an owner button, Image is the image the
    ''' button shows.
    ''' </summary>
    Public Class ImageOptions
        Private ReadOnly _owner As ButtonBase
        Private _image As Image

        Public Sub New(Optional owner As ButtonBase = Nothing)
            _owner = owner
        End Sub

        Public Property Alignment As StringAlignment
        Public Property Location As ImageLocation
        Public Property SvgImage As SvgImage

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                If _owner IsNot Nothing Then _owner.Image = value
            End Set
        End Property
    End Class

    Public Class SimpleButton
        Inherits Button

        Public Sub New()
            ImageOptions = New ImageOptions(Me)
            AddHandler Appearance.Changed, Sub() Appearance.ApplyTo(Me)
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property ImageOptions As ImageOptions
        Public Property StyleController As Object
    End Class

    ''' <summary>
    ''' A label whose Appearance sets its font, colours and text alignment. When its text is set, it
    ''' sizes itself to the text, unless AutoSizeMode is None or Vertical. In a layout control (its
    ''' StyleController) it keeps the size it is given, only widened to show a longer text whole.
    ''' </summary>
    Public Class LabelControl
        Inherits Label

        Public Sub New()
            AddHandler Appearance.Changed, AddressOf Appearance_Changed
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property AutoSizeMode As LabelAutoSizeMode
        Public Shadows Property BorderStyle As BorderStyles
        Public Property StyleController As Object

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            AutoSize = AutoSizeMode = LabelAutoSizeMode.Default AndAlso StyleController Is Nothing
            If StyleController IsNot Nothing Then Width = Math.Max(Width, PreferredWidth)
            MyBase.OnTextChanged(e)
        End Sub

        Private Sub Appearance_Changed(sender As Object, e As EventArgs)
            Appearance.ApplyTo(Me)
            TextAlign = Appearance.ToContentAlignment()
        End Sub
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit : End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit : End Sub
    End Class

    Public Class GroupControl
        Inherits GroupBox
        Implements ISupportInitialize

        Public ReadOnly Property CaptionImageOptions As New ImageOptions

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit : End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit : End Sub
    End Class

    Public Class PictureEdit
        Inherits PictureBox

        Public Sub New()
            Properties = New RepositoryItemPictureEdit(Me)
        End Sub

        Public ReadOnly Property Properties As RepositoryItemPictureEdit
        Public Property MenuManager As Object

        ''' <summary>
        ''' The image shown; a value that is not an Image shows none.
        ''' </summary>
        Public Property EditValue As Object
            Get
                Return Image
            End Get
            Set(value As Object)
                Image = TryCast(value, Image)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Shows its Text under plain bars drawn from the bits of its characters. The bars are not a
    ''' readable Code 128; the text is drawn whatever ShowText says, so that a person can read it.
    ''' </summary>
    Public Class BarCodeControl
        Inherits Control

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            BackColor = Color.White
        End Sub

        Public Property HorizontalAlignment As HorzAlignment
        Public Property ShowText As Boolean = True
        Public Property Symbology As Code128Generator

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim area As Rectangle = DisplayRectangle
            Dim textHeight As Integer = Font.Height
            Dim bits As Integer = Text.Length * 8
            If bits > 0 Then
                Dim moduleWidth As Single = CSng(area.Width) / bits
                For i As Integer = 0 To bits - 1
                    If (AscW(Text(i \ 8)) >> (7 - i Mod 8) And 1) = 1 Then
                        e.Graphics.FillRectangle(Brushes.Black, area.Left + i * moduleWidth, area.Top, moduleWidth, area.Height - textHeight)
                    End If
                Next
            End If
            Dim textArea As New Rectangle(area.Left, area.Bottom - textHeight, area.Width, textHeight)
            TextRenderer.DrawText(e.Graphics, Text, Font, textArea, ForeColor, TextFormatFlags.HorizontalCenter)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Enum BorderStyles
        [Default]
        NoBorder
    End Enum

    Public Enum PictureSizeMode
        Clip
        Stretch
    End Enum

End Namespace

Namespace DevExpress.XtraEditors.Repository

    ''' <summary>
    ''' The settings of a PictureEdit; SizeMode sets how its picture box shows the image.
    ''' </summary>
    Public Class RepositoryItemPictureEdit
        Implements ISupportInitialize

        Private ReadOnly _owner As PictureBox
        Private _sizeMode As PictureSizeMode

        Friend Sub New(owner As PictureBox)
            _owner = owner
        End Sub

        Public Property SizeMode As PictureSizeMode
            Get
                Return _sizeMode
            End Get
            Set(value As PictureSizeMode)
                _sizeMode = value
                _owner.SizeMode = If(value = PictureSizeMode.Stretch, PictureBoxSizeMode.StretchImage, PictureBoxSizeMode.Normal)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit : End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit : End Sub
    End Class

End Namespace
