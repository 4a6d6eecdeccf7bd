Partial Friend Class frmAboutMe
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents ProgramName As System.Windows.Forms.TextBox
    Public WithEvents OKbutton As System.Windows.Forms.Button
    Public WithEvents ProductLabel As System.Windows.Forms.Label
    Public WithEvents Line1 As System.Windows.Forms.Label
    Public WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents RunTime As System.Windows.Forms.Label
    Public WithEvents Copyright As System.Windows.Forms.Label
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAboutMe))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ProgramName = New System.Windows.Forms.TextBox()
        Me.OKbutton = New System.Windows.Forms.Button()
        Me.ProductLabel = New System.Windows.Forms.Label()
        Me.Line1 = New System.Windows.Forms.Label()
        Me.Version = New System.Windows.Forms.Label()
        Me.Copyright = New System.Windows.Forms.Label()
        Me.RunTime = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ProgramName
        '
        Me.ProgramName.AcceptsReturn = True
        Me.ProgramName.BackColor = System.Drawing.SystemColors.Window
        Me.ProgramName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ProgramName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProgramName.Font = New System.Drawing.Font("Times New Roman", 24.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgramName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProgramName.Location = New System.Drawing.Point(22, 40)
        Me.ProgramName.MaxLength = 0
        Me.ProgramName.Name = "ProgramName"
        Me.ProgramName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProgramName.Size = New System.Drawing.Size(567, 46)
        Me.ProgramName.TabIndex = 2
        Me.ProgramName.Text = "Text1"
        Me.ProgramName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'OKbutton
        '
        Me.OKbutton.BackColor = System.Drawing.SystemColors.Control
        Me.OKbutton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKbutton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKbutton.Location = New System.Drawing.Point(504, 135)
        Me.OKbutton.Name = "OKbutton"
        Me.OKbutton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKbutton.Size = New System.Drawing.Size(85, 51)
        Me.OKbutton.TabIndex = 0
        Me.OKbutton.Text = "OK"
        Me.OKbutton.UseVisualStyleBackColor = False
        '
        'ProductLabel
        '
        Me.ProductLabel.BackColor = System.Drawing.Color.Gray
        Me.ProductLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProductLabel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ProductLabel.ForeColor = System.Drawing.Color.Yellow
        Me.ProductLabel.Location = New System.Drawing.Point(28, 15)
        Me.ProductLabel.Name = "ProductLabel"
        Me.ProductLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProductLabel.Size = New System.Drawing.Size(354, 27)
        Me.ProductLabel.TabIndex = 4
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.Color.White
        Me.Line1.Location = New System.Drawing.Point(17, 195)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(571, 1)
        Me.Line1.TabIndex = 5
        '
        'Version
        '
        Me.Version.BackColor = System.Drawing.Color.Gray
        Me.Version.Cursor = System.Windows.Forms.Cursors.Default
        Me.Version.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Version.ForeColor = System.Drawing.Color.White
        Me.Version.Location = New System.Drawing.Point(420, 100)
        Me.Version.Name = "Version"
        Me.Version.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Version.Size = New System.Drawing.Size(174, 21)
        Me.Version.TabIndex = 3
        Me.Version.Text = "Version"
        '
        'Copyright
        '
        Me.Copyright.BackColor = System.Drawing.Color.Gray
        Me.Copyright.Cursor = System.Windows.Forms.Cursors.Default
        Me.Copyright.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Copyright.ForeColor = System.Drawing.Color.White
        Me.Copyright.Location = New System.Drawing.Point(39, 253)
        Me.Copyright.Name = "Copyright"
        Me.Copyright.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Copyright.Size = New System.Drawing.Size(550, 26)
        Me.Copyright.TabIndex = 1
        Me.Copyright.Text = "Copyright"
        '
        'RunTime
        '
        Me.RunTime.AutoSize = True
        Me.RunTime.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RunTime.ForeColor = System.Drawing.Color.White
        Me.RunTime.Location = New System.Drawing.Point(39, 213)
        Me.RunTime.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RunTime.Name = "RunTime"
        Me.RunTime.Size = New System.Drawing.Size(148, 20)
        Me.RunTime.TabIndex = 19
        Me.RunTime.Text = "RunTime Library"
        '
        'frmAboutMe
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(637, 307)
        Me.Controls.Add(Me.RunTime)
        Me.Controls.Add(Me.ProgramName)
        Me.Controls.Add(Me.OKbutton)
        Me.Controls.Add(Me.ProductLabel)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.Copyright)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAboutMe"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "バージョン情報"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
