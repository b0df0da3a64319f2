' Lets the SmartMobile export control select combo box entries and open a preview, and defines the
' item classes behind its content, format and audio-format lists. Each item class keeps its choice
' in fields and returns its caption from ToString, which is what a ComboBox displays. Each also
' offers Matches, so a stored setting can be turned back into the equal item. SetCboContMaster
' uses Matches this way and falls back to the first entry when nothing fits. ShowPreview reads the
' form into options, builds a clsSmartMobile from them, shows the preview only if that object is
' valid, and disposes it afterwards.
Option Strict Off
Option Explicit On
Partial Friend Class uctSmartMobile
	Inherits System.Windows.Forms.UserControl
	
    ''' <summary>
    ''' Forwards to the shared selection routine, bound to the simple content combo box.
    ''' </summary>
    Friend Sub SetCboSimpleContMaster(ByVal veintCont As frmUnit.menuContBlock, ByVal veintDirec As frmUnit.menuDirecSel, ByVal vblnFourPics As Boolean)
        SetCboContMaster(cboSimpleContMaster, veintCont, veintDirec, vblnFourPics)
    End Sub
    ''' <summary>
    ''' Every item in vcbo must be a clsSmartMobileCont, since each one is cast without a check. The
    ''' first item matching block, direction and four-pictures flag wins; later duplicates are never
    ''' reached.
    ''' </summary>
    Private Sub SetCboContMaster(ByVal vcbo As ComboBox, ByVal veintContBlock As frmUnit.menuContBlock, ByVal veintDirec As frmUnit.menuDirecSel, ByVal vblnFourPics As Boolean)

        Dim i As Integer
        ' Stays 0 when no item matches or the list is empty, so in that case index 0 is passed to
        ' SetCbo.
        Dim intChoice As Integer = 0
        Dim objCont As clsSmartMobileCont

        For i = 0 To vcbo.Items.Count - 1
            objCont = CType(vcbo.Items(i), clsSmartMobileCont)
            If objCont.Matches(veintContBlock, veintDirec, vblnFourPics) Then
                intChoice = i
                Exit For
            End If
        Next i

        Call SetCbo(vcbo, intChoice)

    End Sub

#Region "Export"
	
    ''' <summary>
    ''' The form is read into mOpt and OptionsGet runs before the export object is built, so
    ''' Initialize and GetFromFrm run after both. The preview opens only when IsValid passes; it is
    ''' called with True as its second argument.
    ''' </summary>
    Friend Sub ShowPreview(ByVal vSelection As clsSelection)

        Dim objSmartMobile As clsSmartMobile

        'get data
        mOpt.GetFromFrm(Me)
        Call OptionsGet()

        'init SmartMobile object
        objSmartMobile = New clsSmartMobile
        Call objSmartMobile.Initialize(mAct, gOptionsOpt, gColors, gUser)
        Call objSmartMobile.GetFromFrm(Me, gLearnSystems, mVF)

        'show preview
        If objSmartMobile.IsValid(Me, True) Then
            frmSmartMobilePreview.CallShow(mAct, vSelection, objSmartMobile)
        End If

        'clean up
        Call objSmartMobile.Dispose()

    End Sub
	
#End Region 'Export
	
    ''' <summary>
    ''' Each new format choice reruns ShowControls.
    ''' </summary>
    Private Sub cboFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFormat.SelectedIndexChanged
        ShowControls()
    End Sub
	
End Class
	
