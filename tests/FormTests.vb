Public Class FormTests

    ''' <summary>
    ''' ProjectManager.gSetFlectionOption shows frmFlectionOption modally and keeps the check boxes
    ''' only when ShowDialog returns OK; here OK is clicked as soon as the dialog is shown.
    ''' </summary>
    <Fact>
    Public Sub FlectionOptionOkReturnsOkAndKeepsChecks()
        Using f As New TermView.frmFlectionOption()
            Dim chk As CheckBox = CType(f.Controls("chkTransparent"), CheckBox)
            chk.CheckState = CheckState.Checked
            AddHandler f.Shown, Sub()
                                    CType(f.Controls("OKbutton"), Button).PerformClick()
                                    ' Closing when the click set nothing makes a broken button fail
                                    ' the test instead of leaving the dialog open.
                                    If f.DialogResult = DialogResult.None Then f.Close()
                                End Sub
            Assert.Equal(DialogResult.OK, f.ShowDialog())
            Assert.Equal(CheckState.Checked, chk.CheckState)
        End Using
    End Sub

End Class
