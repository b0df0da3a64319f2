''' <summary>
''' Describes one exportable field: its type, caption, table, field name, an optional reference
''' field, a language number and a block level. Each constructor sets more members than the one
''' before. Members a constructor does not set keep their type defaults: Nothing for strings, 0 for
''' the language and None for the block. Clear instead sets the strings to empty and the type to
''' Unknown.
''' </summary>
Friend Class clsTextFileField

    Friend meintFieldType As genuFT
    Friend mstrCaption As String
    Friend mstrTable As String
    Friend mstrField As String
    Friend mshoLang As Short
    Friend meintBlock As menuBlock
    Friend mstrRefField As String ' Field name that references the caption in the real word:
    ' mstrRefField() is necessary for retrieving mstrCaption() from mstrField()
    Friend Enum menuBlock
        None
        Wrd
        Phr1
        Phr2OrHigher
    End Enum
    ''' <summary>
    ''' With this constructor the table, field and reference field stay Nothing, and the language
    ''' stays 0.
    ''' </summary>
    Friend Sub New(ByVal veintFieldType As genuFT, ByVal vstrCaption As String)
        meintFieldType = veintFieldType
        mstrCaption = vstrCaption
    End Sub
    Friend Sub New(ByVal veintFieldType As genuFT, ByVal vstrCaption As String, ByVal vstrTable As String, ByVal vstrField As String)
        meintFieldType = veintFieldType
        mstrCaption = vstrCaption
        mstrTable = vstrTable
        mstrField = vstrField
    End Sub
    Friend Sub New(ByVal veintFieldType As genuFT, ByVal vstrCaption As String, ByVal vstrTable As String, ByVal vstrField As String, _
            ByVal vstrRefField As String)
        meintFieldType = veintFieldType
        mstrCaption = vstrCaption
        mstrTable = vstrTable
        mstrField = vstrField
        mstrRefField = vstrRefField
    End Sub
    Friend Sub New(ByVal veintFieldType As genuFT, ByVal vstrCaption As String, ByVal vstrTable As String, ByVal vstrField As String, _
            ByVal vstrRefField As String, ByVal vshoLang As Short, ByVal veintBlock As menuBlock)
        meintFieldType = veintFieldType
        mstrCaption = vstrCaption
        mstrTable = vstrTable
        mstrField = vstrField
        mstrRefField = vstrRefField
        mshoLang = vshoLang
        meintBlock = veintBlock
    End Sub
    Friend Sub Clear()
        mstrCaption = ""
        mstrTable = ""
        mstrField = ""
        meintFieldType = genuFT.Unknown
        mshoLang = 0
        meintBlock = menuBlock.None
        mstrRefField = ""
    End Sub
End Class
