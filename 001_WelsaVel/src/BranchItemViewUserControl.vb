' Declares an empty user control class with no members or behavior.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Rebar

Public Class BranchItemViewUserControl

End Class