#Region "Class clsSmartMobileCont"
	
    ''' <summary>
    ''' One content list entry: a content block, a direction and a four-pictures flag, displayed by
    ''' its caption.
    ''' </summary>
    Friend Class clsSmartMobileCont

        Friend mstrCaption As String
        Friend meintCont As frmUnit.menuContBlock
        Friend meintDirec As frmUnit.menuDirecSel
        Friend mblnFourPics As Boolean

        ''' <summary>
        ''' vblnFourPics defaults to False, so entries built without it only match lookups that pass
        ''' False.
        ''' </summary>
        Friend Sub New(ByVal veintCont As frmUnit.menuContBlock, ByVal veintDirec As frmUnit.menuDirecSel, ByVal vstrCaption As String, Optional ByVal vblnFourPics As Boolean = False)
            mstrCaption = vstrCaption
            meintCont = veintCont
            meintDirec = veintDirec
            mblnFourPics = vblnFourPics
        End Sub

        Public Overrides Function ToString() As String
            ToString = mstrCaption
        End Function
        ''' <summary>
        ''' All three fields must be equal. For example, an item with the same block and direction
        ''' but mblnFourPics True does not match a request passing False.
        ''' </summary>
        Friend Function Matches(ByVal veintContBlock As frmUnit.menuContBlock, ByVal veintDirec As frmUnit.menuDirecSel, ByVal vblnFourPics As Boolean) As Boolean
            Matches = (meintCont = veintContBlock And _
                    meintDirec = veintDirec And _
                    mblnFourPics = vblnFourPics)
        End Function

    End Class
#End Region
	
