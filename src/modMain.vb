'共通変数と起動処理
Module modMain
    ''' <summary>
    ''' Main opens the viewer only if this is no longer -1 once the selection dialog has closed.
    ''' </summary>
    Public gintSelectKubn As Integer = -1      'コピー後の区分 (一覧の位置、-1 は未選択)
    Public gobjCommDB As clsCommDB
    Public gstrPGMID As String
    Public glngIni担当者 As Long

    '起動: H0302MT.exe <店間移動伝票の文書ファイル>
    Public Sub Main(ByVal args As String())
        Dim strConnect As String = ""

        ' Also used as the INI file name, so the program reads H0302MT.ini from beside the exe.
        gstrPGMID = "H0302MT"

        'INIファイル (exe と同じフォルダ) の読込
        For Each strLine As String In IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, gstrPGMID & ".ini"))
            ' Only the first '=' splits the line and only the key is trimmed, so a connection
            ' string that itself contains '=' is kept whole.
            Dim intPos As Integer = strLine.IndexOf("=")
            If intPos < 0 Then Continue For
            Select Case strLine.Substring(0, intPos).Trim
                Case "担当者" : glngIni担当者 = CLng(strLine.Substring(intPos + 1))
                Case "DB" : strConnect = strLine.Substring(intPos + 1)
            End Select
        Next
        gobjCommDB = New clsCommDB(strConnect)

        Using frm As New FrmSelectKubn
            frm.ShowDialog()
        End Using
        If gintSelectKubn = -1 Then Exit Sub

        Using frm As New frmView
            ' Needs at least one argument. Starting without one throws here, after a division has
            ' already been chosen.
            frm.Viewer1.LoadDocument(args(0))
            frm.ShowDialog()
        End Using
    End Sub
End Module
