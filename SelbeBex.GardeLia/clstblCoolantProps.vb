''' <summary>
''' Adds nothing to bsetblCoolantProps; all behaviour is inherited.
''' </summary>
Public Class clstblCoolantProps
  Inherits bsetblCoolantProps

End Class