#Region "Class clsSmartMobileFormat"
	
    ''' <summary>
    ''' One output format entry: a type, plus the picture file format string used by the Pics type.
    ''' </summary>
    Friend Class clsSmartMobileFormat

        Friend Enum menuType
            VideoAndAudio
            VideoPlusAudio
            VideoOnly
            Pics
        End Enum

        Friend meintType As menuType
        Friend mstrPicFormat As String

        Friend Sub New(ByVal veintType As menuType, ByVal vstrPicFormat As String)
            meintType = veintType
            mstrPicFormat = vstrPicFormat
        End Sub

        ''' <summary>
        ''' The comparison is case-sensitive, so "png" is not recommended, although Matches treats
        ''' it as equal to "PNG".
        ''' </summary>
        Friend ReadOnly Property IsRecommendedFormat() As Boolean
            Get
                'uncompressed pictures are preferred.
                IsRecommendedFormat = (mstrPicFormat = "PNG")

            End Get
        End Property

        ''' <summary>
        ''' For Pics, gAccess.SmartMobileAvi decides the base text. When it is set, mstrPicFormat is
        ''' substituted into a template; otherwise the bare format string is used. A recommended
        ''' format then wraps that text in a second template. For example, PNG with the flag off
        ''' becomes the second template applied to "PNG".
        ''' </summary>
        Public Overrides Function ToString() As String

            Dim strText As String
            ' One-element parameter array, reused for both template substitutions.
            Dim strParaTy(0) As String

            Select Case meintType

                Case menuType.VideoAndAudio
                    ToString = Ty("AVI-Video mit Ton§09374§")

                Case menuType.VideoPlusAudio
                    ToString = Ty("AVI-Video + Audio-Datei§09375§")

                Case menuType.VideoOnly
                    ToString = Ty("AVI-Video ohne Ton§09376§")

                Case menuType.Pics

                    If gAccess.SmartMobileAvi Then
                        strText = Ty("Einzelbilder ~1§09377§")
                        strParaTy(0) = mstrPicFormat
                        strText = Tx(strText, strParaTy)
                    Else
                        strText = mstrPicFormat
                    End If

                    If IsRecommendedFormat() Then
                        'Es wird das unkomprimierte PNG-Format empfohlen.
                        strParaTy(0) = strText
                        ToString = Tx(Ty("~1 (empfohlen)§08738§"), strParaTy)
                    Else
                        ToString = strText
                    End If

                ' Unknown types are passed to UnexpectedCase and get an empty caption.
                Case Else
                    UnexpectedCase("")
                    ToString = ""

            End Select

        End Function

        ''' <summary>
        ''' The types must agree first. Only Pics also compares the picture format, ignoring case,
        ''' so a Pics item holding "PNG" matches a request for "png".
        ''' </summary>
        Friend Function Matches(ByVal veintType As menuType, ByVal vstrPicFormat As String) As Boolean

            Matches = (veintType = meintType)
            If Not Matches Then Exit Function

            Select Case meintType

                Case menuType.VideoAndAudio, menuType.VideoPlusAudio, menuType.VideoOnly
                    'no further condition necessary

                Case menuType.Pics
                    Matches = (UCase(mstrPicFormat) = UCase(vstrPicFormat))

                Case Else
                    UnexpectedCase("")
                    Matches = False

            End Select

        End Function

        ''' <summary>
        ''' True only for the two types that carry sound; VideoOnly and Pics give False.
        ''' </summary>
        Friend Shared Function UsesAudio(ByVal veintFormatType As menuType) As Boolean

            Select Case veintFormatType

                Case menuType.VideoOnly, menuType.Pics
                    UsesAudio = False

                Case menuType.VideoAndAudio, menuType.VideoPlusAudio
                    UsesAudio = True

                Case Else
                    UnexpectedCase("")

            End Select

        End Function
        ''' <summary>
        ''' Pics is the only type that gives False here.
        ''' </summary>
        Friend Shared Function IsVideo(ByVal veintFormatType As menuType) As Boolean

            Select Case veintFormatType

                Case menuType.Pics
                    IsVideo = False

                Case menuType.VideoAndAudio, menuType.VideoPlusAudio, menuType.VideoOnly
                    IsVideo = True

                Case Else
                    UnexpectedCase("")

            End Select

        End Function

    End Class
#End Region
	
#Region "Class clsSmartMobileAudioFormat"
	
    ''' <summary>
    ''' One audio quality entry, identified only by its enum value.
    ''' </summary>
    Friend Class clsSmartMobileAudioFormat

        Friend Enum menuType

            'Smart Mobile supports the following audio formats:

            'PCM 22050 Hz, 16 Bit
            'PCM 22050 Hz, 8 Bit
            'PCM 11025 Hz, 16 Bit
            'PCM 11025 Hz, 8 Bit
            'MP3

            PCM_44100_16
            PCM_22050_16
            PCM_11025_16
            PCM_11025_8

            MP3

        End Enum

        ''' <summary>
        ''' Both defaults, for audio in the stream and as a separate file, are the 44100 Hz 16-bit
        ''' PCM entry.
        ''' </summary>
        Friend Const meintDEFAULT_AUDIO_FORMAT_AS_STREAM As menuType = menuType.PCM_44100_16
        Friend Const meintDEFAULT_AUDIO_FORMAT_AS_FILE As menuType = menuType.PCM_44100_16

        Friend meintType As menuType

        Friend Sub New(ByVal veintType As menuType)
            meintType = veintType
        End Sub

        ''' <summary>
        ''' Each enum value maps to a fixed caption; any other value goes to UnexpectedCase and
        ''' yields an empty string.
        ''' </summary>
        Public Overrides Function ToString() As String

            Select Case meintType

                Case menuType.PCM_44100_16
                    ToString = Ty("Hoch (PCM 44 kHz, 16 Bit)§09378§")
                Case menuType.PCM_22050_16
                    ToString = Ty("Mittel (PCM 22 kHz, 16 Bit)§09379§")
                Case menuType.PCM_11025_16
                    ToString = Ty("Gering (PCM 11 kHz, 16 Bit)§09380§")
                Case menuType.PCM_11025_8
                    ToString = Ty("Sehr gering (PCM 11 kHz, 8 Bit)§09381§")
                Case menuType.MP3
                    ToString = Ty("MP3§09382§")

                Case Else
                    UnexpectedCase("")
                    ToString = ""

            End Select

        End Function

        ''' <summary>
        ''' Plain enum equality, since the type is the only state to compare.
        ''' </summary>
        Friend Function Matches(ByVal veintType As menuType) As Boolean

            Matches = (meintType = veintType)

        End Function

    End Class
#End Region
	
