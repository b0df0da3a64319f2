Option Strict On
Option Explicit On

Imports SWD = System.Drawing

''' <summary>
''' Font, character set and visibility of the rich text search box for one dictionary folder.
''' </summary>
Friend Class clsDictRtfSearch


    Friend mstrFolder As String
    Friend mstrFont As String
    Friend mbytCharSet As Byte

    Friend mblnShowRtfSearch As Boolean


    ''' <summary>
    ''' Default: Arial, character set 0, rich text search hidden.
    ''' </summary>
    Friend Sub New()
        mstrFolder = ""
        mstrFont = "Arial"
        mbytCharSet = 0
        mblnShowRtfSearch = False
    End Sub

    Friend Sub New(ByVal vstrFolder As String, ByVal vLangInfo As clsLangInfo, ByVal vWinOpt As clsWinOpt)


        Dim blnLegacy As Boolean

        Dim strHeadFoot As String
        Dim intPosBegin As Integer
        Dim intPosEnd As Integer
        Dim strValue As String

        mstrFolder = vstrFolder
        mstrFont = ""
        mbytCharSet = 0
        mblnShowRtfSearch = False


        blnLegacy = True

        ' mstrDictFolderFont holds entries shaped "/folder:font:charset:show/". The leading "/"
        ' keeps a folder name from matching the tail of another name. An entry without a closing
        ' "/" is treated as missing, and the legacy rules below apply.
        strHeadFoot = "/" & vstrFolder & ":"

        strValue = vWinOpt.mstrDictFolderFont
        intPosBegin = InStr(strValue, strHeadFoot)
        If intPosBegin > 0 Then
            intPosBegin += Len(strHeadFoot)
            intPosEnd = InStr(intPosBegin, strValue, "/")
            If intPosEnd > 0 Then
                ' For "/Greek:Arial:0:1/" and folder "Greek", this leaves "Arial:0:1".
                strValue = Mid(strValue, intPosBegin, intPosEnd - intPosBegin)
                'Format xxx:ii:

                'SWD.Font --> name:emSize:GdiVerticalFont:Style:Unit:GdiCharSet:GdiVerticalFont
                mstrFont = NextStr(strValue, ":")
                ' A character set that is not a number becomes 0.
                mbytCharSet = CByte(DataInt(NextStr(strValue, ":"), 0))
                ' Any remaining text other than "0", including an empty one, shows the rich text
                ' search box.
                mblnShowRtfSearch = strValue <> "0"
                blnLegacy = False
            End If
        End If

        ' Used when the folder has no entry of its own.
        If blnLegacy Then
            'Legacy: (Bis 10 --> 11 neu: automatisch ;-))

            mstrFont = "Arial"
            mblnShowRtfSearch = False

            If vLangInfo IsNot Nothing Then
                'Das wurde im Dialog "Neue V+datei test.excel" eingestellt:
                'Damit bleibt es weiterhin möglich die Suchbox auch ohne "DictFolderFont" einzustellen:
                mbytCharSet = CByte(vLangInfo.mshoCharSet)
                ' A language with a non-zero character set turns the rich text search on.
                mblnShowRtfSearch = (mbytCharSet <> 0)   'jeder besondere Font wird benutzt zur Suche
            End If

            'Bei der Wörterbuchsuche gibt es immer Zeichen, die vom Windows-Font nicht abgedeckt werden:
            'Die Publisher aber wollen Honorar: Die Differenzierung im geheimen uAccess soll bleiben.
            Select Case gAccess.Publisher
                Case genuPublisher.LKG
                    'gAccess.Publisher = genuPublisher.LKG --> L+K geschützt:
                    'Weitermachen mit den Werbeeinstellungen im raussfilesorbestellen.conf

                Case genuPublisher.BrVR, genuPublisher.VR
                    If vLangInfo IsNot Nothing Then
                        If vLangInfo.mISOLang.IsOldHebrew Then
                            '--> raussfilesorbestellen.conf **BrVR***Rtfsearchhebrewvokabeln*RTFSEARCHFONT,Bwhebb;CFVRBanner,Biblia_AV_Empfehlungen
                            mstrFont = "Bwhebb"
                            mbytCharSet = 0  'If we make it to 1 then cyrillic is active - completely wrong:
                            mblnShowRtfSearch = True

                        ElseIf vLangInfo.mISOLang.IsOldGreek Then
                            mstrFont = "Bwgrkl"
                            mbytCharSet = 0
                            mblnShowRtfSearch = True

                        End If
                    End If

                Case Else
                    UnexpectedCase("")
            End Select

        End If


    End Sub

    Friend ReadOnly Property HasFolder() As Boolean
        Get
            HasFolder = Not String.IsNullOrEmpty(mstrFolder)
        End Get
    End Property

End Class
