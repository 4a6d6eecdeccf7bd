<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplashView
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

    Friend WithEvents ProductTitle As System.Windows.Forms.Label
    Friend WithEvents LoadingMessage As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ProductTitle = New System.Windows.Forms.Label()
        Me.LoadingMessage = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ProductTitle
        '
        Me.ProductTitle.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ProductTitle.ForeColor = System.Drawing.Color.Yellow
        Me.ProductTitle.Location = New System.Drawing.Point(12, 20)
        Me.ProductTitle.Name = "ProductTitle"
        Me.ProductTitle.Size = New System.Drawing.Size(396, 80)
        Me.ProductTitle.TabIndex = 0
        Me.ProductTitle.Text = "翻訳の小道具 xTerminology" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "訳語ビューワ TermView"
        Me.ProductTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LoadingMessage
        '
        Me.LoadingMessage.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LoadingMessage.ForeColor = System.Drawing.Color.White
        Me.LoadingMessage.Location = New System.Drawing.Point(12, 115)
        Me.LoadingMessage.Name = "LoadingMessage"
        Me.LoadingMessage.Size = New System.Drawing.Size(396, 20)
        Me.LoadingMessage.TabIndex = 1
        Me.LoadingMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmSplashView
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(420, 150)
        Me.Controls.Add(Me.LoadingMessage)
        Me.Controls.Add(Me.ProductTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSplashView"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
End Class
