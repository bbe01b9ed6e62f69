''' <summary>
''' Form with no members of its own here; UpdateForm and the tests read its VersionLabel and
''' ApplicationTitle.
''' </summary>
Public Class StartForm

End Class
