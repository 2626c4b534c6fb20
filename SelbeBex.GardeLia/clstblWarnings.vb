''' <summary>
''' Declares no members; all of its behaviour comes from bsetblWarnings.
''' </summary>
Public Class clstblWarnings
    Inherits bsetblWarnings


End Class
