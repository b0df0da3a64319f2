''' <summary>
''' Holds one clsMediaTypeSources per media type and forwards each operation to all of them in index
''' order, so copying, comparing, listing, merging and adding dynamic sources act type by type. The
''' default Item property hands out the per-type collection, where individual sources are looked up.
''' BasePath is only stored and returned here.
''' </summary>
Friend Class clsMediaSources

#Region "Properties, constructor, initialize, cleanup"

    ''' <summary>
    ''' Five slots, indices 0 to 4, indexed by genuMT cast to Integer; the constructor fills every
    ''' slot.
    ''' </summary>
    Private mSourcesOfType(4) As clsMediaTypeSources

    Private mstrBasePath As String = ""

    Friend Sub New()

        Dim lintMedType As Integer
        For lintMedType = 0 To UBound(mSourcesOfType)
            mSourcesOfType(lintMedType) = New clsMediaTypeSources(Me, CType(lintMedType, modMain.genuMT))
        Next

    End Sub

    Friend Sub Clear()

        Dim lintMedType As Integer
        For lintMedType = 0 To UBound(mSourcesOfType)
            mSourcesOfType(lintMedType).Clear()
        Next

    End Sub

#End Region
#Region "Copy, compare, display"

    Friend Sub CopyFrom(ByVal vSource As clsMediaSources, ByVal vblnAlsoDynamicSources As Boolean)

        Dim lintMedType As Integer

        For lintMedType = 0 To UBound(mSourcesOfType)
            mSourcesOfType(lintMedType).CopyFrom(vSource.mSourcesOfType(lintMedType), vblnAlsoDynamicSources)
        Next

    End Sub

    ''' <summary>
    ''' Stops at the first media type that differs.
    ''' </summary>
    Friend Function IsEqualTo(ByVal vComp As clsMediaSources, ByVal vblnAlsoDynamicSources As Boolean) As Boolean

        Dim lintMedType As Integer

        IsEqualTo = True
        For lintMedType = 0 To UBound(mSourcesOfType)
            If Not mSourcesOfType(lintMedType).IsEqualTo(vComp.mSourcesOfType(lintMedType), vblnAlsoDynamicSources) Then
                IsEqualTo = False
                Exit For
            End If
        Next

    End Function

    Friend Sub FillLst(ByVal lst As System.Windows.Forms.ListBox)

        Dim lintMedType As Integer

        lst.Items.Clear()
        For lintMedType = 0 To UBound(mSourcesOfType)
            mSourcesOfType(lintMedType).FillLst(lst)
        Next

    End Sub

#End Region
#Region "Definition and search of MediaColls"

    ''' <summary>
    ''' True if any type reported a change; Or rather than OrElse makes every type merge even after
    ''' one returned True.
    ''' </summary>
    Friend Function AddSources(ByVal vMediaSources As clsMediaSources, ByVal vblnAlsoDynamicSources As Boolean) As Boolean

        Dim lintMedType As Integer

        AddSources = False
        For lintMedType = 0 To UBound(mSourcesOfType)
            AddSources = AddSources Or mSourcesOfType(lintMedType).AddSources(vMediaSources.mSourcesOfType(lintMedType), vblnAlsoDynamicSources)
        Next

    End Function

    ''' <summary>
    ''' intILang2 is the other of languages 1 and 2 (1 gives 2, anything else gives 1), so each type
    ''' receives the UseMediaColls settings of both languages.
    ''' </summary>
    Friend Sub AddDynamicSources(ByVal vVF As clsVF, ByVal intILang As Integer, ByVal vInstallInfo As clsInstallInfo)

        Dim intILang2 As Integer
        Dim lintMedType As genuMT

        intILang2 = IIfInt(intILang = 1, 2, 1)
        For lintMedType = 0 To UBound(mSourcesOfType)
            mSourcesOfType(lintMedType).AddDynamicSources(vVF, _
                          vVF.UseMediaColls(lintMedType, intILang), _
                          vVF.UseMediaColls(lintMedType, intILang2), _
                          vInstallInfo)
        Next
    End Sub

    ''' <summary>
    ''' Variant without a VF: the language object takes the first language's place and the VF and
    ''' second-language arguments are Nothing.
    ''' </summary>
    Friend Sub AddDynamicSources(ByVal vISOLang As clsISOLang, ByVal vInstallInfo As clsInstallInfo)

        Dim lintMedType As genuMT

        For lintMedType = 0 To UBound(mSourcesOfType)
            mSourcesOfType(lintMedType).AddDynamicSources(Nothing, vISOLang, Nothing, vInstallInfo)
        Next
    End Sub

#End Region
#Region "To be refined - old design"

    Friend Property BasePath() As String
        Get
            Return mstrBasePath
        End Get
        Set(ByVal value As String)
            mstrBasePath = value
        End Set
    End Property

    Private Const mstrSOURCES_SEP As String = ChrW(1)

    ''' <summary>
    ''' Indexes the array directly by media type; a value outside 0 to 4 raises
    ''' IndexOutOfRangeException.
    ''' </summary>
    Default Friend ReadOnly Property Item(ByVal veintMedType As modMain.genuMT) As clsMediaTypeSources
        Get
            Return mSourcesOfType(veintMedType)
        End Get
    End Property

#End Region

End Class
