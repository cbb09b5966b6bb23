Imports MySqlConnector

'ジョブごとのテスト: 起動処理 (Main) を実行し、前面に出たフォームを Timer で順に操作する
Public Class JobTests
    ''' <summary>
    ''' Must name the same database as the DB line of H0302MT.ini, because 履歴件数 counts rows that the
    ''' program itself inserts.
    ''' </summary>
    Private Const DB As String = "Server=127.0.0.1;Database=h0302mt;User ID=h0302mt;Password=h0302mt"
    Private ReadOnly mstrSlip As String = IO.Path.Combine(IO.Path.GetTempPath(), "H0302MT_test.txt")

    Public Sub New()
        ' The form feeds split this text into three pages, which the print test expects as pages 1
        ' to 3 and as three PDF pages.
        IO.File.WriteAllText(mstrSlip, "1頁" & vbFormFeed & "2頁" & vbFormFeed & "3頁")
    End Sub

    '新しく前面に出たフォームごとに次の操作を行う。操作後も残るフォームは 6 秒で閉じる。出たフォームを返す
    Private Function Run(ByVal ParamArray steps As Action(Of Form)()) As List(Of Form)
        Dim seen As New List(Of Form)
        Dim intWait As Integer = 0
        ' Tick is a WinForms timer event, so it runs on the UI thread inside the modal ShowDialog
        ' loops that Main enters.
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick,
            Sub()
                Dim forms As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
                If forms.Count = 0 Then Return
                ' The last open form is treated as the one in front, since each modal dialog opens
                ' after its owner.
                Dim frm As Form = forms.Last
                ' A step runs only when a different form from the previous one is on top, so a
                ' step that opens another dialog hands the next step to that dialog.
                If seen.Count < steps.Length AndAlso (seen.Count = 0 OrElse frm IsNot seen.Last) Then
                    Dim stp As Action(Of Form) = steps(seen.Count)
                    seen.Add(frm)
                    ' BeginInvoke lets Tick return before the step runs, because the step may
                    ' itself block in a ShowDialog.
                    frm.BeginInvoke(Sub() stp(frm))
                    intWait = 0
                Else
                    intWait += 1
                    ' After 21 idle ticks of 300 ms (about 6.3 s) the form is closed and recorded
                    ' again, so a leftover form raises seen.Count.
                    If intWait > 20 Then seen.Add(frm) : frm.Close()
                End If
            End Sub
        tmr.Start()
        ' Main blocks until its last dialog closes, so the timer stops only after the whole
        ' scripted session has finished.
        modMain.Main({mstrSlip})
        tmr.Stop()
        Return seen
    End Function

    Private Sub 選択(ByVal frm As Form)
        With CType(frm, FrmSelectKubn)
            .cboKUBUN.SelectedItem = "11 現金仕入"
            .btnOK.PerformClick()
        End With
    End Sub

    Private Sub Press(ByVal frm As Form, ByVal key As Keys)
        ' Invokes the protected Control.OnKeyDown through reflection, so the form's key handling
        ' runs as if the key had been pressed.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {New KeyEventArgs(key)})
    End Sub

    Private Function 履歴件数(ByVal strLike As String) As Long
        ' Only rows from the last day count, so older runs that logged the same sequence number do
        ' not match.
        Using con As New MySqlConnection(DB), cmd As New MySqlCommand("SELECT COUNT(*) FROM 履歴データ WHERE 内容 LIKE @p AND 処理日時 > NOW() - INTERVAL 1 DAY", con)
            con.Open()
            cmd.Parameters.AddWithValue("@p", strLike)
            Return CLng(cmd.ExecuteScalar())
        End Using
    End Function

    '印刷で $HOME/PDF (CUPS-PDF キュー) に新しく出た PDF のページ数
    Private Function 新しいPDFのページ数(ByVal strDir As String, ByVal intBefore As Integer) As Integer
        ' Polls up to 60 times at 500 ms (30 s) for more files than intBefore, then waits a
        ' further second for the file to be completely written.
        For i As Integer = 1 To 60
            Threading.Thread.Sleep(500)
            If IO.Directory.Exists(strDir) AndAlso IO.Directory.GetFiles(strDir).Length > intBefore Then Exit For
        Next
        Threading.Thread.Sleep(1000)
        Dim strNewest As String = IO.Directory.GetFiles(strDir).OrderBy(Function(f) IO.File.GetLastWriteTime(f)).Last
        ' Code page 28591 maps each byte to one character, so the binary PDF reads without
        ' decoding errors. Each /Type /Page object counts once, and \b keeps /Pages from matching.
        Return Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(strNewest, Text.Encoding.GetEncoding(28591)), "/Type\s*/Page\b").Count
    End Function

    <Fact>
    Public Sub 区分選択_一覧の位置を渡しキャンセルと未選択はマイナス1で終了()
        Dim seen As List(Of Form) = Run(AddressOf 選択, Sub(f) f.Close())
        ' 4 is the list position of "11 現金仕入", not its code 11.
        Assert.Equal(4, gintSelectKubn)
        Assert.IsType(Of frmView)(seen(1))

        seen = Run(Sub(f) CType(f, FrmSelectKubn).btnCancel.PerformClick())
        Assert.Equal(-1, gintSelectKubn)
        Assert.Single(seen)

        ' Preset to 4 to show that OK with nothing chosen resets the value to -1 and does not keep
        ' the old one.
        gintSelectKubn = 4
        seen = Run(Sub(f) CType(f, FrmSelectKubn).btnOK.PerformClick())
        Assert.Equal(-1, gintSelectKubn)
        Assert.Single(seen)
    End Sub

    <Fact>
    Public Sub 表示_ツールバーに印刷と終了が加わりF1と終了ボタンで閉じる()
        Dim strItems As String = ""
        Dim seen As List(Of Form) = Run(AddressOf 選択,
            Sub(f)
                strItems = String.Join(",", CType(f, frmView).Viewer1.Toolbar.ToolStrip.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
                Press(f, Keys.F1)
            End Sub)
        Assert.Equal("F9 印刷,F1 終了", strItems)
        Assert.Equal(2, seen.Count)
        Assert.Equal(DialogResult.Cancel, seen(1).DialogResult)

        seen = Run(AddressOf 選択,
            Sub(f) CType(f, frmView).Viewer1.Toolbar.ToolStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "F1 終了").PerformClick())
        Assert.Equal(2, seen.Count)
    End Sub

    <Fact>
    Public Sub 印刷_全ページを印刷し連番付きの履歴を出力してYesで閉じる()
        Dim strPDF As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim intBefore As Integer = If(IO.Directory.Exists(strPDF), IO.Directory.GetFiles(strPDF).Length, 0)
        ' Steps: the selection dialog, then the viewer (F9), then the form that F9 brings up,
        ' confirmed through its AcceptButton.
        Dim seen As List(Of Form) = Run(AddressOf 選択, Sub(f) Press(f, Keys.F9), Sub(f) f.AcceptButton.PerformClick())
        Dim settings As Drawing.Printing.PrinterSettings = CType(seen(1), frmView).Viewer1.Document.Printer.PrinterSettings
        Assert.Equal({1, 3}, {settings.FromPage, settings.ToPage})
        Assert.Equal(DialogResult.Yes, seen(1).DialogResult)
        Assert.Equal(3, 新しいPDFのページ数(strPDF, intBefore))
        Dim intSEQ As Integer = gobjCommDB.mintPrintSEQ_999
        ' The log text joins the program ID, the slip label, the sequence padded to eight digits
        ' (42 becomes 00000042) and 担当者 from the INI, here 123.
        Assert.Equal(1L, 履歴件数("H0302MT,店間移動伝票印字 ,文書管理連番 :" & intSEQ.ToString("00000000") & ",担当者 : 123"))

        Run(AddressOf 選択, Sub(f) Press(f, Keys.F9), Sub(f) f.AcceptButton.PerformClick())
        ' A second print draws the next sequence value, one above the first.
        Assert.Equal(intSEQ + 1, gobjCommDB.mintPrintSEQ_999)
        Assert.Equal(1L, 履歴件数("%文書管理連番 :" & (intSEQ + 1).ToString("00000000") & "%"))
    End Sub

    <Fact>
    Public Sub 印刷取消_履歴を出力せずビューアは開いたまま()
        Dim lngCount As Long = 履歴件数("%")
        ' Cancelling the form opened by F9 brings the viewer back to the front. It differs from
        ' seen.Last, so the fourth step runs on it, and seen(3) is seen(1).
        Dim seen As List(Of Form) = Run(AddressOf 選択, Sub(f) Press(f, Keys.F9), Sub(f) f.CancelButton.PerformClick(), Sub(f) Press(f, Keys.F1))
        Assert.Equal(4, seen.Count)
        Assert.Same(seen(1), seen(3))
        Assert.Equal(DialogResult.Cancel, seen(3).DialogResult)
        ' '%' matches every row from the last day, so an unchanged count shows that the cancelled
        ' print logged nothing.
        Assert.Equal(lngCount, 履歴件数("%"))
    End Sub
End Class
