''' <summary>
''' ProjectManager.gSetFlectionOption fills the two check boxes, shows this form modally and reads
''' them back when ShowDialog returns OK. The buttons' DialogResult values close the form.
''' </summary>
Public Class frmFlectionOption
End Class
