Public Class frmAddParticipant
    Inherits Form
End Class
