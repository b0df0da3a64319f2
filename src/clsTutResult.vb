' Keeps one vocabulary item's tutorial state: the box it sits in, its position and its next date,
' on top of the ID and hash held by clsVocIDItem. The Set methods move the item between the
' special boxes and set all three fields together, while the box code also drives the Is
' properties and the caption shown for the box. Captions are "#" for out and "+" for new, while
' supply and learned take the short captions of a clsGraphStyle and fall back to the numeric code
' when those two captions are equal. Save and Load move the three fields as a byte, an Int32 and a
' Single, in that order.
Option Strict On
Option Explicit On
Friend Class clsTutResult
    Inherits clsVocIDItem


    ''' <summary>
    ''' Box code: one of the four special codes below, or any other byte value, which TutBoxCaption
    ''' shows as its number.
    ''' </summary>
    Private mbytTutBox As Byte
    Private mintTutPos As Integer
    Private msngTutNextDate As Single

    ''' <summary>
    ''' Special box codes that IsOut, IsNew, IsLearned and IsOnSupply test for; TutBoxDefault and
    ''' TutBoxNew both return 255.
    ''' </summary>
    Private Const mbytTUT_BOX_OUT As Byte = 254
    Private Const mbytTUT_BOX_NEW As Byte = 255
    Private Const mbytTUT_BOX_SUPPLY As Byte = 0
    Private Const mbytTUT_BOX_LEARNED As Byte = 99

    ''' <summary>
    ''' A new item has position -1 and an out item position 0, while SetToSupply takes its position
    ''' from the caller.
    ''' </summary>
    Private Const mintTUT_POS_NEW As Integer = -1
    Private Const mintTUT_POS_OUT As Integer = 0

    ''' <summary>
    ''' All four next-date constants are 0, so each Set method clears the next date.
    ''' </summary>
    Private Const msngTUT_NEXT_DATE_NEW As Single = 0
    Private Const msngTUT_NEXT_DATE_OUT As Single = 0
    Private Const msngTUT_NEXT_DATE_SUPPLY As Single = 0
    Private Const msngTUT_NEXT_DATE_LEARNED As Single = 0

    Private Const mstrTUT_BOX_OUT_CAPT As String = "#"
    Private Const mstrTUT_BOX_NEW_CAPT As String = "+"

    Friend Sub Clear()

        SetNew()

    End Sub

    Friend Property TutBox() As Byte
        Get

            TutBox = mbytTutBox

        End Get
        Set(ByVal Value As Byte)

            mbytTutBox = Value

        End Set
    End Property

    Friend Shared ReadOnly Property TutBoxDefault() As Byte
        Get

            TutBoxDefault = mbytTUT_BOX_NEW

        End Get
    End Property

    Friend Shared ReadOnly Property TutBoxSupply() As Byte
        Get

            TutBoxSupply = mbytTUT_BOX_SUPPLY

        End Get
    End Property

    Friend Shared ReadOnly Property TutBoxLearned() As Byte
        Get

            TutBoxLearned = mbytTUT_BOX_LEARNED

        End Get
    End Property

    Friend Shared ReadOnly Property TutBoxNew() As Byte
        Get

            TutBoxNew = mbytTUT_BOX_NEW

        End Get
    End Property

    Friend Shared ReadOnly Property TutBoxOut() As Byte
        Get

            TutBoxOut = mbytTUT_BOX_OUT

        End Get
    End Property

    Friend Shared ReadOnly Property TutBoxDefaultCaption() As String
        Get

            TutBoxDefaultCaption = mstrTUT_BOX_NEW_CAPT

        End Get
    End Property

    Friend Property TutPos() As Integer
        Get

            TutPos = mintTutPos

        End Get
        Set(ByVal Value As Integer)

            mintTutPos = Value

        End Set
    End Property

    ''' <summary>
    ''' Returns 0, the value SetOut uses, whereas SetNew sets the position to -1.
    ''' </summary>
    Friend Shared ReadOnly Property TutPosDefault() As Integer
        Get

            TutPosDefault = 0

        End Get
    End Property

    Friend Property TutNextDate() As Single
        Get

            TutNextDate = msngTutNextDate

        End Get
        Set(ByVal Value As Single)

            msngTutNextDate = Value

        End Set
    End Property

    Friend Shared ReadOnly Property TutNextDateDefault() As Single
        Get

            TutNextDateDefault = msngTUT_NEXT_DATE_NEW

        End Get
    End Property

    Friend ReadOnly Property IsOut() As Boolean
        Get

            IsOut = (mbytTutBox = mbytTUT_BOX_OUT)

        End Get
    End Property

    Friend ReadOnly Property IsNew() As Boolean
        Get

            IsNew = (mbytTutBox = mbytTUT_BOX_NEW)

        End Get
    End Property

    Friend ReadOnly Property IsLearned() As Boolean
        Get

            IsLearned = (mbytTutBox = mbytTUT_BOX_LEARNED)

        End Get
    End Property

    Friend ReadOnly Property IsOnSupply() As Boolean
        Get

            IsOnSupply = (mbytTutBox = mbytTUT_BOX_SUPPLY)

        End Get
    End Property

    Friend Sub SetNew()

        mbytTutBox = mbytTUT_BOX_NEW
        mintTutPos = mintTUT_POS_NEW
        msngTutNextDate = msngTUT_NEXT_DATE_NEW

    End Sub

    Friend Sub SetOut()

        mbytTutBox = mbytTUT_BOX_OUT
        mintTutPos = mintTUT_POS_OUT
        msngTutNextDate = msngTUT_NEXT_DATE_OUT

    End Sub

    ''' <summary>
    ''' The supply box keeps the caller's position, unlike the new and out states, which use fixed
    ''' positions.
    ''' </summary>
    Friend Sub SetToSupply(ByVal vintTutPos As Integer)

        mbytTutBox = mbytTUT_BOX_SUPPLY
        mintTutPos = vintTutPos
        msngTutNextDate = msngTUT_NEXT_DATE_SUPPLY

    End Sub

    ''' <summary>
    ''' Leaves the position as it was; only the box and the next date change.
    ''' </summary>
    Friend Sub SetLearned()

        mbytTutBox = mbytTUT_BOX_LEARNED
        msngTutNextDate = msngTUT_NEXT_DATE_LEARNED

    End Sub

    ''' <summary>
    ''' The three tutorial fields are always copied; the VocID and the base class's last hash are
    ''' copied only when the matching flag is True.
    ''' </summary>
    Friend Sub CopyFrom(ByVal vSource As clsTutResult, ByVal vblnCopyVocID As Boolean, ByVal vblnCopyHash As Boolean)

        If (vblnCopyVocID) Then mintVocID = vSource.mintVocID
        If (vblnCopyHash) Then MyBase.mintLastHash = vSource.mintLastHash
        mbytTutBox = vSource.mbytTutBox
        mintTutPos = vSource.mintTutPos
        msngTutNextDate = vSource.msngTutNextDate

    End Sub

    ''' <summary>
    ''' Field order here must match the reads in Load: byte box, Int32 position, Single next date.
    ''' </summary>
    Friend Overrides Sub Save(ByVal vbwrNN As System.IO.BinaryWriter)

        vbwrNN.Write(mbytTutBox)
        vbwrNN.Write(mintTutPos)
        vbwrNN.Write(msngTutNextDate)

    End Sub

    Friend Overrides Sub Load(ByVal veintVersion As modMain.genuVersion, ByVal vbrdNN As System.IO.BinaryReader, ByVal vintFileVersion As Integer)

        ' V1 to V3 go to UnexpectedCase and read nothing from the stream; any later version reads
        ' the three fields written by Save.
        Select Case veintVersion
            Case modMain.genuVersion.V1, genuVersion.V2, genuVersion.V3
                UnexpectedCase("")
            Case Else
                mbytTutBox = vbrdNN.ReadByte()
                mintTutPos = vbrdNN.ReadInt32()
                msngTutNextDate = vbrdNN.ReadSingle()
        End Select

    End Sub

    Friend Shared ReadOnly Property TutBoxNewCaption() As String
        Get

            TutBoxNewCaption = mstrTUT_BOX_NEW_CAPT

        End Get
    End Property

    Friend Shared ReadOnly Property TutBoxOutCaption() As String
        Get

            TutBoxOutCaption = mstrTUT_BOX_OUT_CAPT

        End Get
    End Property

    ''' <summary>
    ''' When the style's short supply and learned captions are equal, both boxes fall back to their
    ''' numeric codes formatted by CultStr, so the two stay distinguishable; TutBoxLearnedCaption
    ''' makes the same test.
    ''' </summary>
    Friend Shared ReadOnly Property TutBoxSupplyCaption(ByVal vGraphStyleTut As clsGraphStyle) As String
        Get

            If (vGraphStyleTut.CaptionSupplyShort <> vGraphStyleTut.CaptionLearnedShort) Then
                TutBoxSupplyCaption = vGraphStyleTut.CaptionSupplyShort
            Else
                TutBoxSupplyCaption = CultStr(mbytTUT_BOX_SUPPLY)
            End If

        End Get
    End Property

    Friend Shared ReadOnly Property TutBoxLearnedCaption(ByVal vGraphStyleTut As clsGraphStyle) As String
        Get

            If (vGraphStyleTut.CaptionSupplyShort <> vGraphStyleTut.CaptionLearnedShort) Then
                TutBoxLearnedCaption = vGraphStyleTut.CaptionLearnedShort
            Else
                TutBoxLearnedCaption = CultStr(mbytTUT_BOX_LEARNED)
            End If

        End Get
    End Property

    ''' <summary>
    ''' Replaces each box caption in the text by its numeric code formatted with CultStr, in the
    ''' order out, new, supply, learned, using the global gGraphStyleTut for the supply and learned
    ''' captions.
    ''' </summary>
    Friend Shared Function SReplaceTutBoxCaption(ByVal vstrText As String) As String

        SReplaceTutBoxCaption = SReplace(vstrText, TutBoxOutCaption, CultStr(mbytTUT_BOX_OUT), False)
        SReplaceTutBoxCaption = SReplace(SReplaceTutBoxCaption, TutBoxNewCaption, CultStr(mbytTUT_BOX_NEW), False)
        SReplaceTutBoxCaption = SReplace(SReplaceTutBoxCaption, TutBoxSupplyCaption(gGraphStyleTut), CultStr(mbytTUT_BOX_SUPPLY), False)
        SReplaceTutBoxCaption = SReplace(SReplaceTutBoxCaption, TutBoxLearnedCaption(gGraphStyleTut), CultStr(mbytTUT_BOX_LEARNED), False)

    End Function

    ''' <summary>
    ''' The get side tests supply, learned, out and new in turn; any other box code is shown as its
    ''' number.
    ''' </summary>
    Friend Property TutBoxCaption(ByVal vGraphStyleTut As clsGraphStyle) As String
        Get

            If (Me.IsOnSupply) Then
                TutBoxCaption = TutBoxSupplyCaption(vGraphStyleTut)
            ElseIf (Me.IsLearned) Then
                TutBoxCaption = TutBoxLearnedCaption(vGraphStyleTut)
            ElseIf (Me.IsOut) Then
                TutBoxCaption = TutBoxOutCaption
            ElseIf (Me.IsNew) Then
                TutBoxCaption = TutBoxNewCaption
            Else
                TutBoxCaption = CultStr(mbytTutBox)
            End If

        End Get
        Set(ByVal Value As String)
            Dim strValue As String

            ' Matching is done on the trimmed, upper-cased text, so an empty string counts as new;
            ' text matching no caption is handed untrimmed to CultByt with the new-box code as
            ' second argument.
            strValue = UCase(Trim(Value))
            If (strValue = "") Or (strValue = TutBoxNewCaption()) Then
                mbytTutBox = TutBoxNew
            ElseIf (strValue = TutBoxOutCaption) Then
                mbytTutBox = TutBoxOut
            ElseIf (strValue = vGraphStyleTut.CaptionSupplyShort) Then
                mbytTutBox = TutBoxSupply
            ElseIf (strValue = vGraphStyleTut.CaptionLearnedShort) Then
                mbytTutBox = TutBoxLearned
            Else
                mbytTutBox = CultByt(Value, mbytTUT_BOX_NEW)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Takes the three tutorial fields from a clsResult_OLD and the last hash from the parameter;
    ''' the VocID is left unchanged.
    ''' </summary>
    Friend Sub ImportFromResult(ByVal vResult As clsResult_OLD, ByVal vintLastHash As Integer)

        mbytTutBox = vResult.mbytTutBox
        mintTutPos = vResult.mintTutPos
        msngTutNextDate = vResult.msngTutNextDate
        MyBase.mintLastHash = vintLastHash

    End Sub
End Class
