Option Strict On
Option Explicit On

''' <summary>
''' One part of a user account in frmAccount (one check box): the folders it takes along, counted
''' from 1 to mintNFolder.
''' </summary>
Friend Class clsAccountPart

    Friend mintNFolder As Integer
    Friend mFolder() As clsAccountPartFolder = New clsAccountPartFolder() {Nothing}

    Friend Sub Add(ByVal veintLocation As clsFile.menuLocation, ByVal veintFolder As clsFile.menuFolder, ByVal vstrName As String)
        mintNFolder += 1
        ReDim Preserve mFolder(mintNFolder)
        mFolder(mintNFolder) = New clsAccountPartFolder(veintLocation, veintFolder, vstrName)
    End Sub

    ''' <summary>
    ''' True when a folder of this part is shared by all users, so an import overwrites their files.
    ''' </summary>
    Friend ReadOnly Property HasCommonFolder() As Boolean
        Get
            For i As Integer = 1 To mintNFolder
                If mFolder(i).meintLocation = clsFile.menuLocation.Common Then Return True
            Next
            Return False
        End Get
    End Property

End Class

Friend Class clsAccountPartFolder

    Friend meintLocation As clsFile.menuLocation
    Friend meintFolder As clsFile.menuFolder
    Friend mstrName As String

    Friend Sub New(ByVal veintLocation As clsFile.menuLocation, ByVal veintFolder As clsFile.menuFolder, ByVal vstrName As String)
        meintLocation = veintLocation
        meintFolder = veintFolder
        mstrName = vstrName
    End Sub

End Class
