''' <summary>
''' Declares seven empty Friend classes that have no fields, methods or shared state.
''' </summary>
Friend Class clsEBookForm

End Class

Friend Class clsEBookLemma

End Class

Friend Class clsEBookPhrase

End Class

Friend Class clsEBookWord

End Class

Friend Class clsEBooks

End Class

Friend Class clsEBook

End Class

Friend Class clsEBookChapter

End Class
