''' <summary>
''' Shows the V-belt example picture (a blank placeholder in this build).
''' </summary>
Public Class frmViewPics
End Class
