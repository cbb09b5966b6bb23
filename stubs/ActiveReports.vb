' 代替品 (stand-in): GrapeCity ActiveReports のビューアと印刷拡張の代わり。本物はどのレジストリにもない商用の
' レンダラーなので、frmView と起動処理が使うメンバーだけを持つ。文書は UTF-8 のテキストファイルで、
' 改ページ (フォームフィード) ごとに 1 ページ。ビューアは現在ページのテキストを表示する。

Namespace GrapeCity.Viewer.Common.Model
    Public Enum ViewType
        Report
    End Enum
End Namespace

Namespace GrapeCity.ActiveReports.Document
    '文書: ページのテキストとプリンター
    Public Class SectionDocument
        Public ReadOnly Pages As New List(Of String)
        Public ReadOnly Printer As New PrintDocument

        Public Sub New(ByVal strFileName As String)
            Pages.AddRange(IO.File.ReadAllText(strFileName, Text.Encoding.UTF8).Split(ChrW(12)))
        End Sub
    End Class
End Namespace

Namespace GrapeCity.ActiveReports
    Public Module PrintExtension
        'Printer.PrinterSettings の範囲のページを、選ばれたプリンターへ 1 ページずつ印刷する
        Public Function Print(ByVal document As Document.SectionDocument, ByVal showPrintDialog As Boolean,
                              ByVal showPrintProgressDialog As Boolean, ByVal usePrintingThread As Boolean) As Boolean
            ' The three Boolean arguments are ignored and the result is always True. The real
            ' ActiveReports Print shows a print dialog when showPrintDialog is True, and it
            ' reports a cancelled dialog in its result.
            Dim settings As PrinterSettings = document.Printer.PrinterSettings
            Dim intPage As Integer = 0
            Dim intLast As Integer = document.Pages.Count - 1
            If settings.PrintRange = PrintRange.SomePages Then
                intPage = settings.FromPage - 1
                intLast = settings.ToPage - 1
            End If
            Dim handler As PrintPageEventHandler =
                Sub(sender, e)
                    e.Graphics.DrawString(document.Pages(intPage), SystemFonts.DefaultFont, Brushes.Black, e.MarginBounds)
                    intPage += 1
                    e.HasMorePages = intPage <= intLast
                End Sub
            AddHandler document.Printer.PrintPage, handler
            document.Printer.PrintController = New StandardPrintController
            document.Printer.Print()
            RemoveHandler document.Printer.PrintPage, handler
            Return True
        End Function
    End Module
End Namespace

Namespace GrapeCity.ActiveReports.Viewer.Win
    'ツールバー: ToolStrip をビューアの上に表示する
    Public Class Toolbar
        Public ReadOnly ToolStrip As New ToolStrip

        Public Property Font As Font
            Get
                Return ToolStrip.Font
            End Get
            Set(ByVal value As Font)
                ToolStrip.Font = value
            End Set
        End Property
    End Class

    'ビューア: ツールバーと現在ページのテキスト。ReportViewer はビューア自身を返す
    Public Class Viewer
        Inherits UserControl

        Public ReadOnly Toolbar As New Toolbar
        Public ReadOnly TableOfContents As New Control
        Public MultiplePageCols, MultiplePageRows As Integer
        Public ViewType As GrapeCity.Viewer.Common.Model.ViewType
        Public Zoom As Single = 1
        Public Document As ActiveReports.Document.SectionDocument
        Private ReadOnly mlblPage As New Label With {.Dock = DockStyle.Fill, .BackColor = Color.White}
        Private mintCurrentPage As Integer

        Public Sub New()
            Controls.Add(mlblPage)
            Controls.Add(Toolbar.ToolStrip)
        End Sub

        Public ReadOnly Property ReportViewer As Viewer
            Get
                Return Me
            End Get
        End Property

        Public Property CurrentPage As Integer
            Get
                Return mintCurrentPage
            End Get
            Set(ByVal value As Integer)
                mintCurrentPage = value
                If Document IsNot Nothing Then mlblPage.Text = Document.Pages(value)
            End Set
        End Property

        '文書ファイルを読み込み、先頭ページを表示する
        Public Sub LoadDocument(ByVal strFileName As String)
            Document = New ActiveReports.Document.SectionDocument(strFileName)
            CurrentPage = 0
        End Sub
    End Class
End Namespace
