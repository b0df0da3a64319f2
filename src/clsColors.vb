Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class clsColors
    'Fixed colors. Change these only with knowing what you do,
    'because the styling data records contain references for fixed
    'backgrounds  to the indexes in the color combo box:

    Friend Shared mcolFRAME_SYMBOL_BLUE As System.Drawing.Color = System.Drawing.Color.FromArgb(1, 132, 187)
    Friend Shared mcolFRAME_SYMBOL_YELLOW As System.Drawing.Color = System.Drawing.Color.FromArgb(243, 230, 181)
    ''' <summary>
    ''' FromArgb with three values sets alpha to 255, so this is opaque white.
    ''' </summary>
    Friend Shared mcolIML_GEN_TRANSPARENT As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 255, 255)

    'flag to switch if common color settings are used for
    'theoreticial and practical Styling
    Private Const mblnUseSameColorsForTheo As Boolean = True
    Friend Const mstrSYSTEM_COLORS As String = "SystemColors."

    ''' <summary>
    ''' Arrays sized with this constant hold 300 slots, indexes 0 to 299.
    ''' </summary>
    Friend Const mintN_COLOR As Integer = 299

    ''' <summary>
    ''' Colors belong to each instance, while names, hashes and categories are Shared by all
    ''' palettes.
    ''' </summary>
    Private mcolColor(mintN_COLOR) As System.Drawing.Color
    Private Shared mISOLang As Vokabeltrainer.clsISOLang
    Private Shared mblnNamesInitialized As Boolean

    Friend Const mintN_CATEGORY As Integer = 29

    Private Shared mstrInternalName(mintN_COLOR) As String
    Private Shared mstrName(mintN_COLOR) As String
    Private Shared mintGermanNameLCaseHash(mintN_COLOR) As Integer
    Private Shared mintCurNameLCaseHash(mintN_COLOR) As Integer
    Private Shared meintCategory(mintN_COLOR) As menuCategory
    Friend Shared mblnColorUsed(mintN_COLOR) As Boolean
    Friend Shared mstrCategoryName(mintN_CATEGORY) As String
    Private Shared mblnCategoryUsed(mintN_CATEGORY) As Boolean

    '----------------------------------------------------------------------
    Friend Sub New()

        MyBase.New()

    End Sub
    '--------------------------------------------------------------------
    Friend Sub New(ByVal vModel As clsColors)

        MyBase.New()

        CopyFrom(vModel)

    End Sub
    'UPGRADE_NOTE: Dispose wurde aktualisiert. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Friend Sub Dispose()

    End Sub

    ''' <summary>
    ''' Only slots 1 to 299 are copied, so slot 0 keeps its own value; a Nothing model throws
    ''' NullReferenceException.
    ''' </summary>
    Friend Sub CopyFrom(ByVal vModel As clsColors)
        Dim i As Integer

        For i = 1 To mintN_COLOR
            mcolColor(i) = vModel.mcolColor(i)
        Next i

    End Sub

    Friend Sub New(ByVal vblnForTheo As Boolean, ByVal vblnUseSystemColors As Boolean)

        MyBase.New()

        ' Shared names are built only while the flag is still False; UIChanged rebuilds them after
        ' a language switch.
        If mblnNamesInitialized = False Then
            'first time initialization: initialize the names in
            'current language  and set default color scheme
            '----------------------------------------------------------------------
            InitializeName()
        End If

        ' Preferences are applied on every construction, unlike the one-time name setup.
        Call SetPrefs(vblnForTheo, vblnUseSystemColors)

    End Sub

    Friend Sub UIChanged()

        'initialize the names in current language 
        InitializeName()

    End Sub

End Class
