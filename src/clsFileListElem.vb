''' <summary>
''' Represents one file entry of a clsFileList, holding its full path and menu location and building
''' the menu caption shown for it. The plain caption comes from the file name and the parent list's
''' prefix. The standard caption adds a marker suffix when the entry was flagged as standard at
''' construction. Shared functions read the location and the standard marker back from caption text.
''' </summary>
Friend Class clsFileListElem
    Private mParentFileList As clsFileList
    Private mstrPathFile As String
    Private meintLocation As clsFile.menuLocation
    Private mblnIsStandard As Boolean

    Friend Sub New(ByVal vParentFileList As clsFileList, _
            ByVal vstrPathFile As String, _
            ByVal veintLocation As clsFile.menuLocation, _
            ByVal vstrStandardFileCaption As String)
        mParentFileList = vParentFileList
        mstrPathFile = vstrPathFile
        meintLocation = veintLocation
        ' The entry is flagged as standard when the caption passed in equals the one computed for
        ' this entry. The fields must be set first, because CaptionWithoutStandard reads them.
        mblnIsStandard = (vstrStandardFileCaption = CaptionWithoutStandard)
    End Sub

    Friend ReadOnly Property PathFile() As String
        Get
            PathFile = mstrPathFile
        End Get
    End Property

    ''' <summary>
    ''' Takes the file name, removes the suffix for version V5 and the parent list's prefix, then
    ''' puts the location's prefix in front.
    ''' </summary>
    Friend ReadOnly Property CaptionWithoutStandard() As String
        Get
            Dim strResult As String

            strResult = modCommonFile.FileOf(mstrPathFile)
            strResult = modCommonFile.NoSuffix(strResult, gstrSUFFIX_SE(genuVersion.V5), False)
            strResult = modCommonFile.NoPrefix(strResult, mParentFileList.FilePrefix, False)
            CaptionWithoutStandard = clsFile.Prefix(meintLocation) & strResult
        End Get
    End Property

    Friend ReadOnly Property CaptionWithStandard() As String
        Get
            If mblnIsStandard Then
                CaptionWithStandard = CaptionWithoutStandard & gstrStandardFileSuffix
            Else
                CaptionWithStandard = CaptionWithoutStandard
            End If
        End Get
    End Property

    ''' <summary>
    ''' These shared helpers work on caption text alone, so a caption can be taken apart without an
    ''' entry object.
    ''' </summary>
    Friend Shared Function LocationOfCaption(ByVal vstrText As String) As clsFile.menuLocation
        LocationOfCaption = clsFile.LocationOfPrefix(vstrText)
    End Function

    Friend Shared Function CaptionHasStandardSuffix(ByVal vstrText As String) As Boolean
        CaptionHasStandardSuffix = StrEndsWith(vstrText, gstrStandardFileSuffix, True)
    End Function

    Friend Shared Function NoLocationPrefix(ByVal vstrText As String) As String
        Dim eintLocation As clsFile.menuLocation

        eintLocation = clsFile.LocationOfPrefix(vstrText)
        NoLocationPrefix = vstrText
    End Function

    Friend Shared Function NoStandardSuffix(ByVal vstrText As String) As String
        NoStandardSuffix = modCommonFile.NoSuffix(vstrText, gstrStandardFileSuffix, False)
    End Function

End Class
