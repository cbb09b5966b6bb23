' Shows a report in an ActiveReports viewer, maximized, with print and close buttons added to the
' viewer's toolbar. F1 or the close button shuts the form. F9 or the print button opens a print
' dialog and prints the document. After printing it gets a date and sequence number from
' gobjCommDB, writes a log entry and closes with DialogResult.Yes.
Imports GrapeCity.ActiveReports.PrintExtension

Public Class frmView
    Public Sub New()
        InitializeComponent()
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .Text = ""
            .ControlBox = False
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            ' KeyPreview lets the form's KeyDown see F1 and F9 even while the viewer control has
            ' focus.
            .KeyPreview = True

            .Viewer1.ReportViewer.Zoom = 0.9
            .WindowState = System.Windows.Forms.FormWindowState.Maximized
        End With
    End Sub

    Private Sub frmView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub frmView_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' Appends the two form-level buttons after the viewer's built-in toolbar items.
        Dim toolStrip As System.Windows.Forms.ToolStrip = Me.Viewer1.Toolbar.ToolStrip

        toolStrip.Items.Add(btnPrint)
        toolStrip.Items.Add(btnClose)

        Me.Refresh()

    End Sub
    Private Sub frmView_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        ElseIf e.KeyCode = Keys.F9 Then
            subPRINT_Go()
        End If

    End Sub
    Private Sub subPRINT_Go()

        Dim dlg As New PrintDialog

        Me.Refresh()

        With dlg
            .Document = Me.Viewer1.Document.Printer
            .AllowPrintToFile = False
            ' Only multi-page documents get a preset range: with 3 pages the dialog opens on
            ' SomePages, from 1 to 3. A single page prints whole.
            If 1 < Viewer1.Document.Pages.Count Then
                .AllowSomePages = True
                .PrinterSettings.PrintRange = Printing.PrintRange.SomePages
                .PrinterSettings.FromPage = 1
                .PrinterSettings.ToPage = Me.Viewer1.Document.Pages.Count
            End If
        End With

        If DialogResult.OK = dlg.ShowDialog Then
            Cursor = Cursors.WaitCursor
            Me.Refresh()

            ' The printer settings chosen in the dialog apply here, because dlg.Document was set
            ' to this document's Printer.
            GrapeCity.ActiveReports.PrintExtension.Print(Me.Viewer1.Document, False, False, False)
            Cursor = Cursors.Default


            ' These two calls come before the log line so that mintPrintSEQ_999 already holds the
            ' new number. The Format pads it to eight digits, so 42 becomes 00000042.
            gobjCommDB.pfcGetSysdate()
            gobjCommDB.pfcGetRenbanSEQ_999()

            '履歴データテーブルへの出力処理
            gobjCommDB.psbログ出力(gstrPGMID & _
                        ",店間移動伝票印字 ,文書管理連番 :" & _
                        Format(gobjCommDB.mintPrintSEQ_999, "00000000") & _
                        ",担当者 : " & glngIni担当者.ToString)

            ' Yes, rather than OK, marks a completed print. F1 sets Cancel instead.
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()
        End If

        dlg = Nothing

    End Sub

    Private WithEvents btnClose As New System.Windows.Forms.ToolStripButton("F1 終了")

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private WithEvents btnPrint As New System.Windows.Forms.ToolStripButton("F9 印刷")
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        subPRINT_Go()
    End Sub


End Class
