' Records which kinds of lines go into an audio list, with separate switches for words and
' phrases: normal lines, gaps, comments, forms and additional info. The switches are filled from
' the checkboxes of either of two forms, or all set on for a download. Each of these paths ends in
' GetFromFrmPost, which tidies the gap switch and computes the two "any" summaries. The Include
' functions then answer per line, using whether the line is a word or a phrase and, for
' IncludeLin, its type. Until one of the filling methods runs, every switch is False and nothing
' is included.
#Region ":GENERAL COMMENT"
#Region "#DOKUMENTATION"
#Region "Beschreibung"
'..............................................................................
'
' Option how to create an audio list in general:
' Only several [clsVLin]-items or additional text, too
'
'..............................................................................
#End Region
#End Region
#End Region

Friend Class clsAudioListLinType

#Region ":MODULE VARIABLES & CONSTANTS"
#Region ":PUBLIC DATA CONTAINER"
    Friend mblnWrdLinNormal As Boolean
    Friend mblnWrdGap As Boolean
    Friend mblnWrdLinComment As Boolean
    Friend mblnWrdLinForm As Boolean
    Friend mblnWrdAddInfo As Boolean

    Friend mblnPhrLinNormal As Boolean
    Friend mblnPhrGap As Boolean
    Friend mblnPhrLinComment As Boolean
    Friend mblnPhrLinForm As Boolean
    Friend mblnPhrAddInfo As Boolean

    ''' <summary>
    ''' Summary flags, set only in GetFromFrmPost; each is True when at least one switch of its
    ''' group is on, additional info included.
    ''' </summary>
    Friend mblnAnyWrd As Boolean
    Friend mblnAnyPhr As Boolean
#End Region
#End Region

#Region ":CONSTRUCTION & DESTRUCTION"
    Public Sub New()
        ' already done: Nothing
    End Sub

    Friend Sub GetFromFrm(ByVal frm As frmAudioList)
        mblnWrdLinNormal = BlnOfChk(frm.chkWrdLinNormal)
        mblnWrdGap = BlnOfChk(frm.chkWrdGap)
        mblnWrdLinComment = BlnOfChk(frm.chkWrdLinComment)
        mblnWrdLinForm = BlnOfChk(frm.chkWrdLinForm)
        mblnWrdAddInfo = BlnOfChk(frm.chkWrdAddInfo)

        mblnPhrLinNormal = BlnOfChk(frm.chkPhrLinNormal)
        mblnPhrGap = BlnOfChk(frm.chkPhrGap)
        mblnPhrLinComment = BlnOfChk(frm.chkPhrLinComment)
        mblnPhrLinForm = BlnOfChk(frm.chkPhrLinForm)
        mblnPhrAddInfo = BlnOfChk(frm.chkPhrAddInfo)

        GetFromFrmPost()
    End Sub

    ''' <summary>
    ''' Same steps as the overload above; both forms must expose checkboxes with these names.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As frmMediaCompose)
        mblnWrdLinNormal = BlnOfChk(frm.chkWrdLinNormal)
        mblnWrdGap = BlnOfChk(frm.chkWrdGap)
        mblnWrdLinComment = BlnOfChk(frm.chkWrdLinComment)
        mblnWrdLinForm = BlnOfChk(frm.chkWrdLinForm)
        mblnWrdAddInfo = BlnOfChk(frm.chkWrdAddInfo)

        mblnPhrLinNormal = BlnOfChk(frm.chkPhrLinNormal)
        mblnPhrGap = BlnOfChk(frm.chkPhrGap)
        mblnPhrLinComment = BlnOfChk(frm.chkPhrLinComment)
        mblnPhrLinForm = BlnOfChk(frm.chkPhrLinForm)
        mblnPhrAddInfo = BlnOfChk(frm.chkPhrAddInfo)

        GetFromFrmPost()
    End Sub

    Friend Sub SetPrefsForCreateDownload()
        mblnWrdLinNormal = True
        mblnWrdGap = True
        mblnWrdLinComment = True
        mblnWrdLinForm = True
        mblnWrdAddInfo = True

        mblnPhrLinNormal = True
        mblnPhrGap = True
        mblnPhrLinComment = True
        mblnPhrLinForm = True
        mblnPhrAddInfo = True

        GetFromFrmPost()
    End Sub

    ''' <summary>
    ''' The gap switch is cleared when normal, form and comment lines are all off; additional info
    ''' does not keep it on. Example: with only WrdGap and WrdAddInfo checked, mblnWrdGap ends False
    ''' but mblnAnyWrd is still True.
    ''' </summary>
    Private Sub GetFromFrmPost()
        If Not mblnWrdLinNormal And Not mblnWrdLinForm And Not mblnWrdLinComment Then
            mblnWrdGap = False
        End If
        mblnAnyWrd = mblnWrdLinNormal Or mblnWrdGap Or mblnWrdLinComment Or mblnWrdLinForm Or mblnWrdAddInfo

        If Not mblnPhrLinNormal And Not mblnPhrLinForm And Not mblnPhrLinComment Then
            mblnPhrGap = False
        End If
        mblnAnyPhr = mblnPhrLinNormal Or mblnPhrGap Or mblnPhrLinComment Or mblnPhrLinForm Or mblnPhrAddInfo
    End Sub

#End Region

#Region ":FUNCTIONS"
    Friend Function IncludeLin(ByVal vVLin As clsVLin) As Boolean
        If vVLin.IsWrd Then
            Select Case vVLin.Type
                Case clsVLin.menuType.Normal
                    Return mblnWrdLinNormal

                Case clsVLin.menuType.Form
                    Return mblnWrdLinForm

                ' Comment and general comment lines share one switch.
                Case clsVLin.menuType.Comment, _
                     clsVLin.menuType.GeneralComment
                    Return mblnWrdLinComment

                ' Any other line type is reported and excluded.
                Case Else
                    UnexpectedCase("")
                    Return False
            End Select

        Else
            Select Case vVLin.Type
                Case clsVLin.menuType.Normal
                    Return mblnPhrLinNormal

                Case clsVLin.menuType.Form
                    Return mblnPhrLinForm

                Case clsVLin.menuType.Comment, _
                     clsVLin.menuType.GeneralComment
                    Return mblnPhrLinComment

                Case Else
                    UnexpectedCase("")
                    Return False
            End Select
        End If
    End Function

    ''' <summary>
    ''' Gaps depend only on word versus phrase, not on the line type.
    ''' </summary>
    Friend Function IncludeLinGaps(ByVal vVLin As clsVLin) As Boolean
        If vVLin.IsWrd Then
            Return mblnWrdGap
        Else
            Return mblnPhrGap
        End If
    End Function

    Friend Function IncludeLinAddInfo(ByVal vVLin As clsVLin) As Boolean
        If vVLin.IsWrd Then
            Return mblnWrdAddInfo
        Else
            Return mblnPhrAddInfo
        End If
    End Function
#End Region

End Class
