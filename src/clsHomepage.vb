' Declares an empty class with no members or state.
Option Explicit On


Friend Class clsHomepage

End Class
