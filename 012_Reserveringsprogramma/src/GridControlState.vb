''' <summary>
''' Saved view state of a price grid. usrPrijzenbeheer keeps a field of this type but stores
''' nothing in it, so the class has no members.
''' </summary>
Public Class GridControlState
End Class
