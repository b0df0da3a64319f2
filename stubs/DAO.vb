' Stand-in for DAO (the data access objects of the Jet database engine), which Mono does not have.
' Only the members that clsVFPropsVT2 calls. Opening a database always fails, so the caller shows
' its own message; old files are read through the converter's text output instead.
Namespace Global.DAO

    Friend Class DBEngine
        Friend ReadOnly Workspaces As New List(Of Workspace) From {New Workspace}
    End Class

    Friend Class DBEngineClass
        Inherits DBEngine
    End Class

    Friend Class Workspace
        Friend Function OpenDatabase(ByVal vstrPathFile As String, ByVal vblnExclusive As Boolean, ByVal vblnReadOnly As Boolean) As Database
            Throw New NotSupportedException("The Jet database engine (DAO) is not available: " & vstrPathFile)
        End Function
    End Class

    Friend Class Database
        Friend ReadOnly Properties As New Properties
        Friend ReadOnly TableDefs As New Dictionary(Of String, TableDef)
        Friend Sub Close()
        End Sub
    End Class

    Friend Class TableDef
        Friend ReadOnly Fields As New List(Of Field)
    End Class

    Friend Class Field
        Friend Name As String
        Friend ReadOnly Properties As New Properties
    End Class

    Friend Class [Property]
        Friend Name As String
        Friend Value As Object
    End Class

    Friend Class Properties
        Inherits System.Collections.ObjectModel.KeyedCollection(Of String, [Property])
        Protected Overrides Function GetKeyForItem(ByVal item As [Property]) As String
            Return item.Name
        End Function
    End Class

End Namespace
