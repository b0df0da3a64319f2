''' <summary>
''' Holds two result lists, created with the instance. The Has properties report whether each list
''' has items, and Dispose empties both lists.
''' </summary>
Friend Class clsGrammarInfoResults
  Friend mList1 As New clsGrammarInfoResultList
  Friend mList2 As New clsGrammarInfoResultList

  Friend Sub Dispose()
    mList1.Dispose()
    mList2.Dispose()
  End Sub

  Friend ReadOnly Property HasList1Items As Boolean
    Get
      Return Not mList1 Is Nothing AndAlso mList1.mintNItem > 0
    End Get
  End Property

  Friend ReadOnly Property HasList2Items As Boolean
    Get
      Return Not mList2 Is Nothing AndAlso mList2.mintNItem > 0
    End Get
  End Property

End Class
