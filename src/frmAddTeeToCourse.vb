Public Class frmAddTeeToCourse
    Inherits Form
End Class
