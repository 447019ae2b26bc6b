' Placeholder until the school holiday overview is written (issue 4).
Public Class frmFerienUebersicht
    Inherits Form
    Friend WithEvents clYear As New ComboBox
End Class
