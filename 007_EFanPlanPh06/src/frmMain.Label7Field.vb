' Contributes frmMain's Label7 label field, declared WithEvents so Handles clauses can bind its
' events.
Imports C1.Win.C1FlexGrid


Partial Public Class frmMain
  Inherits System.Windows.Forms.Form

  Public WithEvents Label7 As System.Windows.Forms.Label

End Class
