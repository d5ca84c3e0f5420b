' Stand-in for DevExpress: XtraForm, a plain Windows Forms form.
Namespace XtraEditors
    Public Class XtraForm
        Inherits Form
    End Class
End Namespace
