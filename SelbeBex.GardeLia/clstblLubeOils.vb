''' <summary>
''' All members come from bsetblLubeOils, and nothing is added here.
''' </summary>
Public Class clstblLubeOils
  Inherits bsetblLubeOils

End Class
