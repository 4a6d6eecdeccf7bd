Imports xTerminologyCommon

Partial Friend Class frmAboutMe

    ' フォームのコントロールで装飾されたデフォルトのインスタンスを作成する
    Private Shared m_vb6FormDefInstance As frmAboutMe
    ''' <summary>
    ''' True only while the DefInstance getter is constructing a form, and reset to False as soon as
    ''' construction returns.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Returns a shared default instance, creating a new one when none exists or the last one has
    ''' been disposed.
    ''' </summary>
    Public Shared Property DefInstance() As frmAboutMe
        Get
            ' A disposed form cannot be shown again, so a closed instance is replaced with a fresh
            ' one here instead of being returned.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag makes the constructor register the new form as the default instance.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmAboutMe()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal value As frmAboutMe)
            ' Assigning Nothing makes the next read of DefInstance build a new form.
            m_vb6FormDefInstance = value
        End Set
    End Property

    Private Sub AboutMe_v_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim vVersion As String
        Dim vCopyRight As String

        Dim thisAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()

        Me.ProgramName.Text = FileVersionInfo.GetVersionInfo(thisAssembly.Location).ProductName
        vVersion = FileVersionInfo.GetVersionInfo(thisAssembly.Location).FileMajorPart & "." & FileVersionInfo.GetVersionInfo(thisAssembly.Location).FileMinorPart _
                        & "." & FileVersionInfo.GetVersionInfo(thisAssembly.Location).FileBuildPart
        Me.Version.Text = "Version " & vVersion
        ' The runtime text is fixed and is not read from the running environment.
        RunTime.Text = "RunTime Library：　.NET Framework 4"
        vCopyRight = FileVersionInfo.GetVersionInfo(thisAssembly.Location).LegalCopyright
        thisAssembly = Nothing
        Me.Copyright.Text = "Copyright(C) By " & vCopyRight
        Me.ProductLabel.Text = "翻訳の小道具 xTerminology シリーズ"
    End Sub
    Private Sub OkButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKbutton.Click
        Me.Close()
    End Sub

End Class
