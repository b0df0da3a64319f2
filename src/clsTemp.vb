''' <summary>
''' Declares an empty Friend class with no members beyond its default constructor.
''' </summary>
Friend Class clsTemp
End Class
