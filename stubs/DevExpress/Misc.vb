' Stand-in for DevExpress.XtraWaitForm, DevExpress.XtraRichEdit, DevExpress.XtraPdfViewer and
' DevExpress.XtraPrinting.BarCode (not served by any registry here): the progress panel, the rich
' text box, a PDF viewer that shows the path of its document, and the barcode symbology setting.
Imports DevExpress.Utils

Namespace DevExpress.XtraWaitForm

    Public Class ProgressPanel
        Inherits Control

        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearanceCaption As New AppearanceObject
        Public ReadOnly Property AppearanceDescription As New AppearanceObject
    End Class

End Namespace

Namespace DevExpress.XtraRichEdit

    Public Enum RichEditViewType
        PrintLayout
    End Enum

    Public Enum DocumentLayoutUnit
        Pixel
    End Enum

    Public Class RichEditControl
        Inherits RichTextBox

        Public Property AcceptsEscape As Boolean
        Public Property AcceptsReturn As Boolean
        Public Property ActiveViewType As RichEditViewType
        Public Property LayoutUnit As DocumentLayoutUnit
        Public Property MenuManager As Object
    End Class

End Namespace

Namespace DevExpress.XtraPdfViewer

    ''' <summary>
    ''' Holds the path of the loaded document and shows it; the PDF itself is not drawn.
    ''' </summary>
    Public Class PdfViewer
        Inherits Control

        Private _documentFilePath As String

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property MenuManager As Object

        ''' <summary>
        ''' The path given to LoadDocument; Nothing when no document is loaded.
        ''' </summary>
        Public ReadOnly Property DocumentFilePath As String
            Get
                Return _documentFilePath
            End Get
        End Property

        Public Sub LoadDocument(path As String)
            _documentFilePath = path
            Invalidate()
        End Sub

        Public Sub CloseDocument()
            _documentFilePath = Nothing
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            TextRenderer.DrawText(e.Graphics, _documentFilePath, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraPrinting.BarCode

    Public Enum Code128Charset
        CharsetAuto
    End Enum

    Public Class Code128Generator
        Public Property CharacterSet As Code128Charset
    End Class

End Namespace
