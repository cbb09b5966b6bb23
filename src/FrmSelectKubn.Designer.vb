Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSelectKubn
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lbl区分 = New System.Windows.Forms.Label()
        Me.cboKUBUN = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.Location = New System.Drawing.Point(47, 130)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(101, 32)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "選択"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(207, 130)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(101, 32)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Black
        Me.lblTitle.Location = New System.Drawing.Point(0, 26)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(343, 24)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "コピー後の区分を選択してください"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl区分
        '
        Me.lbl区分.BackColor = System.Drawing.Color.Transparent
        Me.lbl区分.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl区分.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl区分.Location = New System.Drawing.Point(22, 54)
        Me.lbl区分.Name = "lbl区分"
        Me.lbl区分.Size = New System.Drawing.Size(126, 28)
        Me.lbl区分.TabIndex = 7
        Me.lbl区分.Tag = "3"
        Me.lbl区分.Text = "区分 :"
        Me.lbl区分.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboKUBUN
        '
        Me.cboKUBUN.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cboKUBUN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKUBUN.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboKUBUN.FormattingEnabled = True
        Me.cboKUBUN.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cboKUBUN.Items.AddRange(New Object() {"01 仕入", "02 返品", "03 値引", "04 売変", "11 現金仕入", "12 現金返品"})
        Me.cboKUBUN.Location = New System.Drawing.Point(152, 54)
        Me.cboKUBUN.Name = "cboKUBUN"
        Me.cboKUBUN.Size = New System.Drawing.Size(145, 29)
        Me.cboKUBUN.TabIndex = 1
        Me.cboKUBUN.Tag = "1"
        '
        'FrmSelectKubn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(343, 185)
        Me.Controls.Add(Me.cboKUBUN)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lbl区分)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSelectKubn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " 区分選択"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents lbl区分 As System.Windows.Forms.Label
    Friend WithEvents cboKUBUN As System.Windows.Forms.ComboBox
End Class
