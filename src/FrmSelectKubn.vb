''' <summary>
''' Dialog that reports the user's choice from cboKUBUN through the shared variable gintSelectKubn
''' and then closes itself. OK stores the selected index and Cancel stores -1, so a cancel is told
''' apart from any listed item, whose index starts at 0.
''' </summary>
Public Class FrmSelectKubn
    Private Sub FrmSelectKubn_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    Private Sub FrmSelectKubn_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

    End Sub

    Private Sub FrmSelectKubn_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
            Case Keys.F5
            Case Keys.F7
            Case Keys.F8, Keys.F9, Keys.F11, Keys.F12
            Case Keys.ShiftKey
            Case Else
        End Select
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        gintSelectKubn = cboKUBUN.SelectedIndex
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        gintSelectKubn = -1
        Me.Close()
    End Sub
End Class
