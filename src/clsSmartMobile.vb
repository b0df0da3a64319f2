' Turns a selection of vocabulary entries into cards. For picture formats they are written as
' numbered image files, and for video formats as AVI files with a soundtrack built from the
' entries' recordings. GetFromFrm copies the options and computes the area layout, and IsValid
' checks them. Start builds the entry list and runs it either once in order (StartUseSort) or
' through a simulation of the learning system (StartUseSys). StartTreatAbf starts new folders or
' videos as limits are reached, and StartTreatPic composes the text, gathers audio and captures
' the hidden PictureBox through PicCanvas_Paint, guided by the shared mintCurPic and
' mblnAllowPaint. CompleteAndCloseVideo finishes each video's audio.
#Region "Imports"


Imports VB = Microsoft.VisualBasic
Imports Vokabeltrainer.AviFile
#End Region


''' <summary>
''' Holds the options copied from the form, the per-run entry list and the open output files for one
''' generation run. Initialize must be called before Start, because it sets up the view painters of
''' the areas that Start renders into.
''' </summary>
Friend Class clsSmartMobile
    ''' <summary>
    ''' Placeholder in the lesson name that StartTreatAbf replaces with the running folder number,
    ''' formatted to mintFOLDER_NAME_TAG_NUM_LEN digits. IsValid demands it whenever output may span
    ''' several folders or videos.
    ''' </summary>
    Friend Const mstrFOLDER_NAME_TAG_NUM_CODE As String = "<1>"
    Friend Const mintFOLDER_NAME_TAG_NUM_LEN As Integer = 4
    Private Const mblnTHROW_BACK As Boolean = False
    ''' <summary>
    ''' Lower bound for the width of the per-entry file number. The actual width, mintFileNumDigits,
    ''' grows with the number of entries: 57 entries still give three digits, while 1234 give four.
    ''' </summary>
    Friend Const mintFILE_NUM_DIGITS_MIN As Integer = 3
    ''' <summary>
    ''' FileNameBit4Offset pads page numbers to as many digits as this value has.
    ''' </summary>
    Friend Const mintOFFSET_BITS_MAX As Integer = 9
    Private mcolWATERMARK As Color = Color.FromArgb(0, 240, 240, 240)
    ''' <summary>
    ''' Fill for the one-pixel gaps between main areas. PicCanvas_Paint lays it over the whole area
    ''' block first and then covers each area with the background, so only the gaps keep it.
    ''' </summary>
    Private mbruAREA_GAP As Brush = New SolidBrush(Color.FromArgb(224, 224, 224))
    ''' <summary>
    ''' Colour of the small marker that PicCanvas_PaintArea draws in the corner of a main area whose
    ''' text needs a further page.
    ''' </summary>
    Private mbruNEXT_PAGE_RECTANGLE As Brush = Brushes.LightGreen
    Private Const mintPIC_GAP_X_px As Integer = 1
    Private Const mintPIC_GAP_Y_px As Integer = 1
    ''' <summary>
    ''' Highest area index. mArea(0) is the title area, and mArea(1) to mArea(mintM_AREA) are the
    ''' main areas a picture can be spread over.
    ''' </summary>
    Private Const mintM_AREA As Integer = 3
    ''' <summary>
    ''' Values of mintCurPic besides the real picture numbers. mintPIC_TITLE paints the title,
    ''' mintPIC_EMPTY paints only the area backgrounds for the pause frame, and mintPIC_NONE marks
    ''' that no capture is running, which PicCanvas_Paint rejects.
    ''' </summary>
    Private Const mintPIC_TITLE As Integer = 0
    Private Const mintPIC_EMPTY As Integer = -1
    Private Const mintPIC_NONE As Integer = -2
    Private Const mintAREA_TITLE As Integer = 0
    ''' <summary>
    ''' Silence that StartTreatPicVLin inserts between consecutive recordings inside one picture's
    ''' WAV.
    ''' </summary>
    Friend msngSILENCE_BETWEEN_WRDS_sec As Single = 0.1
    Private Const mstrSUFFIX_AVS As String = ".avs"
    ''' <summary>
    ''' Fixed display time of the title picture; GetFromFrm also stores it as msngDuration(0).
    ''' </summary>
    Friend Const msngTITLE_DURATION_s As Single = 3
    ' Layout-Dimensionen Titelseite:
    Private Const mintTITLE_LOGO_AREA_WIDTH_px As Integer = 72
    Private Const mintTITLE_LOGO_AREA_GAP_px As Integer = 8
    Private Const mintTITLE_FLAG_TOP_px As Integer = 16
    Private Const mintTITLE_FLAG_GAP_px As Integer = 12
    ''' <summary>
    ''' Font-size bounds passed to CalcExpSmartMobileTitle when Initialize computes the title scale.
    ''' </summary>
    Private Const msngTITLE_FONT_SIZE_MIN As Single = 8
    Private Const msngTITLE_FONT_SIZE_MAX As Single = 48
    ' Pictures per entry: uctSmartMobile offers chkPic(1) to chkPic(4).
    Friend Const mintMAX_PICS As Integer = uctSmartMobile.mintN_PIC

    'Options, taken from Form:
    Private mblnPic() As Boolean = New Boolean(mintMAX_PICS) {}
    ''' <summary>
    ''' Content selector per picture: 0 shows language 1 and 1 shows language 2 (see LangOfPic). Any
    ''' other value makes StartTreatPic skip the picture.
    ''' </summary>
    Private mintCont() As Integer = New Integer(mintMAX_PICS) {}
    Private mOutSimple() As clsOutSimpleOpt = New clsOutSimpleOpt(mintMAX_PICS) {}
    ''' <summary>
    ''' Main area (counted from 1) that each picture is drawn into, filled in by GetFromFrm. Index 0
    ''' stays 0 for the title.
    ''' </summary>
    Private mintMainAreaOfPic() As Integer = New Integer(mintMAX_PICS) {}
    ''' <summary>
    ''' True for a picture that shows the solutions to the gaps left empty in the previous enabled
    ''' picture. Its audio then voices only the form lines, because the other lines were already
    ''' voiced with the previous picture.
    ''' </summary>
    Private mblnPicFillsGapsOfLastPic() As Boolean = New Boolean(mintMAX_PICS) {}
    ''' <summary>
    ''' Number of enabled pictures among slots 1 to mintMAX_PICS. It is used for folder capacity and
    ''' checked by IsValid.
    ''' </summary>
    Private mintPicCount As Integer

    Private mblnPause_OLD As Boolean
    Friend mblnUseSort As Boolean
    Private mblnMixAbf As Boolean
    Private mblnRepeatIfNew As Boolean
    Private mblnRepeatIfLowValue As Boolean
    Friend mSys As clsSys ' The Learning System of the Smart Mobile

    Private meintFormatType As clsSmartMobileFormat.menuType
    Private mstrImageSuffix As String ' Output Format pic, to be used in next output file
    Private meintImageFormat As System.Drawing.Imaging.ImageFormat
    Private mintTotalPicSizeX As Integer
    Private mintTotalPicSizeY As Integer
    Private meintPicLayout As menuPicLayout
    Private mstrPathDest As String
    Private meintAudioFormat As clsSmartMobileAudioFormat.menuType
    Private mintPCMSamplesPerSec As Integer
    Private mshoPCMBitsPerSample As Short
    Private mblnPCMStereo As Boolean

    ''' <summary>
    ''' Base display time per picture in seconds; index 0 is the title. StartTreatPic adds a
    ''' per-character allowance to it.
    ''' </summary>
    Private msngDuration(mintMAX_PICS) As Single
    Private msngDurationPause As Single
    ''' <summary>
    ''' Extra seconds per 100 characters of reading text, indexed by language 1 or 2.
    ''' </summary>
    Private msngAddDurationPerChar(2) As Single
    Private mdblVideoFrameRate As Double 'Planned Video Frame Rate of output video

    ''' <summary>
    ''' Which kinds of lines get voiced, indexed by language 1 or 2. mblnAnyAudio combines the four
    ''' flags for each language.
    ''' </summary>
    Private mblnAudioWrd(2) As Boolean
    Private mblnAudioPhr(2) As Boolean
    Private mblnAudioForm(2) As Boolean
    Private mblnAudioComment(2) As Boolean
    Private mblnAnyAudio(2) As Boolean

    Private mstrFolderName As String 'Lektionsname in Vocabulary Creator
    ''' <summary>
    ''' Next folder number to substitute for the placeholder. StartTreatAbf raises it while probing
    ''' for a free folder and again after taking one.
    ''' </summary>
    Friend mintNewFolderNum As Integer
    Friend mblnOneFolder As Boolean
    ''' <summary>
    ''' Maximum number of image files per folder when mblnOneFolder is off. StartTreatAbf starts a
    ''' new folder before an entry would exceed it.
    ''' </summary>
    Private mintFolderSize As Integer
    ''' <summary>
    ''' Upper length of one output video in seconds, converted from the form's minutes.
    ''' </summary>
    Private msngVideoDuration_sec As Single

    ''' <summary>
    ''' Element 0 is the title area and elements 1 to mintM_AREA are the main areas. All are created
    ''' in New and laid out in GetFromFrm.
    ''' </summary>
    Private mArea(mintM_AREA) As clsSmartMobileArea
    ''' <summary>
    ''' Bounding rectangle of all main areas including their gaps. It is filled with the gap colour
    ''' when more than one area is used.
    ''' </summary>
    Private mintAllAreasOffsetX As Integer
    Private mintAllAreasOffsetY As Integer
    Private mintAllAreasSizeX As Integer
    Private mintAllAreasSizeY As Integer
    ''' <summary>
    ''' Number of main areas actually used by the enabled pictures, from 1 up to the layout's
    ''' capacity.
    ''' </summary>
    Private mintNArea As Integer
    ''' <summary>
    ''' Set when the picture is at least 200 px wide. In that case the title reserves an 80 px left
    ''' column for the logo and flags.
    ''' </summary>
    Private mblnPaintTitleLogoArea As Boolean

    Private mstrSelectionCaption As String ' Selection caption for title

    ''' <summary>
    ''' Set by Cancel and polled by the generation loops; Start clears it at the beginning of each
    ''' run.
    ''' </summary>
    Private mblnCancel As Boolean

    ' Abf File-Structure: Files are stored with abf-data. Abf are treated in the order of the
    '    Learning System or as sorted by the user (UseSort), but can be mixed randomly
    Private mStatus As clsSmartMobileStatus

    'Output Files:
    Private mintFileNum As Integer
    ''' <summary>
    ''' Digit count for file numbers. StartUseSort or StartUseSys sets it before any entry is
    ''' treated.
    ''' </summary>
    Private mintFileNumDigits As Integer
    ''' <summary>
    ''' Open AVI writer and its video stream; mstrOutputAviPF is the file they write to. A different
    ''' target path in StartTreatPicAddBmpToVideo closes them and starts a new file.
    ''' </summary>
    Private mAviManager As clsAviManager
    Private mAviStreamVideo As clsAviStreamVideo
    Private mstrOutputAviPF As String
    ''' <summary>
    ''' Growing WAV for the current video. It is created together with each new AVI when the format
    ''' uses audio, and it is consumed by CompleteAndCloseVideo.
    ''' </summary>
    Private mOutputWavFile As clsWavFile
    Private mstrOutputWavPF As String
    ''' <summary>
    ''' Encoder settings that CompleteAndCloseVideo uses when the separate audio file is MP3.
    ''' </summary>
    Private meintMP3EncodingType As clsMP3.menuEncodingType = clsMP3.menuEncodingType.ConstantBitRate
    Private mintMP3BitRate As Integer = 96
    Private meintMP3AlgorithmQuality As clsMP3.menuAlgorithmQuality = clsMP3.menuAlgorithmQuality.Q2_GoodAndSlow
    Private meintMP3VBRQuality As clsMP3.menuVBRQuality = clsMP3.menuVBRQuality.Q2

    ''' <summary>
    ''' Never shown on screen. DrawToBitmap raises its Paint event, and PicCanvas_Paint draws the
    ''' current picture into the bitmap that is then saved or added to the video.
    ''' </summary>
    Private mpicCanvas As New PictureBox 'PictureBox for Graphical Output
    Private mAct As clsAct
    Private mVF As clsVF
    Private mColors As clsColors
    ''' <summary>
    ''' Layout arguments and font scales: one set for content pictures and one for the title.
    ''' </summary>
    Private mVPLayoutArgs As New clsVPLayoutArgs(genuCT.Irrelevant)
    Private mVPLayoutArgsTitle As New clsVPLayoutArgs(genuCT.Irrelevant)
    Private mVPLayoutScale As New clsVPLayoutScale
    Private mVPLayoutScaleTitle As New clsVPLayoutScale
    ''' <summary>
    ''' Gate for PicCanvas_Paint. It is true only around a deliberate capture or after
    ''' PreviewSetEntry.
    ''' </summary>
    Private mblnAllowPaint As Boolean
    ''' <summary>
    ''' Picture being painted: a slot from 1 to mintMAX_PICS, or one of mintPIC_TITLE, mintPIC_EMPTY
    ''' and mintPIC_NONE.
    ''' </summary>
    Private mintCurPic As Integer = mintPIC_NONE

    Private mTextRendererWatermark As clsTextRenderer

    Private mstrPathDestFirst As String 'Needed to selectively open destination folder after successful termination of output
    ''' <summary>
    ''' Together with mstrPathDestFirst, lets OpenFolder tell whether every output went to the same
    ''' folder.
    ''' </summary>
    Private mstrPathDestLast As String
    ''' <summary>
    ''' Entries to output. Element 0 is a title placeholder with vocabulary ID 0, and elements 1 to
    ''' mintNAbf hold the selection. The capacity mintMAbf grows through ReDimAbf.
    ''' </summary>
    Private mAbf() As clsSmartMobileAbf
    Private mintNAbf As Integer ' Number of Abf to be treated
    Private mintMAbf As Integer

    Private mstrOutputPathFolder As String 'Currently used Output Folder
    ''' <summary>
    ''' Run-specific subfolder of the user's temporary path, used for video runs. It holds the
    ''' rendered pictures and the per-picture WAVs so that repetitions can reuse them, and Start
    ''' deletes it at the end.
    ''' </summary>
    Private mstrTempPath As String
    ''' <summary>
    ''' Counter that gives each video's temporary WAV a distinct three-digit number.
    ''' </summary>
    Private mintTempWavFileNum As Integer


    ''' <summary>
    ''' Supplies background sound. It is mixed into each picture's WAV and used instead of plain
    ''' silence for pauses in the output WAV. GetFromFrm configures it, and Start starts and
    ''' finishes it.
    ''' </summary>
    Private mBackgroundSoundProvider As New clsBackgroundSoundProvider


    ''' <summary>
    ''' Stores references and prepares the view painters of all areas. The title area is initialised
    ''' without the vocabulary file, and the main areas get the vocabulary file so they can render
    ''' entries.
    ''' </summary>
    Friend Sub Initialize(ByVal vAct As clsAct, ByVal vOptionsOpt As clsOptionsOpt, ByVal vColors As clsColors, ByVal vUser As clsUser)
        'VF, colors and users will stay with the class as long as the class is not terminated

        'GetObjRef(s):
        mAct = vAct
        mVF = vAct.mVF
        mColors = vColors

        'Initialization of the stys:
        mVPLayoutArgsTitle.SetAlignmentSmartMobileTitle()

        'Initialization of Init of Format-independent variables and helpers:
        mArea(0).mVP.Initialize(Nothing, Nothing, vOptionsOpt, vColors, Nothing, vUser, clsPicStyle.menuType.SmartMobile)
        Dim clsStyF As clsSty = Nothing
        Dim clsStyK As clsSty = Nothing
        Dim i As Integer
        Dim clsStysTitle As clsStys = mArea(mintAREA_TITLE).mVP.Stys
        ' StartTreatPicCalcTitleVEntry tags title lines with exactly these two styles. 'f' gets
        ' size 2 and dark blue; 'k' gets size -1, no italics and a fixed grey. A style that is
        ' missing is left alone.
        clsStyF = clsStysTitle.StyOfShortcut("f", False)
        If Not clsStyF Is Nothing Then
            With clsStyF
                .msngSize = 2
                .meintColorType = clsSty.menuColorType.TextDarkBlue
            End With
        End If
        clsStyK = clsStysTitle.StyOfShortcut("k", False)
        If Not clsStyK Is Nothing Then
            With clsStyK
                .msngSize = -1
                .mblnItalic = False
                .meintColorType = clsSty.menuColorType.Absolute
                .mcolColor = Color.FromArgb(96, 96, 96)
            End With
        End If
        ' Must follow the style changes, because the title scale is derived from the adjusted
        ' styles.
        mVPLayoutScaleTitle.CalcExpSmartMobileTitle(clsStysTitle, msngTITLE_FONT_SIZE_MIN, msngTITLE_FONT_SIZE_MAX)
        For i = 1 To mintM_AREA
            mArea(i).mVP.Initialize(mVF, Nothing, vOptionsOpt, vColors, Nothing, vUser, clsPicStyle.menuType.SmartMobile)
        Next i
    End Sub

    ''' <summary>
    ''' Releases the status object, all areas and the watermark renderer, and drops the vocabulary
    ''' and colour references.
    ''' </summary>
    Friend Sub Dispose()
        If Not (mStatus Is Nothing) Then mStatus.Dispose()
        Dim i As Integer
        For i = 0 To mintM_AREA
            mArea(i).Dispose()
        Next i
        mVF = Nothing
        mColors = Nothing
        If Not (mTextRendererWatermark Is Nothing) Then mTextRendererWatermark.Dispose()
    End Sub

    ''' <summary>
    ''' Creates one output option set per picture slot including the title, all areas and the
    ''' watermark renderer, and wires up the canvas Paint event. Painting stays blocked until a
    ''' capture sets mblnAllowPaint.
    ''' </summary>
    Friend Sub New()
        'Initialize Handling of Pictures for Output
        mOutSimple(0) = New clsOutSimpleOpt
        Dim i As Integer
        For i = 1 To mintMAX_PICS
            mOutSimple(i) = New clsOutSimpleOpt
        Next i

        mArea(0) = New clsSmartMobileArea
        For i = 1 To mintM_AREA
            mArea(i) = New clsSmartMobileArea
        Next i

        'In Order to avoid unnecessary costs the Font-Object is only created once:
        mTextRendererWatermark = New clsTextRenderer(1, 1)
        mTextRendererWatermark.Font = NewSecureFont("Arial", 7, Drawing.FontStyle.Regular)

        mpicCanvas = New PictureBox
        mblnAllowPaint = False 'To prevent incidental paints (occurs)
        AddHandler mpicCanvas.Paint, AddressOf PicCanvas_Paint
    End Sub


    Friend ReadOnly Property TotalPicSizeX() As Integer
        Get
            TotalPicSizeX = mintTotalPicSizeX
        End Get
    End Property

    Friend ReadOnly Property TotalPicSizeY() As Integer
        Get
            TotalPicSizeY = mintTotalPicSizeY
        End Get
    End Property

    ''' <summary>
    ''' Copies every option from the form into fields and derives the layout. In complex mode the
    ''' user's per-picture choices are taken. In simple mode a preset content block decides which
    ''' pictures exist and what they show. Afterwards the gap-filling flags, audio flags, picture
    ''' count, learning system, formats, area geometry, paths and folder rules are set. Must run
    ''' before IsValid and Start, which rely on these fields.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As uctSmartMobile, ByVal vLearnSystems As clsSystems, ByVal vVF As clsVF)
        Dim y As Integer
        Dim x As Integer
        Dim intIArea As Integer
        Dim i As Integer
        Dim lngRightBdr0 As Integer
        Dim intILearnSys As Integer

        ' The title is always enabled and uses the fixed title duration.
        mblnPic(0) = True
        mOutSimple(0).SetPrefs(clsOutSimpleOpt.menuType.SmartMobile)
        msngDuration(0) = msngTITLE_DURATION_s

        If gShow.SmartMobileComplex Then
            For i = 1 To mintMAX_PICS
                mblnPic(i) = BlnOfChk(frm.chkPic(i))
                mintCont(i) = frm.cboCont(i).SelectedIndex
                mOutSimple(i).CopyFrom(frm.mOpt.mOutSimple(i))
                msngDuration(i) = frm.mTxtDuration(i).ToSng
            Next i
            msngDurationPause = frm.mTxtDurationPause.ToSng
            msngAddDurationPerChar(1) = frm.mTxtAddDurationPerChar(1).ToSng
            msngAddDurationPerChar(2) = frm.mTxtAddDurationPerChar(2).ToSng

            ' Rounds the frame rate to one decimal: 24.97 becomes Int(250.2)/10 = 25.
            mdblVideoFrameRate = Int(10 * frm.mTxtVideoFrameRate.ToSng + 0.5) / 10

            For y = 1 To 2
                mblnAudioWrd(y) = BlnOfChk(frm.chkAudioWrd(y))
                mblnAudioPhr(y) = BlnOfChk(frm.chkAudioPhr(y))
                mblnAudioForm(y) = BlnOfChk(frm.chkAudioForm(y))
                mblnAudioComment(y) = BlnOfChk(frm.chkAudioComment(y))
            Next y
        Else
            Dim clsSimpleCont As clsSmartMobileCont = frm.CurSimpleCont
            ' Simple mode enables pictures 1 and 2, or pictures 1 to 4 when mblnFourPics is set.
            For i = 1 To mintMAX_PICS
                If clsSimpleCont.mblnFourPics Then
                    mblnPic(i) = i <= 4
                Else
                    mblnPic(i) = i <= 2
                End If
            Next i
            ' Pictures 1 and 2 get the block's word or phrase choice. Pictures 3 and 4 are set
            ' here only for word or form blocks with four pictures, where they show phrases.
            For i = 1 To 2
                mOutSimple(i).SetPrefs(clsOutSimpleOpt.menuType.SmartMobile)
                Select Case clsSimpleCont.meintCont
                    Case frmUnit.menuContBlock.Wrd, frmUnit.menuContBlock.Form
                        mOutSimple(i).SetShowWrdAndPhr(True, False)
                        If clsSimpleCont.mblnFourPics Then
                            mOutSimple(i + 2).SetShowWrdAndPhr(False, True)
                        End If
                    Case frmUnit.menuContBlock.Phr, frmUnit.menuContBlock.Gap
                        mOutSimple(i).SetShowWrdAndPhr(False, True)
                    Case frmUnit.menuContBlock.WrdAndPhr, frmUnit.menuContBlock.FormAndGap
                        mOutSimple(i).SetShowWrdAndPhr(True, True)
                    Case Else
                        UnexpectedCase("")
                End Select
            Next i
            ' In translation blocks the pictures alternate languages. Lang1ToLang2 gives pictures
            ' 1 and 3 language 1 and pictures 2 and 4 language 2, and the other direction swaps
            ' them. In form and gap blocks every picture uses one language: odd pictures leave the
            ' gaps empty and even ones show the solutions, so each even picture answers the one
            ' before it.
            Dim blnDirec1 As Boolean = clsSimpleCont.meintDirec = frmUnit.menuDirecSel.Lang1ToLang2
            Select Case clsSimpleCont.meintCont
                Case frmUnit.menuContBlock.Wrd, frmUnit.menuContBlock.Phr, frmUnit.menuContBlock.WrdAndPhr
                    mintCont(1) = IIfInt(blnDirec1, 0, 1)
                    mintCont(2) = IIfInt(blnDirec1, 1, 0)
                    mOutSimple(1).SetGapContSolutionNoMark()
                    mOutSimple(2).SetGapContSolutionNoMark()
                    If clsSimpleCont.mblnFourPics Then
                        mintCont(3) = IIfInt(blnDirec1, 0, 1)
                        mintCont(4) = IIfInt(blnDirec1, 1, 0)
                        mOutSimple(3).SetGapContSolutionNoMark()
                        mOutSimple(4).SetGapContSolutionNoMark()
                    End If
                Case frmUnit.menuContBlock.Form, frmUnit.menuContBlock.Gap, frmUnit.menuContBlock.FormAndGap
                    mintCont(1) = IIfInt(blnDirec1, 0, 1)
                    mintCont(2) = IIfInt(blnDirec1, 0, 1)
                    mOutSimple(1).SetGapContEmpty()
                    mOutSimple(2).SetGapContSolutionInBlock()
                    If clsSimpleCont.mblnFourPics Then
                        mintCont(3) = IIfInt(blnDirec1, 0, 1)
                        mintCont(4) = IIfInt(blnDirec1, 0, 1)
                        mOutSimple(3).SetGapContEmpty()
                        mOutSimple(4).SetGapContSolutionInBlock()
                    End If
                Case Else
                    UnexpectedCase("")
            End Select
            ' Simple mode takes each duration text box's error value as its duration.
            For i = 1 To mintMAX_PICS
                msngDuration(i) = frm.mTxtDuration(i).msngErrorValue
            Next i
            mblnPause_OLD = True
            msngDurationPause = frm.mTxtDurationPause.msngErrorValue
            msngAddDurationPerChar(1) = frm.mTxtAddDurationPerChar(1).msngErrorValue
            msngAddDurationPerChar(2) = frm.mTxtAddDurationPerChar(2).msngErrorValue
            mdblVideoFrameRate = Int(10 * frm.mTxtVideoFrameRate.msngErrorValue + 0.5) / 10

            ' Simple mode voices every kind of line in both languages.
            For y = 1 To 2
                mblnAudioWrd(y) = True
                mblnAudioPhr(y) = True
                mblnAudioForm(y) = True
                mblnAudioComment(y) = True
            Next y
        End If

        'Determine mblnPicFillsGapsOfLastPic():
        Dim clsOutSoLast As clsOutSimpleOpt = Nothing
        Dim intCont0 As Integer
        For i = 1 To mintMAX_PICS
            mblnPicFillsGapsOfLastPic(i) = False
            If mblnPic(i) Then
                If Not clsOutSoLast Is Nothing Then
                    If intCont0 = mintCont(i) And clsOutSoLast.HasGapContEmpty And clsOutSoLast.Block = mOutSimple(i).Block And mOutSimple(i).HasGapContSolutionInBlock Then
                        mblnPicFillsGapsOfLastPic(i) = True
                    End If
                End If
                clsOutSoLast = mOutSimple(i)
                intCont0 = mintCont(i)
            End If
        Next i

        'Any audio output?
        For y = 1 To 2
            mblnAnyAudio(y) = mblnAudioWrd(y) Or mblnAudioPhr(y) Or mblnAudioForm(y) Or mblnAudioComment(y)
        Next y

        'Determine mintPicCount:
        mintPicCount = 0
        For i = 1 To mintMAX_PICS
            If mblnPic(i) Then mintPicCount += 1
        Next i

        ' In simple mode, sorting is the inverse of the 'use system' check box.
        If gShow.SmartMobileComplex Then
            mblnUseSort = BlnOfOpt(frm.optUseSort)
        Else
            mblnUseSort = Not BlnOfChk(frm.chkSimpleUseSys)
        End If
        mblnMixAbf = BlnOfChk(frm.chkMixAbf)
        mblnRepeatIfNew = BlnOfChk(frm.chkRepeatIfNew)
        mblnRepeatIfLowValue = BlnOfChk(frm.chkRepeatIfLowValue)

        ' Maps the combo index to a learning system number and takes the valid system for it. mSys
        ' drives StartUseSys and FileNumMax.
        intILearnSys = clsSysList.SysOfListIndex(clsSystems.menuType.Learn, frm.cboLearnSys.SelectedIndex)
        mSys = vLearnSystems.ValidSys(intILearnSys)

        meintFormatType = frm.CurFormatType
        ' Audio inside the AVI comes from the stream list and separate audio from the file list.
        ' Every other format defaults to 44.1 kHz 16-bit PCM, so the sample settings below are
        ' always defined.
        Select Case meintFormatType
            Case clsSmartMobileFormat.menuType.VideoAndAudio
                meintAudioFormat = frm.CurAudioFormatAsStream
            Case clsSmartMobileFormat.menuType.VideoPlusAudio
                meintAudioFormat = frm.CurAudioFormatAsFile
            Case Else
                meintAudioFormat = clsSmartMobileAudioFormat.menuType.PCM_44100_16
        End Select

        If gShow.SmartMobileComplex Then
            mintTotalPicSizeX = frm.mTxtPicSizeX.ToInt
            mintTotalPicSizeY = frm.mTxtPicSizeY.ToInt
            meintPicLayout = MaxInt(frm.cboPicLayout.SelectedIndex, 0)
        Else
            mintTotalPicSizeX = frm.mTxtSimplePicSizeX.ToInt
            mintTotalPicSizeY = frm.mTxtSimplePicSizeY.ToInt
            meintPicLayout = menuPicLayout.T1
        End If
        ' Without access to picture layouts, the single-area layout is forced whatever the form
        ' says.
        If Not gAccess.SmartMobilePicLayout Then
            meintPicLayout = menuPicLayout.T1
        End If
        Dim intMainX As Integer = 1
        Dim intMainY As Integer = 1
        ' Main-area grid: T2Horizontal gives two columns, T2Vertical two rows, and T1 a single
        ' area.
        Select Case meintPicLayout
            Case menuPicLayout.T1
            Case menuPicLayout.T2Horizontal
                intMainX = 2
            Case menuPicLayout.T2Vertical
                intMainY = 2
            Case Else
                UnexpectedCase("")
        End Select
        ' Walks the enabled pictures and moves to the next main area whenever the content language
        ' changes, wrapping back to area 1 past the layout's capacity. With T2Horizontal,
        ' languages 0,1,0,1 give areas 1,2,1,2 and mintNArea 2, while languages 0,0,1,1 give
        ' 1,1,2,2. With T1 every picture lands in area 1.
        Dim intNMainArea As Integer = intMainX * intMainY
        mintMainAreaOfPic(0) = 0
        Dim intLastCont As Integer = -1
        Dim intCurMainArea As Integer = 0
        mintNArea = 1
        For i = 1 To mintMAX_PICS
            If Not mblnPic(i) Then
            Else
                If mintCont(i) <> intLastCont Then
                    intCurMainArea += 1
                    If intCurMainArea > intNMainArea Then intCurMainArea = 1
                End If
                mintMainAreaOfPic(i) = intCurMainArea
                mintNArea = MaxInt(mintNArea, intCurMainArea)
                intLastCont = mintCont(i)
            End If
        Next i
        ' If the pictures never needed a second area, the grid collapses to one full-size area
        ' even when a two-area layout was chosen.
        If mintNArea = 1 Then
            intMainX = 1
            intMainY = 1
        End If

        ' Each area gets an equal share after subtracting the one-pixel gaps. For 320 px and two
        ' columns that is (320 - 1) \ 2 = 159 px per area, and the block then spans 2 * 159 + 1 =
        ' 319 px.
        Dim intAreaSizeX As Integer = (mintTotalPicSizeX - (intMainX - 1) * mintPIC_GAP_X_px) \ intMainX
        Dim intAreaSizeY As Integer = (mintTotalPicSizeY - (intMainY - 1) * mintPIC_GAP_Y_px) \ intMainY

        mintAllAreasOffsetX = 0
        mintAllAreasOffsetY = 0
        mintAllAreasSizeX = intMainX * intAreaSizeX + (intMainX - 1) * mintPIC_GAP_X_px
        mintAllAreasSizeY = intMainY * intAreaSizeY + (intMainY - 1) * mintPIC_GAP_Y_px

        ' The outer loop runs over columns and the inner loop over rows, numbering areas column by
        ' column. In a two-column layout, area 2 starts at x = 159 + 1 = 160.
        intIArea = 0
        For y = 1 To intMainX
            For x = 1 To intMainY
                intIArea += 1
                With mArea(intIArea)
                    .SetSizeAndOffset(intAreaSizeX, intAreaSizeY, (y - 1) * (intAreaSizeX + mintPIC_GAP_X_px), (x - 1) * (intAreaSizeY + mintPIC_GAP_Y_px))
                End With
            Next x
        Next y
        mVPLayoutArgs.SetInsetSmartMobile(intAreaSizeX, intAreaSizeY)

        ' The title logo column is reserved only when the picture is at least 2.5 * 80 = 200 px
        ' wide. The title text area then starts at x = 80 and is 80 px narrower, for example 240
        ' px on a 320 px picture.
        lngRightBdr0 = 80
        mblnPaintTitleLogoArea = mintTotalPicSizeX >= CInt(lngRightBdr0 * 2.5)
        If mblnPaintTitleLogoArea Then
            mArea(0).SetSizeAndOffset(mintTotalPicSizeX - lngRightBdr0, mintTotalPicSizeY, lngRightBdr0, 0)
        Else
            mArea(0).SetSizeAndOffset(mintTotalPicSizeX, mintTotalPicSizeY, 0, 0)
        End If
        mVPLayoutArgsTitle.SetInsetSmartMobile(mArea(0).mintSizeX, mArea(0).mintSizeY)

        ' The image suffix is the lower-cased format name preceded by a dot.
        mstrImageSuffix = "." & LCase(frm.CurFormat)
        meintImageFormat = frm.CurImageFormat

        ' Font scale for content pictures, derived from the vocabulary file and the form's minimum
        ' and maximum exponent.
        mVPLayoutScale.CalcExpSmartMobile(vVF, frm.mDudExpMin.ToSng, frm.mDudExpMax.ToSng)

        With mVPLayoutArgs
            .mshoAlX = frm.cboXAlign.SelectedIndex
            .mshoAlY = frm.cboYAlign.SelectedIndex
            .msngParaFact = vVF.Stys(clsStys.menuParaFactType.SmartMobile)
        End With

        ' Video formats write into the video path and picture output into the picture path. The
        ' destination is stored with a trailing directory separator.
        Select Case meintFormatType
            Case clsSmartMobileFormat.menuType.VideoAndAudio, _
                    clsSmartMobileFormat.menuType.VideoPlusAudio, _
                    clsSmartMobileFormat.menuType.VideoOnly
                mstrPathDest = WithDirSep(frm.txtPathVID.Text)
            Case clsSmartMobileFormat.menuType.Pics
                mstrPathDest = WithDirSep(frm.txtPathPIC.Text)
            Case Else
                UnexpectedCase("")
                mstrPathDest = WithDirSep(frm.txtPathPIC.Text)
        End Select


        ' MP3 is encoded from a 44.1 kHz 16-bit WAV, so it shares the PCM settings of the first
        ' case. Every format here is mono.
        Select Case meintAudioFormat
            Case clsSmartMobileAudioFormat.menuType.PCM_44100_16, clsSmartMobileAudioFormat.menuType.MP3
                mintPCMSamplesPerSec = 44100
                mshoPCMBitsPerSample = 16
                mblnPCMStereo = False
            Case clsSmartMobileAudioFormat.menuType.PCM_22050_16
                mintPCMSamplesPerSec = 22050
                mshoPCMBitsPerSample = 16
                mblnPCMStereo = False
            Case clsSmartMobileAudioFormat.menuType.PCM_11025_16
                mintPCMSamplesPerSec = 11025
                mshoPCMBitsPerSample = 16
                mblnPCMStereo = False
            Case clsSmartMobileAudioFormat.menuType.PCM_11025_8
                mintPCMSamplesPerSec = 11025
                mshoPCMBitsPerSample = 8
                mblnPCMStereo = False
            Case Else
                UnexpectedCase("")
        End Select

        mstrFolderName = frm.FolderNameResolved
        mintNewFolderNum = frm.mTxtFolderNum.ToInt
        mblnOneFolder = BlnOfOpt(frm.optOneFolder)
        mintFolderSize = frm.mTxtFolderSize.ToInt
        ' Video length limit converted from minutes to seconds.
        msngVideoDuration_sec = 60 * frm.mTxtVideoDuration_min.ToSng

        mBackgroundSoundProvider.GetFromFrm(frm)
    End Sub

    ''' <summary>
    ''' Checks the settings stored by GetFromFrm. On a problem it switches the form to the relevant
    ''' tab, shows a message and returns False. When output can span several videos or folders and
    ''' the lesson name lacks the number placeholder, the user can accept having '&lt;1&gt; '
    ''' prepended to mstrFolderName, after which that check passes; any other answer rejects.
    ''' </summary>
    Friend Function IsValid(ByVal frm As uctSmartMobile, ByVal vblnForPreview As Boolean) As Boolean
        'Check input Data and take necessary measures

        Try
            ' The path checked depends on the format, matching the choice made in GetFromFrm.
            If String.IsNullOrEmpty(If(IsVideo, frm.txtPathVID.Text, frm.txtPathPIC.Text)) Then
                frm.tabSmartMobile.SelectedTab = frm.tpgFormat
                MsgBoxWithProgramTitle(Ty("Bitte geben Sie den Ausgabeordner an!§08795§"), MsgBoxStyle.OkOnly)
                Return False
            End If

            If String.IsNullOrEmpty(mstrFolderName) Then
                frm.tabSmartMobile.SelectedTab = frm.tpgFolder
                SecureSetFocus(frm.txtFolderName)
                MsgBoxWithProgramTitle(Ty("Bitte geben Sie einen Lektionsnamen für die Ausgabedatei(en) ein!§08796§"), MsgBoxStyle.OkOnly)
                Return False
            End If

            If IsVideo OrElse Not mblnOneFolder Then
                If InStr(mstrFolderName, mstrFOLDER_NAME_TAG_NUM_CODE) = 0 Then
                    frm.tabSmartMobile.SelectedTab = frm.tpgFolder
                    If MsgBoxWithProgramTitle(Ty("Der Lektionsname muss den Platzhalter 'fortlaufende Nummer' enthalten, damit die Ausgabe in mehrere Lektionen aufgeteilt werden kann.§08797§") & vbNewLine & vbNewLine & Ty("Soll der Platzhalter 'fortlaufende Nummer' am Beginn des Lektionsnamens ergänzt werden?§08798§"), MsgBoxStyle.YesNoCancel) <> MsgBoxResult.Yes Then
                        Return False
                    End If
                    mstrFolderName = "<1> " & mstrFolderName
                End If
            End If

            If mintPicCount = 0 Then
                frm.tabSmartMobile.SelectedTab = frm.tpgContent
                SecureSetFocus(frm.chkPic(1))
                MsgBoxWithProgramTitle(Ty("Bitte aktivieren Sie mindestens eine der Optionen '1. Bild', '2. Bild' etc.§08799§"), MsgBoxStyle.OkOnly)
                Return False
            End If

        Catch ex As Exception
        End Try

        Return True
    End Function


    ''' <summary>
    ''' Grows mAbf to hold indices 0 to vintNewDim, keeping the existing entries; it never shrinks
    ''' the array.
    ''' </summary>
    Private Sub ReDimAbf(ByVal vintNewDim As Integer)
        'Redim mAbf() and mintMAbf, if necessary
        If mintMAbf >= vintNewDim Then Exit Sub
        mintMAbf = vintNewDim
        ReDim Preserve mAbf(mintMAbf)
    End Sub

    ''' <summary>
    ''' Requests a stop. The list-building loop in Start, StartUseSort and StartUseSys check the
    ''' flag after each entry, and StartTreatAbf also sets it when a folder name collides.
    ''' </summary>
    Friend Sub Cancel()
        mblnCancel = True
    End Sub
    Friend ReadOnly Property WasCancelled() As Boolean
        Get
            WasCancelled = mblnCancel
        End Get
    End Property
    ''' <summary>
    ''' Runs one generation. It builds the entry list from the selection with a title placeholder at
    ''' index 0, creates a temporary folder for video, optionally shuffles the entries, and then
    ''' hands over to StartUseSort or StartUseSys. For video it finally closes the last AVI and
    ''' removes the temporary folder. A preview forces picture format and disables shuffling, so it
    ''' writes no image files, audio or temporary folder.
    ''' </summary>
    Friend Sub Start(ByVal vbgwSmartMobile As System.ComponentModel.BackgroundWorker, ByVal vSelection As clsSelection, ByVal vTrainResults As clsHashItems(Of clsTrainResult), ByVal vOptionsOpt As clsOptionsOpt, ByVal vDirStyles As clsDirStyles, ByVal vWinOpt As clsWinOpt, ByVal vUser As clsUser, Optional ByVal vPreview As clsSmartMobilePreview = Nothing)
        'General Start, specific treatment in StartUseSort and StartUseSys()
        Dim intCount As Integer
        Dim lngVocID As Integer
        Dim intCodePos() As Integer = New Integer(2) {}

        Dim intI_Prep As Integer
        Dim clsHelp As clsSmartMobileAbf
        Dim astrFilePF() As String
        Dim strFilePF As String


        mblnCancel = False

        ' A preview always renders as pictures, which overwrites the format chosen in GetFromFrm.
        If Not vPreview Is Nothing Then
            meintFormatType = clsSmartMobileFormat.menuType.Pics
        End If

        ' The canvas takes the full output size, so every capture produces a bitmap of exactly
        ' that size.
        With mpicCanvas
            .Width = mintTotalPicSizeX
            .Height = mintTotalPicSizeY
            .BackColor = mColors(clsColors.menuType.SystemWindow)
            .BorderStyle = System.Windows.Forms.BorderStyle.None
        End With

        mStatus = New clsSmartMobileStatus(vbgwSmartMobile, IsVideo)
        With mStatus
            .mstrTask = Ty("Vorbereitung ...§08800§")
            .mdblProgress = 0
            .mintNAbf = 0
        End With
        With mStatus.mGraphState
            .Clear()
            .mintVocCount(0) = 0
            .mblnVisible = True
        End With
        mStatus.ResetStat()
        mStatus.Refresh()

        mintNAbf = 0
        ' Index 0 is reserved for the title placeholder, which has vocabulary ID 0.
        If mAbf Is Nothing Then ReDimAbf(1)
        mAbf(0) = New clsSmartMobileAbf
        For intCount = 1 To vSelection.Count
            lngVocID = vSelection.mItem(intCount).mintVocID
            mintNAbf += 1
            ' Capacity grows by half when it is full. With capacity 4, the fifth entry asks for 5
            ' * 1.5 = 7.5, which converts to a bound of 8.
            If mintNAbf > mintMAbf Then
                ReDimAbf(mintNAbf * 1.5)
            End If
            mAbf(mintNAbf) = New clsSmartMobileAbf(lngVocID)
            mStatus.mintNAbf += 1
            mStatus.mGraphState.mintVocCount(0) += 1 'Preliminary
            If mblnCancel Then Exit For
            mStatus.mdblProgress = intCount / vSelection.Count * 100
        Next intCount
        mstrSelectionCaption = vSelection.mstrCaption
        If mblnCancel Then Exit Sub

        mStatus.SetTaskMain()
        mStatus.mdblProgress = 0
        mStatus.ResetStat()
        mStatus.Refresh()
        DoEvents(genuDoEventsReason.LongLoopGetCancel)
        mstrOutputPathFolder = ""

        ' Creates a fresh subfolder with a random nine-digit name under the user's temp path. The
        ' loop retries until the name does not exist yet.
        If IsVideo Then
            Dim strDataTmpTemp As String = ""
            mstrTempPath = vUser.TempPath
            Do
                strDataTmpTemp = DataStrDigits(RndInt(0, 999999999), 9, True)
            Loop While (PathExists(mstrTempPath, strDataTmpTemp))
            mstrTempPath = PathAndPath(mstrTempPath, strDataTmpTemp)
            AddDirSep(mstrTempPath)
            CreateDir(mstrTempPath)
            mstrOutputAviPF = ""
        End If

        mBackgroundSoundProvider.Start(mVF, gMusic, gInstallInfo, vUser)

        ' Swaps each position with a random one from 1 to mintNAbf. Index 0, the title, stays
        ' first.
        If mblnMixAbf And vPreview Is Nothing Then
            For intCount = 1 To mintNAbf
                intI_Prep = RndInt(1, mintNAbf)
                clsHelp = mAbf(intCount)
                mAbf(intCount) = mAbf(intI_Prep)
                mAbf(intI_Prep) = clsHelp
            Next intCount
        End If
        mintFileNum = 0

        If mblnUseSort Then
            StartUseSort(vPreview, vUser)
        Else
            StartUseSys(vTrainResults, vOptionsOpt, vDirStyles, vWinOpt, vPreview, vUser)
        End If

        ' Closes the last video so its audio is finished, then deletes every temporary file and
        ' the temporary folder.
        If IsVideo Then
            CompleteAndCloseVideo(vUser)
            astrFilePF = SecureGetFiles(mstrTempPath, "*.*")
            For Each strFilePF In astrFilePF
                SecureKill(strFilePF)
            Next strFilePF
            SecureKillPath(mstrTempPath, False)
        End If

        'StatusBar, and Label Message:
        mStatus.Refresh()

        mBackgroundSoundProvider.Finish()
    End Sub
    ''' <summary>
    ''' Outputs the title and then each entry exactly once in list order, ignoring the learning
    ''' system. The file-number width follows the entry count, with at least three digits. Stops
    ''' after a cancel or when the preview asks to stop.
    ''' </summary>
    Private Sub StartUseSort(ByVal vPreview As clsSmartMobilePreview, ByVal vUser As clsUser)
        'May stop cause of cancel, misplaced entries. Does NOT care about system
        mintFileNumDigits = MaxInt(Len(Trim(DataStr(mintNAbf))), mintFILE_NUM_DIGITS_MIN)

        'Treat Title:
        StartTreatAbf(mAbf(0), vPreview, vUser)

        Dim i As Integer
        For i = 1 To mintNAbf
            StartTreatAbf(mAbf(i), vPreview, vUser)
            If mintNAbf > 0 Then mStatus.mdblProgress = i / mintNAbf * 100
            ' Moves one entry from the 'waiting' count to the 'done' count of the status graph.
            mStatus.mGraphState.mintVocCount(0) -= 1
            mStatus.mGraphState.mintVocCount(1) += 1
            If mblnCancel Then Exit For
            If Not vPreview Is Nothing AndAlso vPreview.StopCreation Then Exit For
        Next i
    End Sub

    ''' <summary>
    ''' Simulates the learning system on the entries, feeding them one after another into the ask
    ''' queue. After each output the entry moves to its next box: by the wrong-answer rules while
    ''' extra repetitions remain, otherwise by the right-answer rules. It is then requeued after
    ''' that box's delay. An entry whose output produced nothing goes to the box past the last and
    ''' is not requeued.
    ''' </summary>
    Private Sub StartUseSys(ByVal vTrainResults As clsHashItems(Of clsTrainResult), ByVal vOptionsOpt As clsOptionsOpt, ByVal vDirStyles As clsDirStyles, ByVal vWinOpt As clsWinOpt, ByVal vPreview As clsSmartMobilePreview, ByVal vUser As clsUser)
        'Uses Learning System, and stops if no word is due. Respects correctly answered abf with repeated
        '    presentation of such words.
        'May stop cause of cancel, none good word due, no bad word due. Does NOT care about system
        Dim intI As Integer
        Dim intJ As Integer
        Dim intIteration As Integer
        Dim clsAbf As clsSmartMobileAbf
        Dim blnIAbfLearned As Boolean

        Dim clsToAsk As New clsToAsk()
        'Determine extra repetition:

        Dim drow As DataRow
        Dim intCurVal As Integer
        Dim intLeadingEntry As Integer
        ' Assigns extra repetitions from the stored training value. An unseen entry (value 0) gets
        ' one if 'repeat if new' is set. With 'repeat if low value', category 3 gets one,
        ' categories 4 and 5 get two, and other categories get none.
        If mblnRepeatIfNew Or mblnRepeatIfLowValue Then
            For intJ = 1 To mintNAbf
                clsAbf = mAbf(intJ) 'For shorter writing
                drow = mVF.mdtabVoc.Rows.Find(clsAbf.mintVocID)
                intCurVal = 0
                If Not (drow Is Nothing) Then
                    Dim clsTrainRes As clsTrainResult = vTrainResults.ItemOfHash(clsVF.Hash(drow), False)
                    If Not (clsTrainRes Is Nothing) Then
                        intCurVal = clsTrainRes.Value
                    End If
                End If
                Select Case intCurVal
                    Case 0
                        If mblnRepeatIfNew Then
                            clsAbf.mintExtraRepetition = 1
                        End If
                    Case Else
                        If mblnRepeatIfLowValue Then
                            Select Case vDirStyles.CategoryOfVal(intCurVal, vWinOpt.mshoFiltColorScale)
                                Case 1, 2
                                Case 3
                                    clsAbf.mintExtraRepetition = 1
                                Case 4, 5
                                    clsAbf.mintExtraRepetition = 2
                                Case Else
                            End Select
                        End If
                End Select
            Next intJ
        End If
        ' The file-number width must cover all repetitions, so it comes from FileNumMax rather
        ' than from the entry count.
        mintFileNumDigits = MaxInt(Len(Trim(DataStr(FileNumMax(mAbf, mintNAbf)))), mintFILE_NUM_DIGITS_MIN)

        'Treat Title:

        'Treat other Voc with System
        mStatus.mGraphState.mintVocCount(0) = mintNAbf

        intIteration = 0
        intLeadingEntry = 0
        clsToAsk.Clear()

        StartTreatAbf(mAbf(0), vPreview, vUser)

        Do
            ' When the queue has no leading entry, the next unfed entry is taken and marked new
            ' with box -1. Once all entries are fed, an empty queue ends the run; otherwise gaps
            ' before the next due entry are removed.
            If Not clsToAsk.HasLeadingEntry Then
                If intLeadingEntry < mintNAbf Then
                    intLeadingEntry += 1
                    clsToAsk.LeadingEntry = intLeadingEntry
                    mAbf(intLeadingEntry).mintBox = -1
                    mStatus.mGraphState.mintVocCount(0) -= 1
                    mStatus.mGraphState.mintVocCount(1) += 1
                Else
                    If clsToAsk.IsEmpty Then
                        Exit Do
                    End If
                    clsToAsk.RemoveLeadingGaps()
                End If
            End If
            ' Receives the index of the entry output in the previous iteration, 0 on the first
            ' pass.
            clsToAsk.PreventTwin(intIteration)

            intI = clsToAsk.LeadingEntry
            clsAbf = mAbf(intI)

            blnIAbfLearned = StartTreatAbf(clsAbf, vPreview, vUser)
            If mblnCancel Then Exit Do
            If Not vPreview Is Nothing Then
                If vPreview.StopCreation Then Exit Do
            End If

            intIteration = intI

            ' A new entry has box -1, so Abs gives box 1 as its starting box.
            Dim blnWasNew As Boolean = clsAbf.mintBox < 0
            Dim intIBoxOld As Integer = Math.Abs(clsAbf.mintBox)
            Dim intDelay As Integer
            Dim intIBoxNew As Integer
            ' An entry with one extra repetition is first moved by the wrong-answer rule and its
            ' counter drops to 0, so its next output follows the right-answer rule. A failed
            ' output gets box mintNBox + 1 and delay -1, so it is counted there but never
            ' requeued.
            If blnIAbfLearned Then
                If clsAbf.mintExtraRepetition > 0 Then
                    clsAbf.mintExtraRepetition -= 1
                    intIBoxNew = mSys.WBox(intIBoxOld, False)
                    intDelay = CInt(mSys.WDelay(intIBoxOld, False))
                Else
                    intIBoxNew = mSys.RBox(intIBoxOld)
                    intDelay = CInt(mSys.RDelay(intIBoxOld))
                End If
            Else
                intIBoxNew = mSys.mintNBox + 1
                intDelay = -1
            End If
            ' Moves the entry between the box counters of the status graph, from which the
            ' progress is computed.
            mStatus.mGraphState.mintVocCount(intIBoxOld) -= 1
            mStatus.mGraphState.mintVocCount(intIBoxNew) += 1
            clsAbf.mintBox = intIBoxNew
            If intDelay >= 0 Then
                clsToAsk.DelayEntry(1, intDelay, intI, genuTT.Super, 0)
            End If
            clsToAsk.RemoveLeadingEntry()
            mStatus.mdblProgress = 100 * mStatus.mGraphState.Progress(mSys.mintNBox)
        Loop Until mblnCancel Or (clsToAsk.IsEmpty And intLeadingEntry >= mintNAbf)

    End Sub

    ''' <summary>
    ''' Outputs one entry and returns True if at least one picture or the pause was produced. It
    ''' first decides whether the entry still fits the current folder or video. If not, or if none
    ''' is open yet, it probes folder numbers until a free name is found. It then sets the status
    ''' captions, takes the next file number and renders the title or every picture slot, followed
    ''' by a pause frame for video.
    ''' </summary>
    Private Function StartTreatAbf(ByVal vAbf As clsSmartMobileAbf, ByVal vPreview As clsSmartMobilePreview, ByVal vUser As clsUser) As Boolean
        Dim blnStartedNewFolder As Boolean = False 'Figures automatically if new folder was started
        Dim drow As DataRow
        Dim strNoEnd As String
        Dim strFileNum As String
        Dim blnPicStarted As Boolean

        Dim sngVideoDuration As Single

        If IsVideo Then
            'Calculate Duration of whole Abf:
            If mStatus.msngOutputVideoDuration_sec > 0 Then
                If vAbf.IsTitle Then
                    sngVideoDuration = msngTITLE_DURATION_s
                Else
                    For i As Integer = 1 To mintMAX_PICS
                        If mblnPic(i) Then
                            If vAbf.msngDuration(i) > 0 Then
                                sngVideoDuration += vAbf.msngDuration(i)
                            Else
                                sngVideoDuration += msngDuration(i)
                            End If
                        End If
                    Next i
                End If
                sngVideoDuration += msngDurationPause

                ' Example: with a limit of 600 s, a current video of 595 s and an 8 s entry, 603 >
                ' 600 starts a new video. A new video also starts when the WAV, after a 60 s
                ' reserve, would have less room than five entry lengths.
                blnStartedNewFolder = mStatus.msngOutputVideoDuration_sec + sngVideoDuration > msngVideoDuration_sec
                If Not mOutputWavFile Is Nothing AndAlso mOutputWavFile.RemainingMemory_sec - 60 < 5 * sngVideoDuration Then
                    blnStartedNewFolder = True
                End If
            End If
        Else
            ' For pictures spread over several folders, a new folder starts when this entry's
            ' pictures would push the count past mintFolderSize: 99 files plus 2 pictures exceed
            ' 100.
            If Not mblnOneFolder AndAlso mStatus.mintOutputFolderFileCount > 0 Then
                blnStartedNewFolder = mStatus.mintOutputFolderFileCount + mintPicCount > mintFolderSize
            End If
        End If

        If String.IsNullOrEmpty(mstrOutputPathFolder) Or blnStartedNewFolder Then
            'First create new Folder ...
            mStatus.mintOutputFolderFileCount = 0
            mStatus.mlngOutputFolderLength = 0
            mStatus.Refresh()

            Dim strNumTest As String
            Dim strFolder As String
            Dim strPathFolder As String
            Dim strPicFile As String
            ' Probe loop: builds the name for the current folder number and looks for existing
            ' output matching the file-number pattern; the first name without matches is used. A
            ' match on a name without the placeholder cannot be resolved, so the run is cancelled
            ' with a message; otherwise the next number is tried.
            Do
                strNumTest = DataStrDigits(mintNewFolderNum, mintFOLDER_NAME_TAG_NUM_LEN, True)
                strFolder = SReplace(mstrFolderName, mstrFOLDER_NAME_TAG_NUM_CODE, strNumTest, False)
                ' For pictures, the folder name becomes a file-name prefix, joined by the
                ' separator from FileNameBit1Sep unless it already ends in one.
                If Not IsVideo Then strFolder &= FileNameBit1Sep(strFolder)
                strPicFile = PathAndPath(mstrPathDest, strFolder) & FileNameBit2Num(mintFileNum, mintFileNumDigits) & "*" & OutputSuffix
                If Not FileExists(strPicFile) Then
                    Exit Do
                End If
                strPicFile = PathAndPath(mstrPathDest, strFolder) & "*" & OutputSuffix
                strPathFolder = mstrPathDest
                strNoEnd = strFolder

                'Folder with and without tag, String alread found
                If InStr(mstrFolderName, mstrFOLDER_NAME_TAG_NUM_CODE) = 0 Then
                    MsgBoxWithProgramTitle(Tx(Ty("Der Zielordner '~1' existiert bereits und enthält Grafikdateien vom Typ '~2'. Bitte ändern Sie die Einstellungen in der Registerkarte 'Dateiname(n)', indem Sie z.B. den Platzhalter <fortlaufende Nummer> in den Lektionsnamen einfügen.§08802§"), {PathOf(strPicFile), FileOf(strPicFile), OutputSuffix}), MsgBoxStyle.OkOnly)
                    mblnCancel = True
                    Return False
                End If

                mintNewFolderNum += 1
            Loop
            ' A dummy file name lets PathOf yield the directory part of the output location. That
            ' directory is created (except in preview) and remembered for OpenFolder.
            strPicFile = "0000.png"
            mstrOutputPathFolder = PathAndPath(mstrPathDest, strFolder)
            Dim strPathFile As String = PathOf(mstrOutputPathFolder & strPicFile)
            If vPreview Is Nothing Then CreateDirTree(strPathFile, False)
            If String.IsNullOrEmpty(mstrPathDestFirst) Then
                mstrPathDestFirst = strPathFile
            End If
            mstrPathDestLast = strPathFile

            If IsVideo Then
                mStatus.SetNewFolder(mstrPathDest, strFolder & OutputSuffix)
            Else
                mStatus.SetNewFolder(mstrPathDest, strFolder)
            End If
            mStatus.Refresh()
            ' The number just used is skipped for the next folder. Picture numbering restarts per
            ' folder, while video keeps counting across videos so the temporary file names stay
            ' distinct.
            mintNewFolderNum += 1
            If Not IsVideo Then mintFileNum = 0
        End If

        ' Output Texts:
        drow = Nothing
        ' The title has no vocabulary row. An entry whose row is missing produces nothing and
        ' returns False.
        If vAbf.IsTitle Then
            mStatus.mstrEntryCaption1 = Ty("Titelbild§09406§")
            mStatus.mstrEntryCaption2 = ""
        Else
            drow = mVF.mdtabVoc.Rows.Find(vAbf.mintVocID)
            If drow Is Nothing Then Return False
            mStatus.mstrEntryCaption1 = mVF.VCaption(1, drow)
            mStatus.mstrEntryCaption2 = mVF.VCaption(2, drow)
        End If

        'Images and possibly Audios:
        mintFileNum += 1
        strFileNum = FileNameBit2Num(mintFileNum, mintFileNumDigits)

        blnPicStarted = False
        If vAbf.IsTitle Then
            mintCurPic = mintPIC_TITLE
            If StartTreatPic(Nothing, strFileNum, vAbf, vPreview, vUser) Then blnPicStarted = True
        Else
            For mintCurPic = 1 To mintMAX_PICS
                If StartTreatPic(drow, strFileNum, vAbf, vPreview, vUser) Then blnPicStarted = True
            Next mintCurPic
        End If
        ' The pause frame is added only for video, only when a pause length is set, and only after
        ' a picture was produced and an AVI is open.
        If IsVideo And msngDurationPause > 0 And blnPicStarted And Not String.IsNullOrEmpty(mstrOutputAviPF) Then
            'Special Empty Picture must be treated for pause between levels
            mintCurPic = mintPIC_EMPTY
            If StartTreatPause(strFileNum, vPreview, vUser) Then blnPicStarted = True
        End If

        mintCurPic = mintPIC_NONE
        mStatus.Refresh()

        If blnPicStarted Then
            If Not vPreview Is Nothing Then vPreview.mintIEntry += 1
            Return True
        Else
            ' Gives the file number back when nothing was produced, so the numbering has no holes.
            mintFileNum -= 1
            Return False
        End If
    End Function
    ''' <summary>
    ''' Video files always end in .avi; pictures use the suffix chosen in GetFromFrm.
    ''' </summary>
    Private ReadOnly Property OutputSuffix() As String
        Get
            If IsVideo Then
                Return ".avi"
            Else
                Return mstrImageSuffix
            End If
        End Get
    End Property
    ''' <summary>
    ''' Maps a picture slot to language 1 or 2 through its content selector. The title counts as
    ''' language 2, and an unknown selector gives -1.
    ''' </summary>
    Private Function LangOfPic(ByVal vintIPic As Integer) As Integer
        If vintIPic = mintPIC_TITLE Then Return 2
        Select Case mintCont(vintIPic)
            Case 0
                Return 1
            Case 1
                Return 2
            Case Else
                Return -1
        End Select
    End Function

    ''' <summary>
    ''' Produces the picture mintCurPic for one entry. A stored earlier rendering is copied when
    ''' possible. Otherwise the entry is composed into the picture's area, its display time is
    ''' derived from its reading length, its audio is collected into a temporary WAV, and the canvas
    ''' is captured once per page. Returns False when the picture is disabled, empty or fails;
    ''' StartTreatAbf uses this to decide whether the entry counted.
    ''' </summary>
    Private Function StartTreatPic(ByVal vdrow As DataRow, ByVal vstrFileNum As String, ByVal vAbf As clsSmartMobileAbf, ByVal vPreview As clsSmartMobilePreview, ByVal vUser As clsUser) As Boolean
        Dim strPFBase As String = ""
        Dim strPathFolder As String = ""
        Dim strFilePF As String = ""
        'ok Audio:
        Dim strPFAudio As String = ""

        If Not mblnPic(mintCurPic) Then Return False
        Dim intIDim As Integer = LangOfPic(mintCurPic)
        If intIDim < 0 Then Return False

        Dim intAreaOfPic As Integer 'Area on which the picture will be drawn
        Dim clsArea As clsSmartMobileArea
        Dim clsVP As clsVP
        Dim clsOutSo As clsOutSimpleOpt
        Dim clsVPLayoutArgs As clsVPLayoutArgs
        Dim clsVPLayoutScale As clsVPLayoutScale

        Dim clsWavOut As clsWavFile
        Dim sngDuration As Single 'Of currently treated picture file
        Dim sngDurationVideo As Single
        Dim sngDurationWav As Single

        ' The base name is the file number plus the picture letter. For video, frames go to the
        ' current AVI, whose path is the output folder with 'Video' appended when that folder ends
        ' in a separator. For pictures, each file is written under the folder prefix plus the base
        ' name.
        strPFBase = vstrFileNum & FileNameBit3Pic(mintCurPic)
        If IsVideo Then
            If StrEndsWith(mstrOutputPathFolder, DirSep, True) Then
                strPathFolder = mstrOutputPathFolder & "Video"
            Else
                strPathFolder = mstrOutputPathFolder
            End If
            mStatus.mstrFile = strPFBase
        Else
            strPathFolder = mstrOutputPathFolder & strPFBase
            mStatus.mstrFile = strPFBase & OutputSuffix
        End If

        ' Repeated entries in learning-system mode reuse the files stored on their first output;
        ' if copying fails, the picture is rendered again.
        If vPreview Is Nothing And Not String.IsNullOrEmpty(vAbf.mstrPFBase(mintCurPic)) Then
            If StartTreatPicCopyFiles(vAbf, strPathFolder, vUser) Then
                Return True
            End If
        End If

        intAreaOfPic = mintMainAreaOfPic(mintCurPic)
        clsArea = mArea(intAreaOfPic)
        clsVP = clsArea.mVP

        clsOutSo = mOutSimple(mintCurPic)
        If vAbf.IsTitle Then
            clsVP.VEntry = StartTreatPicCalcTitleVEntry()
            clsVPLayoutArgs = mVPLayoutArgsTitle
            clsVPLayoutScale = mVPLayoutScaleTitle
        Else
            clsVP.VEntry = New clsVEntry(intIDim, mVF.VEntry(intIDim, vdrow), True, True, True, True, mVF, -1, False, "")
            clsVPLayoutArgs = mVPLayoutArgs
            clsVPLayoutScale = mVPLayoutScale
        End If

        ' Compose fills the view painter with the lines the picture's options allow. If no
        ' printable lines result, there is nothing to show.
        clsVP.CreateNewFillIns()
        clsVP.Compose(genuCT.QU, clsOutSo.CalcComposeMask(intIDim, clsVP.PicStyleEmbedded, clsVP.Stys), clsVP.menuGapWizard.CreateFillIns, 0, clsAbf.menuCont.Translation, False)
        If clsVP.mintNPrePrin = 0 Then
            Return False
        End If

        clsVP.Layout(genuCT.QU, clsArea.mintSizeX, clsArea.mintSizeY, clsVPLayoutArgs, clsVPLayoutScale, False, mColors)

        ' Title text counts half towards reading time. Duration = base + allowance * characters /
        ' 100, so a base of 4 s, an allowance of 1.5 s and 200 characters give 4 + 1.5 * 200 / 100
        ' = 7 s.
        If vAbf.IsTitle Then
            vAbf.mintReadingTimeCharCount(mintCurPic) = clsVP.ReadingTimeCharCount \ 2
        Else
            vAbf.mintReadingTimeCharCount(mintCurPic) = clsVP.ReadingTimeCharCount
        End If
        vAbf.msngDuration(mintCurPic) = msngDuration(mintCurPic) + msngAddDurationPerChar(LangOfPic(mintCurPic)) * vAbf.mintReadingTimeCharCount(mintCurPic) / 100

        If vPreview Is Nothing Then mblnAllowPaint = True

        sngDurationWav = 0
        strPFAudio = ""

        clsWavOut = Nothing
        ' Each picture's speech is collected into its own WAV in the temporary folder. That way it
        ' can be padded to the picture's frame time and reused later.
        If UsesAudio And vPreview Is Nothing Then

            'Make WAV Files for Audio from SmartMobile (and not from mVF.mdmtxOut ...):
            strPFAudio = PathAndFile(mstrTempPath, strPFBase & ".wav")
            If FileExists(strPFAudio) Then
                UnexpectedCase("") 'Should not exist
                SecureKill(strPFAudio)
            End If
            clsWavOut = New clsWavFile(strPFAudio, mintPCMSamplesPerSec, mshoPCMBitsPerSample, mblnPCMStereo, False)

            sngDurationWav = 0
            Dim blnOK As Boolean
            Dim blnIsAudio As Boolean
            If Not vAbf.IsTitle Then
                With clsVP

                    'Search contents language for pic:
                    Dim clsFillInTablePosSeq As New clsFillInTablePosSeq(.VEntry, mVF)
                    Dim intCode As Integer = 0
                    Dim intI As Integer
                    Dim intIVLin As Integer
                    Dim clsVLin As clsVLin
                    ' Lines are taken in fill-in table order and voiced only if the picture shows
                    ' them and their kind is enabled for this language. Form lines are skipped
                    ' when the gaps are empty. In a gap-filling picture, everything except the
                    ' form lines is skipped, because the previous picture already voiced it.
                    For intI = 0 To .VEntry.mintNVLin - 1
                        intIVLin = clsFillInTablePosSeq.mintVLinOfIndex(intI)
                        clsVLin = .VEntry.mVLin(intIVLin)
                        If Not clsOutSo.ShowsVLin(clsVLin) Then
                            Continue For
                        ElseIf clsVLin.IsWrd And Not mblnAudioWrd(intIDim) Then
                            Continue For
                        ElseIf clsVLin.IsPhr And Not mblnAudioPhr(intIDim) Then
                            Continue For
                        ElseIf clsVLin.meintType = clsVLin.menuType.Form And clsOutSo.GapContEmpty Then
                            Continue For
                        ElseIf clsVLin.meintType <> clsVLin.menuType.Form And mblnPicFillsGapsOfLastPic(mintCurPic) Then
                            Continue For
                        Else
                            Select Case clsVLin.Type
                                Case clsVLin.menuType.Normal
                                    blnIsAudio = True
                                Case clsVLin.menuType.Form
                                    blnIsAudio = mblnAudioForm(intIDim)
                                Case clsVLin.menuType.Comment, clsVLin.menuType.GeneralComment
                                    blnIsAudio = mblnAudioComment(intIDim)
                                Case Else
                                    UnexpectedCase("")
                                    blnIsAudio = False
                            End Select
                            If Not blnIsAudio Then
                                Continue For
                            End If

                            If clsVLin.mVMeds.HasAud Then
                                blnOK = StartTreatPicVLin(clsVLin, mVF, vAbf, intIDim, vPreview, sngDurationWav, mstrTempPath, clsWavOut, vUser)
                                ' For verb tables, half a second of silence follows each voiced
                                ' comment line when forms and comments are both voiced.
                                If mVF.IsLKGVerbTables And clsVLin.Type = clsVLin.menuType.Comment And mblnAudioForm(intIDim) And mblnAudioComment(intIDim) Then

                                    'Fill holes in forms like (to be):
                                    sngDurationWav += StartAddSilence(0.5, Nothing, clsWavOut)
                                End If
                            End If
                        End If
                    Next intI
                End With
            End If

        End If

        ' Areas up to the picture's own area are shown and later ones are hidden. So picture 2 in
        ' area 2 still shows area 1 with the text picture 1 left there. Paint offsets restart at
        ' the top.
        If vAbf.IsTitle Then
            With mArea(mintAREA_TITLE)
                .mblnVisible = True
                .mintPaintOffsetY_px = 0
            End With
        Else
            Dim intIArea As Integer
            For intIArea = 1 To mintM_AREA
                With mArea(intIArea)
                    .mblnVisible = intIArea <= intAreaOfPic
                    .mintPaintOffsetY_px = 0
                End With
            Next intIArea
        End If

        Dim intI2 As Integer 'intI2 = current page in picture file
        Dim intNAreaOffset As Integer 'No of pages in picture file
        Try
            Dim strAudioSourcePath As String = ""
            Dim strFilePicAudioSource As String = ""
            ' A layout taller than its area is split into pages that share the duration equally,
            ' but together they last at least as long as the speech. Seven seconds over two pages
            ' gives 3.5 s each; with 9 s of speech it becomes 4.5 s each.
            intNAreaOffset = clsArea.OffsetCount
            sngDuration = vAbf.msngDuration(mintCurPic)
            If intNAreaOffset > 1 Then sngDuration /= intNAreaOffset

            If sngDuration * intNAreaOffset < sngDurationWav Then sngDuration = sngDurationWav / intNAreaOffset

            If IsVideo Then
                strAudioSourcePath = mstrTempPath
                strFilePicAudioSource = PathAndFile(mstrTempPath, strPFBase)
            Else
                strAudioSourcePath = mstrPathDest
                strFilePicAudioSource = mstrOutputPathFolder & strPFBase
            End If

            ' Each page is captured with DrawToBitmap, which raises PicCanvas_Paint, and saved as
            ' an image; multi-page files get a page digit. For video, the bitmap is also appended
            ' to the AVI and the frame-rounded time accumulates. A preview only records where the
            ' page would go.
            For intI2 = 1 To intNAreaOffset
                If intNAreaOffset > 1 Then
                    strFilePF = strFilePicAudioSource & FileNameBit4Offset(intI2) & mstrImageSuffix
                Else
                    strFilePF = strFilePicAudioSource & mstrImageSuffix
                End If

                If vPreview Is Nothing Then
                    Dim bmpCanvas As Bitmap
                    Using gCanvas As Graphics = mpicCanvas.CreateGraphics()
                        bmpCanvas = New Bitmap(mpicCanvas.Width, mpicCanvas.Height, gCanvas)
                    End Using
                    mpicCanvas.DrawToBitmap(bmpCanvas, New System.Drawing.Rectangle(0, 0, mpicCanvas.Width, mpicCanvas.Height))
                    bmpCanvas.Save(strFilePF, meintImageFormat)

                    If IsVideo Then
                        sngDurationVideo += StartTreatPicAddBmpToVideo(bmpCanvas, strPathFolder & OutputSuffix, sngDuration, vUser)
                    End If
                    bmpCanvas.Dispose()
                    mStatus.FileCreated(SecureFileSize(strFilePF))
                Else
                    vPreview.Add(New clsSmartMobilePreviewItem(vAbf.mintVocID, mintCurPic, intIDim, Mid(strFilePF, strAudioSourcePath.Length + 1), intI2 < intNAreaOffset, clsArea.mintPaintOffsetY_px))
                End If
                ' Scrolls the area to its next page before the next capture.
                If intI2 < intNAreaOffset Then
                    clsArea.IncreaseOffset()
                End If
            Next intI2

            ' Video time is rounded up to whole frames, so the WAV is padded with silence to keep
            ' the audio in step with the pictures.
            If UsesAudio And vPreview Is Nothing And sngDurationVideo > sngDurationWav Then
                sngDurationWav += StartAddSilence(sngDurationVideo - sngDurationWav, vPreview, clsWavOut)
            End If
            ' The picture WAV gets the background sound and is appended to the video's WAV. This
            ' must follow the page loop, because the output WAV is created when the first frame of
            ' a new AVI is added.
            If UsesAudio And vPreview Is Nothing Then
                mBackgroundSoundProvider.AddSoundTo(clsWavOut)
                mOutputWavFile.AppendFile(clsWavOut) ' Append Wav to Video File
                mStatus.mlngOutputWavFileLength = mOutputWavFile.mlngDataEnd
                If Not clsWavOut Is Nothing Then
                    clsWavOut.Close()
                    clsWavOut.Dispose(True)
                End If
            End If

            ' Only learning-system mode repeats entries, so only there are the rendered files, the
            ' page count (0 for a single page), the speech file and the final duration stored for
            ' StartTreatPicCopyFiles.
            If vPreview Is Nothing And Not mblnUseSort Then
                vAbf.mstrPFBase(mintCurPic) = strFilePicAudioSource
                vAbf.mintOffsetCount(mintCurPic) = IIfInt(intNAreaOffset > 1, intNAreaOffset, 0)
                vAbf.mstrPFAudio(mintCurPic) = strPFAudio
                vAbf.msngDuration(mintCurPic) = sngDuration * intNAreaOffset
            End If
        Catch ex As Exception
            ErrorMsg(genuErrorLevel.OnlyForDeveloper, ex, strFilePF, "")
            mblnAllowPaint = False
            Return False
        End Try

        mblnAllowPaint = False
        Return True
    End Function

    Private Function StartTreatPicCalcTitleVEntry() As clsVEntry
        Dim strCopyright As String
        Dim strVersion As String
        Dim blnLangAvailable() As Boolean
        Dim intFirstLang As Integer
        Dim intLang As Integer
        'Info-Text:
        Dim clsVEntryTitle As New clsVEntry(1)
        clsVEntryTitle.BuildAddWrd(clsVLin.menuType.Normal, "", ReplaceBr(mAct.mstrFolder, False))
        clsVEntryTitle.BuildAddWrd(clsVLin.menuType.Normal, "[par]", clsSty.Tag("f") & ReplaceBr(mAct(False), False))

        Dim strDates As String
        If mintNAbf = 1 Then
            strDates = Ty("1 V+eintrag§09407§")
        Else
            strDates = Tx(Ty("~1 V+einträge§09408§"), CultStr(mintNAbf))
        End If
        clsVEntryTitle.BuildAddWrd(clsVLin.menuType.Normal, "[par][par]", ReplaceBr(strDates, False))

        ReDim blnLangAvailable(2)
        intFirstLang = -1
        For intLang = 1 To mintMAX_PICS
            If mblnPic(intLang) Then
                blnLangAvailable(LangOfPic(intLang)) = True
                If intFirstLang < 0 Then intFirstLang = LangOfPic(intLang)
            End If
        Next
        ' When both languages appear, the language of the first enabled picture is named first. If
        ' picture 1 shows language 2, the caption of language 2 leads.
        If blnLangAvailable(1) And blnLangAvailable(2) Then
            If intFirstLang = 2 Then
                strVersion = Tx("~1 - ~2", mVF.Lang(2).Caption, mVF.Lang(1).Caption)
            Else
                strVersion = Tx("~1 - ~2", mVF.Lang(1).Caption, mVF.Lang(2).Caption)
            End If
        ElseIf blnLangAvailable(1) Then
            strVersion = mVF.Lang(1).Caption
        ElseIf blnLangAvailable(2) Then
            strVersion = mVF.Lang(2).Caption
        Else
            strVersion = ""
        End If
        If Not String.IsNullOrEmpty(strVersion) Then clsVEntryTitle.BuildAddWrd(clsVLin.menuType.Normal, "[par]", ReplaceBr(strVersion, False))

        If Not String.IsNullOrEmpty(mstrSelectionCaption) Then
            clsVEntryTitle.BuildAddWrd(clsVLin.menuType.Normal, "[par]", ReplaceBr(mstrSelectionCaption, False))
        End If

        strCopyright = ""
        strVersion = ""
        If Not String.IsNullOrEmpty(mVF.mstrCopyright) Then
            strCopyright = Trim(mVF.mstrCopyright)
            If InStr(strCopyright, "(c)") = 0 And InStr(strCopyright, "©") = 0 Then
                strCopyright = "© " & strCopyright
            End If
            strCopyright &= "; "
        End If
        strVersion = Tx(Ty("Software: ~1§09409§"), gInstallInfo.WatermarkText(gAccess) & NBsp & clsInstallInfo.VersionString(40050, clsInstallInfo.menuVersionFormat.VersionSubBuild, 1))

        clsVEntryTitle.BuildAddWrd(clsVLin.menuType.Normal, "[par][par]", clsSty.Tag("k") & ReplaceBr(strCopyright & strVersion, False))

        Return clsVEntryTitle
    End Function

    ''' <summary>
    ''' Captures the empty pause canvas once and adds it to the current AVI for the pause duration.
    ''' The matching audio is background sound or silence lasting the frame-rounded time. Returns
    ''' True in every case, so a pause marks the entry as produced.
    ''' </summary>
    Private Function StartTreatPause(ByVal vstrFileNum As String, ByVal vPreview As clsSmartMobilePreview, ByVal vUser As clsUser) As Boolean
        Dim sngDurationWav As Single
        If vPreview Is Nothing Then mblnAllowPaint = True
        Try
            If vPreview Is Nothing Then
                Dim bmpCanvas As Bitmap
                Using gCanvas As Graphics = mpicCanvas.CreateGraphics()
                    bmpCanvas = New Bitmap(mpicCanvas.Width, mpicCanvas.Height, gCanvas)
                End Using
                mpicCanvas.DrawToBitmap(bmpCanvas, New System.Drawing.Rectangle(0, 0, mpicCanvas.Width, mpicCanvas.Height))
                If IsVideo Then
                    sngDurationWav = StartTreatPicAddBmpToVideo(bmpCanvas, mstrOutputAviPF, msngDurationPause, vUser)
                End If
                bmpCanvas.Dispose()
                If UsesAudio And vPreview Is Nothing Then
                    StartAddSilence(sngDurationWav, vPreview, mOutputWavFile)
                End If
            Else
                UnexpectedCase("")
            End If
        Catch ex As Exception
            ErrorMsg(genuErrorLevel.OnlyForDeveloper, ex, vstrFileNum, "")
        End Try
        mblnAllowPaint = False
        Return True
    End Function

    ''' <summary>
    ''' Loads a stored picture from disk and adds it to the video, returning False if loading or
    ''' adding throws. Disposing the bitmap in Finally releases the file.
    ''' </summary>
    Private Function StartTreatPicAddBmpToVideo(ByVal vstrBmpPF As String, ByVal vstrAviOutputPF As String, ByVal vsngDuration As Single, ByVal vUser As clsUser) As Boolean
        'First check file:
        Dim blnOK As Boolean
        Dim bmp As Bitmap = Nothing

        Try
            bmp = Image.FromFile(vstrBmpPF)
            StartTreatPicAddBmpToVideo(bmp, vstrAviOutputPF, vsngDuration, vUser)
            blnOK = True
        Catch ex As Exception
            blnOK = False
        Finally
            If Not bmp Is Nothing Then
                bmp.Dispose()
            End If
        End Try
        Return blnOK
    End Function
    ''' <summary>
    ''' Adds a bitmap for its duration rounded up to whole frames, with a minimum of one: 3.5 s at
    ''' 25 fps gives Int(87.5 + 0.9999) = 88 frames, returned as 3.52 s. A target path different
    ''' from the open AVI closes the current video and starts a new AVI, plus a new output WAV if
    ''' audio is used.
    ''' </summary>
    Private Function StartTreatPicAddBmpToVideo(ByVal vbmpCanvas As Bitmap, ByVal vstrOutputAviPF As String, ByVal vsngDuration As Single, ByVal vUser As clsUser) As Single

        Dim intNFrame As Integer = Int(vsngDuration * mdblVideoFrameRate + 0.9999)
        intNFrame = MaxInt(intNFrame, 1)
        If vstrOutputAviPF <> mstrOutputAviPF Then
            'Create first Avi Stream
            CompleteAndCloseVideo(vUser)
            mAviManager = New clsAviManager(vstrOutputAviPF, False)
            mstrOutputAviPF = vstrOutputAviPF
            mAviStreamVideo = mAviManager.AddVideoStream(True, mdblVideoFrameRate, vbmpCanvas, intNFrame)
            If UsesAudio Then
                mintTempWavFileNum += 1
                mstrOutputWavPF = PathAndFile(mstrTempPath, "Vid-" & DataStrDigits(mintTempWavFileNum, 3, True) & ".wav")
                mOutputWavFile = New clsWavFile(mstrOutputWavPF, mintPCMSamplesPerSec, mshoPCMBitsPerSample, mblnPCMStereo, True)
            End If
        Else
            mAviStreamVideo.AddFrame(vbmpCanvas, intNFrame)
        End If
        Dim dblDuration As Double = intNFrame / mdblVideoFrameRate
        mStatus.msngOutputVideoDuration_sec += dblDuration
        mStatus.msngTotalVideoDuration_sec += dblDuration
        mStatus.mlngOutputVideoLength = SecureFileSize(mstrOutputAviPF)
        Return dblDuration
    End Function


    ''' <summary>
    ''' Reuses the pictures stored on an earlier output of the same entry. For video, the stored
    ''' images are added to the current AVI again, with the stored duration split evenly across
    ''' pages. For pictures, they are copied under the new base name. On success, the stored speech
    ''' is appended to the output WAV together with background sound.
    ''' </summary>
    Private Function StartTreatPicCopyFiles(ByVal vAbf As clsSmartMobileAbf, ByVal vstrOutputPFBase As String, ByVal vUser As clsUser) As Boolean
        Dim strPFSource As String
        Dim strPFDest As String
        Dim intIOffset As Integer
        Dim strDeletePF As String
        Dim blnOK As Boolean
        Dim clsWavIn As clsWavFile

        If vAbf.mintOffsetCount(mintCurPic) = 0 Then
            strPFSource = vAbf.mstrPFBase(mintCurPic) & mstrImageSuffix
            strPFDest = vstrOutputPFBase & OutputSuffix
            If IsVideo Then
                blnOK = StartTreatPicAddBmpToVideo(strPFSource, strPFDest, vAbf.msngDuration(mintCurPic), vUser)
            ElseIf SecureFileCopy(strPFSource, strPFDest) = 0 Then
                mStatus.FileCreated(SecureFileSize(strPFSource))
                blnOK = True
            Else
                blnOK = False
            End If
        Else
            blnOK = True
            For intIOffset = 1 To vAbf.mintOffsetCount(mintCurPic)
                strPFSource = vAbf.mstrPFBase(mintCurPic) & FileNameBit4Offset(intIOffset) & mstrImageSuffix
                If IsVideo Then
                    StartTreatPicAddBmpToVideo(strPFSource, vstrOutputPFBase & OutputSuffix, vAbf.msngDuration(mintCurPic) / vAbf.mintOffsetCount(mintCurPic), vUser)
                Else
                    strPFDest = vstrOutputPFBase & FileNameBit4Offset(intIOffset) & mstrImageSuffix
                    If SecureFileCopy(strPFSource, strPFDest) = 0 Then
                        mStatus.FileCreated(SecureFileSize(strPFSource))
                    Else
                        ' Deletes the pages copied before the failing one, from intIOffset - 1
                        ' down to 1, so no partial set remains and the status counts shrink
                        ' accordingly.
                        Do While intIOffset > 1
                            intIOffset -= 1
                            strDeletePF = vstrOutputPFBase & FileNameBit4Offset(intIOffset) & mstrImageSuffix
                            mStatus.FileDeleted(SecureFileSize(strDeletePF))
                            SecureKill(strDeletePF)
                        Loop
                        blnOK = False
                        Exit For
                    End If
                End If
            Next intIOffset
        End If

        If UsesAudio And blnOK Then
            clsWavIn = New clsWavFile(vAbf.mstrPFAudio(mintCurPic), False, False)
            mBackgroundSoundProvider.AddSoundTo(clsWavIn)
            mOutputWavFile.AppendFile(clsWavIn) ' Append Wav to Video File
            mStatus.mlngOutputWavFileLength = mOutputWavFile.mlngDataEnd
            clsWavIn.Close()
            clsWavIn.Dispose(True)
        End If

        Return blnOK
    End Function

    ''' <summary>
    ''' Voices one line by fetching its first audio element as a PCM file. Unless it is the first
    ''' sound of this picture, 0.1 s of silence goes before it. Grammar-info recordings surround the
    ''' line's audio: list 1 before it, list 2 after it. Returns False if no readable audio file
    ''' exists; the duration sum, passed by reference, grows with everything appended.
    ''' </summary>
    Private Function StartTreatPicVLin(ByVal vVLin As clsVLin, ByVal vVF As clsVF, ByVal vAbf As clsSmartMobileAbf, ByVal vintLang As Integer, ByVal vPreview As clsSmartMobilePreview, ByRef rsngDurationSum_sec As Single, ByVal vstrPathDataTmp As String, ByVal vDestWavFile As clsWavFile, ByVal vUser As clsUser) As Boolean
        Dim blnOutputOK As Boolean = False
        Dim strPF As String = vVF.mMediaSources(vintLang)(genuMT.Aud).GetFile(vVLin.mVMeds.mType(0).mElem(0).mstrText, vstrPathDataTmp, clsMediaTypeSources.menuAudioFormat.MustBePCM, Nothing, clsMediaTypeSources.menuAllowSources.All)
        Dim clsWavIn As clsWavFile
        If String.IsNullOrEmpty(strPF) Then Return blnOutputOK
        clsWavIn = New clsWavFile(strPF, False, False)
        If Not clsWavIn.mblnHeaderLoaded Then
            clsWavIn.Close() : clsWavIn.Dispose(True) : Return blnOutputOK
        End If
        If rsngDurationSum_sec > 0 Then
            rsngDurationSum_sec += StartAddSilence(msngSILENCE_BETWEEN_WRDS_sec, vPreview, vDestWavFile)
        End If
        Dim clsGrammarInfoResults As clsGrammarInfoResults = Nothing
        If gAccess.GrammarInfos AndAlso Not (gGrammarInfos Is Nothing) Then
            Dim isoTrgt As clsISOLang = Nothing
            If Not vVF.TargetGroup Is Nothing Then
                isoTrgt = vVF.TargetGroup.ISOLang
            End If
            clsGrammarInfoResults = gGrammarInfos.CompileAudio(vVLin, vVF.StysCommon, vVF.Lang(vintLang).ISOLang, vVF.Lang(3 - vintLang).ISOLang, isoTrgt, clsMediaTypeSources.menuAudioFormat.MustBePCM, Nothing, vUser, clsGrammarInfos.menuSpellMode.None)
        End If
        Dim clsGrammarInfoResultList As clsGrammarInfoResultList
        Dim intI As Integer
        Dim clsGrammarInfoResultListItem As clsGrammarInfoResultListItem
        If Not (clsGrammarInfoResults Is Nothing) AndAlso clsGrammarInfoResults.HasList1Items Then
            clsGrammarInfoResultList = clsGrammarInfoResults.mList1
            For intI = 0 To clsGrammarInfoResultList.mintNItem - 1
                clsGrammarInfoResultListItem = clsGrammarInfoResultList.mItem(intI)
                If Not String.IsNullOrEmpty(clsGrammarInfoResultListItem.mstrAudioPF) Then
                    StartTreatPicAddFile(clsGrammarInfoResultListItem.mstrAudioPF, Nothing, clsGrammarInfoResultListItem.mstrAbbrevUsed, vVLin, vAbf, vintLang, vPreview, rsngDurationSum_sec, vDestWavFile, True)
                End If
            Next
        End If
        Dim astrFilter() As String = New String(0) {}
        blnOutputOK = StartTreatPicAddFile(strPF, clsWavIn, astrFilter(0), vVLin, vAbf, vintLang, vPreview, rsngDurationSum_sec, vDestWavFile, False)

        If Not (clsGrammarInfoResults Is Nothing) AndAlso clsGrammarInfoResults.HasList2Items Then
            clsGrammarInfoResultList = clsGrammarInfoResults.mList2
            For intI = 0 To clsGrammarInfoResultList.mintNItem - 1
                clsGrammarInfoResultListItem = clsGrammarInfoResultList.mItem(intI)
                If Not String.IsNullOrEmpty(clsGrammarInfoResultListItem.mstrAudioPF) Then
                    StartTreatPicAddFile(clsGrammarInfoResultListItem.mstrAudioPF, Nothing, clsGrammarInfoResultListItem.mstrAbbrevUsed, vVLin, vAbf, vintLang, vPreview, rsngDurationSum_sec, vDestWavFile, True)
                End If
            Next
        End If
        Return blnOutputOK
    End Function
    ''' <summary>
    ''' Appends one WAV to the destination, opening it when none is passed, and adds its duration
    ''' only when the append returns 0. The source is closed and disposed here in every case, so
    ''' callers must not use it afterwards. The return value reflects only whether a header could be
    ''' read.
    ''' </summary>
    Private Function StartTreatPicAddFile(ByVal vstrPathFile As String, ByVal vWavFile As clsWavFile, ByVal vstrCaption As String, ByVal vVLin As clsVLin, ByVal vAbf As clsSmartMobileAbf, ByVal vintLang As Integer, ByVal vPreview As clsSmartMobilePreview, ByRef rsngDurationSum_sec As Single, ByVal vDestWavFile As clsWavFile, ByVal vblnIsGrammarInfo As Boolean) As Boolean
        Dim lngReturn As Integer
        If vWavFile Is Nothing Then
            vWavFile = New clsWavFile(vstrPathFile, False, False)
            If Not vWavFile.mblnHeaderLoaded Then
                vWavFile.Close() : vWavFile.Dispose(True) : Return False
            End If
        End If
        lngReturn = vDestWavFile.AppendFile(vWavFile)
        If lngReturn = 0 Then
            mStatus.Refresh()
            rsngDurationSum_sec += vWavFile.Duration
        End If
        vWavFile.Close() : vWavFile.Dispose(True)
        Return True
    End Function
    ''' <summary>
    ''' Appends a gap of the given length. Into the video's WAV with active background sound, a
    ''' generated background segment is used; elsewhere plain silence. Returns the length actually
    ''' added, or 0 if appending failed.
    ''' </summary>
    Friend Function StartAddSilence(ByVal vsngDuration_sec As Single, ByVal vPreview As clsSmartMobilePreview, ByVal vDestWavFile As clsWavFile) As Single
        'Output Silence Wav
        'Real Output:
        Dim lngReturn As Integer
        Dim sngDuration As Single = 0
        If vDestWavFile Is mOutputWavFile And mBackgroundSoundProvider.IsActive Then
            Dim clsWavIn As clsWavFile = mBackgroundSoundProvider.CreateSound(vsngDuration_sec, vDestWavFile)
            lngReturn = vDestWavFile.AppendFile(clsWavIn)
            clsWavIn.Dispose(True)
        Else
            lngReturn = vDestWavFile.AppendSilence(vsngDuration_sec)
        End If
        If lngReturn = 0 Then sngDuration = vsngDuration_sec
        Return sngDuration
    End Function

    ''' <summary>
    ''' Finishes the open video. With audio, the output WAV is closed and then either muxed into the
    ''' AVI and deleted, encoded to an MP3 next to the AVI, or moved next to it together with a
    ''' small script that combines the AVI and the WAV. The AVI is then closed, the totals are
    ''' updated and all per-video state is cleared, so the next added frame starts a new AVI.
    ''' </summary>
    Friend Sub CompleteAndCloseVideo(ByVal vUser As clsUser)
        If UsesAudio And Not (mOutputWavFile Is Nothing) Then
            ' The data length is read before closing, because the totals need it after the file
            ' object is gone.
            Dim lngOutputWavFileDataEnd As Long = mOutputWavFile.mlngDataEnd
            mOutputWavFile.Close()
            mOutputWavFile.Dispose(True)
            mOutputWavFile = Nothing
            mStatus.ClearFileAndEntry()
            Select Case meintFormatType
                Case clsSmartMobileFormat.menuType.VideoAndAudio
                    'Overwrite given Audio File into AVI
                    mStatus.mstrTask = Ty("Audiospur hinzufügen ...§09410§")
                    mStatus.Refresh()
                    mAviManager.AddAudioStream(mstrOutputWavPF, 0)
                    SecureKill(mstrOutputWavPF)
                Case clsSmartMobileFormat.menuType.VideoPlusAudio
                    Select Case meintAudioFormat
                        Case clsSmartMobileAudioFormat.menuType.MP3
                            Dim strNotes As String = ""
                            Dim strOrganization As String = ""
                            Dim strTitle As String = ""
                            Dim intYear As Integer = 0
                            Dim strComment As String = ""
                            Try
                                strOrganization = gInstallInfo.Publisher(False)
                                strTitle = gInstallInfo.ProgramTitle(False, False, gAccess) & " " & clsInstallInfo.VersionString(40050, clsInstallInfo.menuVersionFormat.VersionSub, 1)
                                intYear = CultDtm("10.11.2011").Year
                            Catch ex As Exception
                                intYear = 0
                            End Try
                            Dim strMP3OutputPF As String
                            mStatus.mstrTask = Ty("Ins MP3-Format konvertieren ...§09411§")
                            mStatus.Refresh()
                            MousePointerHourglass()
                            ' The MP3 takes the AVI's folder and name with the suffix changed.
                            strMP3OutputPF = ChangeSuffix(mstrOutputAviPF, OutputSuffix, ".mp3")
                            CreateDirTree(strMP3OutputPF, True)
                            gMP3.CodeToMP3(mstrOutputWavPF, strMP3OutputPF, vUser, Not gWinOpt.mblnSmAIShowMP3Compression, meintMP3EncodingType, mintMP3BitRate, clsMP3.menuMode.UseDefault, meintMP3AlgorithmQuality, meintMP3VBRQuality, False, True, strNotes, strOrganization, strTitle, intYear, strComment)
                            MousePointerDefault()
                            mStatus.mlngTotalMP3FileLength += SecureFileSize(strMP3OutputPF)
                            mStatus.SetTaskMain()
                            mStatus.Refresh()
                            SecureKill(mstrOutputWavPF)
                        Case Else
                            Dim strWavOutputPF As String
                            strWavOutputPF = ChangeSuffix(mstrOutputAviPF, OutputSuffix, ".wav")
                            CreateDirTree(strWavOutputPF, True)
                            SecureMoveFile(mstrOutputWavPF, strWavOutputPF, True)
                            mStatus.mlngTotalWavFileLength += lngOutputWavFileDataEnd
                            ' Video in separate File
                            Dim strAvsPF As String = ChangeSuffix(mstrOutputAviPF, OutputSuffix, mstrSUFFIX_AVS)
                            Dim fs As New System.IO.FileStream(strAvsPF, System.IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                            Dim sw As New System.IO.StreamWriter(fs, System.Text.Encoding.Default)

                            sw.WriteLine(Tx("video = AviSource(""~1"")", FileOf(mstrOutputAviPF)))
                            sw.WriteLine(Tx("audio = WAVSource(""~1"")", FileOf(strWavOutputPF)))
                            sw.WriteLine("AudioDub(video, audio)")
                            SecureClose(sw, fs)
                    End Select
                Case Else
                    UnexpectedCase("")
            End Select
            mStatus.mlngOutputWavFileLength = 0
            mstrOutputWavPF = ""
        End If
        If Not (mAviManager Is Nothing) Then mAviManager.Close()
        mStatus.msngOutputVideoDuration_sec = 0
        mStatus.mlngOutputVideoLength = 0
        mStatus.mlngTotalVideoLength += SecureFileSize(mstrOutputAviPF)
        mstrOutputAviPF = ""
        mAviManager = Nothing
        mAviStreamVideo = Nothing
    End Sub


    Friend ReadOnly Property IsVideo() As Boolean
        Get
            Return clsSmartMobileFormat.IsVideo(meintFormatType)
        End Get
    End Property

    Private ReadOnly Property UsesAudio() As Boolean
        Get
            Return clsSmartMobileFormat.UsesAudio(meintFormatType)
        End Get
    End Property

    ''' <summary>
    ''' Separator between lesson name and file number: nothing if the name already ends in a
    ''' directory separator, underscore, hyphen or space, otherwise '_'. 'Unit 7' therefore gets
    ''' '_', while 'Unit-' gets nothing.
    ''' </summary>
    Friend Shared Function FileNameBit1Sep(ByVal vstrFolder As String) As String
        Select Case Right(vstrFolder, 1)
            Case DirSep, "_", "-", " "
                Return ""
            Case Else
                Return "_"
        End Select
    End Function

    Friend Shared Function FileNameBit2Num(ByVal vintFileNum As Integer, Optional ByVal vintFileNumDigits As Integer = mintFILE_NUM_DIGITS_MIN) As String
        Return DataStrDigits(vintFileNum, vintFileNumDigits, True)
    End Function
    ''' <summary>
    ''' Picture letter: 1 gives 'a', 2 gives 'b' and so on. The title also uses 'a', but it always
    ''' has its own file number.
    ''' </summary>
    Friend Shared Function FileNameBit3Pic(ByVal vintIPic As Integer) As String
        If vintIPic = 0 Then Return "a" 'Title Pic
        Return ChrW(Asc("a") + vintIPic - 1)

    End Function
    ''' <summary>
    ''' Page number padded to the digit count of mintOFFSET_BITS_MAX.
    ''' </summary>
    Friend Shared Function FileNameBit4Offset(ByVal vintOffset As Integer) As String
        Return DataStrDigits(vintOffset, Trim(DataStr(mintOFFSET_BITS_MAX)).Length, True)
    End Function
    Friend Sub PicCanvas_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        If Not mblnAllowPaint Or mintCurPic = mintPIC_NONE Then
            UnexpectedCase("") : Exit Sub
        End If
        e.Graphics.Clear(mpicCanvas.BackColor)
        Dim brusArea As Brush
        Dim imgBmp As Image

        Dim intY0 As Integer 'y-Anker
        Dim lngS1 As Integer
        Dim lngR1 As Integer

        Dim intIArea As Integer
        Dim intA0 As Integer

        Dim intLang As Integer
        Dim intIDim As Integer
        Dim intY As Integer

        Dim clsFlag As clsChapDirFlag
        Dim clsArea As clsSmartMobileArea
        Dim strWatermark As String

        ' Special Case: Paint title pic:
        If mintCurPic = mintPIC_TITLE Then
            If mblnPaintTitleLogoArea Then
                brusArea = New SolidBrush(mColors(clsColors.menuType.SmartMobileTitleBg))
                e.Graphics.FillRectangle(brusArea, 0, 0, mintTITLE_LOGO_AREA_WIDTH_px, mintTotalPicSizeY)
                brusArea.Dispose()
                lngR1 = mintTotalPicSizeY
                If gAccess.FrameLogo Then
                    imgBmp = gInstallInfo.LoadImage(clsFile.menuType.Logo, "", "")
                    If Not imgBmp Is Nothing Then
                        ' The logo sits at the bottom of the column with equal side and bottom
                        ' margins. A 48 px logo in the 72 px column gets a margin of 12, and on a
                        ' 240 px picture its top is at 240 - 12 - 48 = 180. lngR1 then limits the
                        ' flags.
                        lngS1 = (mintTITLE_LOGO_AREA_WIDTH_px - imgBmp.Width) \ 2
                        lngR1 = MaxInt(mintTotalPicSizeY - lngS1 - imgBmp.Height, 0)
                        e.Graphics.DrawImage(imgBmp, lngS1, lngR1)
                    End If
                End If

                ' One flag per language, in the order of the enabled pictures, stacked from y = 16
                ' with 12 px gaps. Drawing stops as soon as the next flag would reach the logo,
                ' and unknown or invalid flags are skipped.
                Dim blnWroteFlag(2) As Boolean
                intY0 = mintTITLE_FLAG_TOP_px
                For intLang = 1 To mintMAX_PICS
                    If mblnPic(intLang) Then
                        intIDim = LangOfPic(intLang)
                        If blnWroteFlag(intIDim) Then
                            'Skip
                        Else
                            blnWroteFlag(intIDim) = True
                            clsFlag = clsChapDirs.mFlags.Flag(mVF.Lang(intIDim).ISOLang)
                            If clsFlag Is Nothing Then
                                'Do nothing
                            ElseIf Not clsFlag.IsValid Then
                                'Do nothing
                            Else
                                If intY0 + clsFlag.mimgImage.Height + mintTITLE_FLAG_GAP_px >= lngR1 Then Exit For
                                e.Graphics.DrawImage(clsFlag.mimgImage, (mintTITLE_LOGO_AREA_WIDTH_px - clsFlag.mimgImage.Width) \ 2, intY0)
                                intY0 += clsFlag.mimgImage.Height + mintTITLE_FLAG_GAP_px
                            End If
                        End If
                    End If
                Next intLang
            Else
            End If
            ' Paint all other Pics
        ElseIf mintNArea > 1 Then
            ' Fills the whole area block with the gap colour, then each used area with the
            ' background, so the one-pixel gaps stay visible.
            brusArea = New SolidBrush(mpicCanvas.BackColor)
            e.Graphics.FillRectangle(mbruAREA_GAP, mintAllAreasOffsetX, mintAllAreasOffsetY, mintAllAreasSizeX, mintAllAreasSizeY)
            For intA0 = 1 To mintNArea
                clsArea = mArea(intA0)
                If clsArea Is Nothing Then
                    UnexpectedCase("")
                Else
                    e.Graphics.FillRectangle(brusArea, clsArea.mintOffsetX, clsArea.mintOffsetY, clsArea.mintSizeX, clsArea.mintSizeY)
                End If
            Next intA0
            brusArea.Dispose()
        End If

        ' Paint Watermark: INFO-Text and copyright:
        If mintCurPic = mintPIC_EMPTY Then Exit Sub 'Do nothing more
        If mintCurPic <> mintPIC_TITLE And Not IsVideo And Not mArea(mintMainAreaOfPic(mintCurPic)).FurtherOffsetRequired Then

            ' Write Watermark: VCe-Version: xxx; ... (c) Publisher
            intY = mpicCanvas.Height
            intY -= Pix(2)
            mTextRendererWatermark.Text = gInstallInfo.WatermarkText(gAccess)
            intY -= mTextRendererWatermark.Height
            mTextRendererWatermark.DrawText(e.Graphics, Pix(2), intY, mcolWATERMARK)
            If Not (mVF Is Nothing) AndAlso Not String.IsNullOrEmpty(Trim(mVF.mstrCopyright)) Then
                If InStr(mVF.mstrCopyright, "Wellerel") > 0 Then
                    strWatermark = "© Wellerel"
                ElseIf InStr(mVF.mstrCopyright, "(c)") > 0 Or InStr(mVF.mstrCopyright, "©") > 0 Then
                    strWatermark = SReplace(mVF.mstrCopyright, "(c)", "©", False)
                Else
                    strWatermark = Tx("© ~1", New String() {mVF.mstrCopyright})
                End If
                mTextRendererWatermark.Text = strWatermark
                intY -= mTextRendererWatermark.Height
                mTextRendererWatermark.DrawText(e.Graphics, Pix(2), intY, mcolWATERMARK)
            End If
        End If

        ' Non-main areas are painted too and show the text earlier pictures left there. Only the
        ' area of the current picture counts as main.
        If mintCurPic = mintPIC_TITLE Then
            PicCanvas_PaintArea(mArea(0), True, e)
        Else
            For intIArea = 1 To mintNArea
                PicCanvas_PaintArea(mArea(intIArea), intIArea = mintMainAreaOfPic(mintCurPic), e)
            Next intIArea
        End If
    End Sub
    ''' <summary>
    ''' Paints one area's composed text at its offset and current page offset, skipping hidden
    ''' areas. A main area with more pages gets a 5 px marker placed 7 px inside its bottom-right
    ''' corner. Text crossing the area edge is printed if partly visible for the title, for
    ''' single-area and horizontal layouts, and for the last area. The upper area of a vertical
    ''' layout prints only what can be clipped.
    ''' </summary>
    Friend Sub PicCanvas_PaintArea(ByVal vIArea As clsSmartMobileArea, ByVal vblnIsMainArea As Boolean, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim clsVPLayoutArgs As clsVPLayoutArgs
        Dim clsVPPA As clsVPPaintArgs.menuOutOfCanvasAction
        If vIArea Is Nothing Then
            UnexpectedCase("")
            Exit Sub
        End If
        If Not vIArea.mblnVisible Then Exit Sub
        If Not vblnIsMainArea Then
        ElseIf vIArea.FurtherOffsetRequired Then
            With vIArea
                e.Graphics.FillRectangle(mbruNEXT_PAGE_RECTANGLE, .mintOffsetX + .mintSizeX - Pix(7), .mintOffsetY + .mintSizeY - Pix(7), Pix(5), Pix(5))
            End With
        End If
        If mintCurPic = mintPIC_TITLE Then
            clsVPLayoutArgs = mVPLayoutArgsTitle
        Else
            clsVPLayoutArgs = mVPLayoutArgs
        End If

        If mintCurPic = mintPIC_TITLE Then
            clsVPPA = clsVPPaintArgs.menuOutOfCanvasAction.PrintIfPartlyVisible
        ElseIf mintNArea = 1 Then
            clsVPPA = clsVPPaintArgs.menuOutOfCanvasAction.PrintIfPartlyVisible
        ElseIf meintPicLayout = menuPicLayout.T2Horizontal Then
            clsVPPA = clsVPPaintArgs.menuOutOfCanvasAction.PrintIfPartlyVisible
        ElseIf vIArea Is mArea(mintNArea) Then
            clsVPPA = clsVPPaintArgs.menuOutOfCanvasAction.PrintIfPartlyVisible
        Else
            clsVPPA = clsVPPaintArgs.menuOutOfCanvasAction.PrintIfClipable
        End If

        vIArea.mVP.Paint(genuCT.QU, False, e.Graphics, Nothing, vIArea.mintOffsetX, vIArea.mintOffsetY, clsVPLayoutArgs, clsVPPA, vIArea.mintSizeX, vIArea.mintSizeY, True, "", "", mOutSimple(mintCurPic).GapContEmpty, False, False, False, 1, mpicCanvas.BackColor, Nothing, -1, Nothing, vIArea.mintPaintOffsetY_px, 1, 1, Nothing)
    End Sub

    ''' <summary>
    ''' Opens the output folder if every output went to one folder, otherwise the destination root.
    ''' Nothing happens before any output path was set.
    ''' </summary>
    Friend Sub OpenFolder()
        If Not String.IsNullOrEmpty(mstrPathDestFirst) AndAlso mstrPathDestFirst = mstrPathDestLast Then
            clsURL.Show(mstrPathDestFirst)
        ElseIf Not String.IsNullOrEmpty(mstrPathDest) Then
            clsURL.Show(mstrPathDest)
        End If

    End Sub

    ''' <summary>
    ''' Estimates the highest file number a run can reach. For each extra-repetition count r, it
    ''' simulates one entry from box 1: r wrong-answer moves, stopping early if one leads to
    ''' learned, then right-answer moves until learned, counting each output. Summing these counts
    ''' over all entries gives the total. For pictures split across folders, the result is capped at
    ''' the entries per folder plus one.
    ''' </summary>
    Private Function FileNumMax(ByVal vAbf() As clsSmartMobileAbf, ByVal vintNAbf As Integer) As Integer
        'Important for length of FileNum, usually = mintFolderSize
        Dim intRepCount() As Integer
        Dim intMaxRepCount As Integer
        Dim intI As Integer
        Dim intNEntryMax As Integer
        Dim intRep As Integer
        Dim intIShowOld As Integer
        Dim blnLearned As Boolean

        intMaxRepCount = 0
        For intI = 1 To vintNAbf
            intMaxRepCount = MaxInt(intMaxRepCount, vAbf(intI).mintExtraRepetition)
        Next intI
        ReDim intRepCount(intMaxRepCount)

        For intRep = 0 To intMaxRepCount
            intIShowOld = 1
            If intRep > 0 Then
                blnLearned = False
                For intI = 1 To intRep
                    intRepCount(intRep) += 1
                    If mSys.WBoxLeadsToLearned(intIShowOld, False) Then
                        blnLearned = True
                        Exit For
                    Else
                        intIShowOld = mSys.WBox(intIShowOld, False)
                    End If
                Next intI
                If blnLearned Then
                    Continue For
                End If
            End If
            Do
                intRepCount(intRep) += 1
                If mSys.RBoxLeadsToLearned(intIShowOld) Then
                    Exit Do
                Else
                    intIShowOld = mSys.RBox(intIShowOld)
                End If
            Loop
        Next intRep

        intNEntryMax = 0
        For intI = 1 To vintNAbf
            intNEntryMax += intRepCount(vAbf(intI).mintExtraRepetition)
        Next intI

        If IsVideo OrElse mblnOneFolder Then
            Return intNEntryMax
        ElseIf mintPicCount > 0 Then
            ' Example: 100 files per folder and 2 pictures per entry cap the number at 100 \ 2 + 1
            ' = 51.
            Return MinInt(intNEntryMax, mintFolderSize \ mintPicCount + 1)
        Else
            Return intNEntryMax
        End If

    End Function

    ''' <summary>
    ''' Restores the canvas for one preview item so it can be painted again. All main areas are
    ''' hidden; then either the title is recomposed, or the pictures from this one back to 1 are
    ''' recomposed into their areas. For each area up to the item's own, the first picture met wins,
    ''' which matches what the area showed during generation. Only the item's own area keeps the
    ''' stored page offset, and painting is enabled at the end.
    ''' </summary>
    Friend Sub PreviewSetEntry(ByVal vItem As clsSmartMobilePreviewItem)

        Dim drowVoc As DataRow
        Dim clsArea As clsSmartMobileArea
        Dim intLang As Integer
        Dim intIArea As Integer
        Dim intI As Integer

        For intI = 1 To mintM_AREA
            mArea(intI).mblnVisible = False
        Next intI
        If vItem.mintVocID = 0 Then 'Title
            intIArea = mintMainAreaOfPic(0)
            clsArea = mArea(intIArea)
            clsArea.mblnVisible = True
            intLang = LangOfPic(0)

            clsArea.mVP.VEntry = StartTreatPicCalcTitleVEntry()
            clsArea.mVP.CreateNewFillIns()
            clsArea.mVP.Compose(genuCT.QU, mOutSimple(0).CalcComposeMask(intLang, clsArea.mVP.PicStyleEmbedded, clsArea.mVP.Stys), clsVP.menuGapWizard.CreateFillIns, 0, clsAbf.menuCont.Translation, False)
            clsArea.mVP.Layout(genuCT.QU, clsArea.mintSizeX, clsArea.mintSizeY, mVPLayoutArgsTitle, mVPLayoutScaleTitle, False, mColors)

            clsArea.mintPaintOffsetY_px = vItem.mintPaintOffsetY_px
            mintCurPic = vItem.mintPic
            mblnAllowPaint = True
            Exit Sub
        End If
        drowVoc = mVF.mdtabVoc.Rows.Find(vItem.mintVocID)
        If drowVoc Is Nothing Then
            Exit Sub
        End If
        For intI = vItem.mintPic To 1 Step -1
            intIArea = mintMainAreaOfPic(intI)
            clsArea = mArea(intIArea)
            If mintMainAreaOfPic(intI) <= mintMainAreaOfPic(vItem.mintPic) Then
                If clsArea.mblnVisible Then
                    'Earlier identical Pic starts area ...
                Else
                    clsArea.mblnVisible = True

                    intLang = LangOfPic(intI)
                    clsArea.mVP.VEntry = New clsVEntry(intLang, mVF.VEntry(intLang, drowVoc), True, True, True, True, mVF, -1, False, "")

                    clsArea.mVP.CreateNewFillIns()
                    clsArea.mVP.Compose(genuCT.QU, mOutSimple(intI).CalcComposeMask(intLang, clsArea.mVP.PicStyleEmbedded, clsArea.mVP.Stys), clsVP.menuGapWizard.CreateFillIns, 0, clsAbf.menuCont.Translation, False)
                    clsArea.mVP.Layout(genuCT.QU, clsArea.mintSizeX, clsArea.mintSizeY, mVPLayoutArgs, mVPLayoutScale, False, mColors)

                    If intI = vItem.mintPic Then
                        clsArea.mintPaintOffsetY_px = vItem.mintPaintOffsetY_px
                    Else
                        clsArea.mintPaintOffsetY_px = 0
                    End If
                End If
            End If
        Next intI

        ' Activate next call of PicCanvas_Paint:
        mintCurPic = vItem.mintPic
        mblnAllowPaint = True
    End Sub

    ''' <summary>
    ''' Blocks painting until the next PreviewSetEntry or capture.
    ''' </summary>
    Friend Sub PreviewClear()
        mblnAllowPaint = False
        mintCurPic = mintPIC_NONE
    End Sub

    ''' <summary>
    ''' T1 uses one area, T2Vertical stacks two areas, and T2Horizontal places two areas side by
    ''' side.
    ''' </summary>
    Friend Enum menuPicLayout
        T1 = 0
        T2Vertical = 1
        T2Horizontal = 2
    End Enum

    ''' <summary>
    ''' Per-entry record: the vocabulary ID (0 for the title), the simulated box (0 before feeding,
    ''' -1 once fed as new, then the box number) and the pending extra repetitions. For each picture
    ''' slot it also holds the stored output that repetitions reuse.
    ''' </summary>
    Private Class clsSmartMobileAbf
        'Important locals:
        Friend mintVocID As Integer 'Is saved for special additional on the fly functionality 
        Friend mintBox As Integer

        Friend mintExtraRepetition As Integer
        Friend mstrPFBase() As String = New String(mintMAX_PICS) {}
        Friend mintOffsetCount() As Integer = New Integer(mintMAX_PICS) {} 'Number of no of (x,y)-offset
        Friend mintReadingTimeCharCount() As Integer = New Integer(mintMAX_PICS) {}
        Friend msngDuration() As Single = New Single(mintMAX_PICS) {}
        Friend mstrPFAudio() As String = New String(mintMAX_PICS) {}


        Friend Sub New()
            mintVocID = 0
            mintBox = 0
            mintExtraRepetition = 0
        End Sub

        Friend Sub New(ByVal vintVocID As Integer)
            mintVocID = vintVocID
            mintBox = 0
            mintExtraRepetition = 0
        End Sub

        Friend ReadOnly Property IsTitle() As Boolean
            Get
                Return mintVocID = 0
            End Get
        End Property
    End Class

End Class
