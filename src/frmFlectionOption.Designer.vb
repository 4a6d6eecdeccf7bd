<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFlectionOption
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkTransparent As System.Windows.Forms.CheckBox
    Friend WithEvents chkFlectionSource As System.Windows.Forms.CheckBox
    Friend WithEvents OKbutton As System.Windows.Forms.Button
    Friend WithEvents CnclButton As System.Windows.Forms.Button

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkTransparent = New System.Windows.Forms.CheckBox()
        Me.chkFlectionSource = New System.Windows.Forms.CheckBox()
        Me.OKbutton = New System.Windows.Forms.Button()
        Me.CnclButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'chkTransparent
        '
        Me.chkTransparent.Location = New System.Drawing.Point(20, 20)
        Me.chkTransparent.Name = "chkTransparent"
        Me.chkTransparent.Size = New System.Drawing.Size(380, 24)
        Me.chkTransparent.TabIndex = 0
        Me.chkTransparent.Text = "変形有りTOB（語尾変化した語も検索する）"
        '
        'chkFlectionSource
        '
        Me.chkFlectionSource.Location = New System.Drawing.Point(20, 55)
        Me.chkFlectionSource.Name = "chkFlectionSource"
        Me.chkFlectionSource.Size = New System.Drawing.Size(380, 24)
        Me.chkFlectionSource.TabIndex = 1
        Me.chkFlectionSource.Text = "変形原TOB（語尾変化の原形を求める）"
        '
        'OKbutton
        '
        Me.OKbutton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKbutton.ForeColor = System.Drawing.Color.Blue
        Me.OKbutton.Location = New System.Drawing.Point(200, 95)
        Me.OKbutton.Name = "OKbutton"
        Me.OKbutton.Size = New System.Drawing.Size(95, 30)
        Me.OKbutton.TabIndex = 2
        Me.OKbutton.Text = "OK"
        '
        'CnclButton
        '
        Me.CnclButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CnclButton.ForeColor = System.Drawing.Color.Blue
        Me.CnclButton.Location = New System.Drawing.Point(305, 95)
        Me.CnclButton.Name = "CnclButton"
        Me.CnclButton.Size = New System.Drawing.Size(95, 30)
        Me.CnclButton.TabIndex = 3
        Me.CnclButton.Text = "キャンセル"
        '
        'frmFlectionOption
        '
        Me.AcceptButton = Me.OKbutton
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.CancelButton = Me.CnclButton
        Me.ClientSize = New System.Drawing.Size(420, 140)
        Me.Controls.Add(Me.CnclButton)
        Me.Controls.Add(Me.OKbutton)
        Me.Controls.Add(Me.chkFlectionSource)
        Me.Controls.Add(Me.chkTransparent)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFlectionOption"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "語尾変化オプション"
        Me.ResumeLayout(False)

    End Sub
End Class
