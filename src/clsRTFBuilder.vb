' Assembles rich text as four parallel character streams: the text itself plus one code character
' per text character for style, gap and meta. Building them in StringBuilders avoids repeated
' string concatenation, and ToRTF copies the finished streams into a clsRTF. The first Append
' overload repeats each code once per text character, so position i in every builder describes
' text character i. The other overloads keep that alignment only if the caller passes streams of
' equal length. Both constructors call Clear, which creates the builders that every other member
' relies on.
Option Strict On
Option Explicit On

Imports System.Text
Imports Vokabeltrainer.clsRTF

Friend Class clsRTFBuilder

    ' Stellt Zeichen zum Aufbau eines RTF effizient mit Hilfe von
    ' StringBuilder-Objekten bereit.

    Private mstbText As StringBuilder
    ''' <summary>
    ''' Holds one character per text character, whose code is the style number passed to Append;
    ''' mstbGap and mstbMeta use the same layout for gap and meta codes.
    ''' </summary>
    Private mstbSty As StringBuilder
    Private mstbGap As StringBuilder
    Private mstbMeta As StringBuilder

    Friend Sub New()
        Call Clear()
    End Sub

    Friend Sub New(ByVal vintCapacity As Integer)
        Call Clear(vintCapacity)
    End Sub

    Friend Sub Clear()
        mstbText = New StringBuilder
        mstbSty = New StringBuilder
        mstbGap = New StringBuilder
        mstbMeta = New StringBuilder
    End Sub

    Friend Sub Clear(ByVal vintCapacity As Integer)
        mstbText = New StringBuilder(vintCapacity)
        mstbSty = New StringBuilder(vintCapacity)
        mstbGap = New StringBuilder(vintCapacity)
        mstbMeta = New StringBuilder(vintCapacity)
    End Sub

    Friend ReadOnly Property IsEmpty() As Boolean
        Get
            IsEmpty = (mstbText.Length = 0)
        End Get
    End Property

    Friend ReadOnly Property Length() As Integer
        Get
            ' Only the text builder is measured, because the three code builders are kept at the
            ' same length by the Append overloads.
            If mstbText Is Nothing Then
                Length = 0
            Else
                Length = mstbText.Length
            End If
        End Get
    End Property

    Friend Sub Append(ByVal vstrText As String, ByVal vintSty As Integer, _
        Optional ByVal vintGap As Integer = 0, _
        Optional ByVal veintMeta As clsRTF.menuMeta = clsRTF.menuMeta.None)

        ' Verkettet das Ende des StringBuilder mit den angegebenen Zeichen.

        Call mstbText.Append(vstrText)
        ' Each code becomes ChrW of its integer value, repeated vstrText.Length times, so
        ' appending "ab" with style 3 adds two characters of code 3 to mstbSty. ChrW throws for
        ' values outside its allowed range.
        Call mstbSty.Append(New String(ChrW(vintSty), vstrText.Length))
        Call mstbGap.Append(New String(ChrW(vintGap), vstrText.Length))
        Call mstbMeta.Append(New String(ChrW(veintMeta), vstrText.Length))
    End Sub

    Friend Sub Append(ByVal vstrText As String, _
        ByVal vstrSty As String, ByVal vstrGap As String, ByVal vstrMeta As String)
        Call mstbText.Append(vstrText)
        Call mstbSty.Append(vstrSty)
        Call mstbGap.Append(vstrGap)
        Call mstbMeta.Append(vstrMeta)
    End Sub

    Friend Sub Append(ByVal vRTF As clsRTF)
        Call mstbText.Append(vRTF.mstrText)
        Call mstbSty.Append(vRTF.mstrSty)
        Call mstbGap.Append(vRTF.mstrGap)
        Call mstbMeta.Append(vRTF.mstrMeta)
    End Sub

    Friend Sub AppendRev(ByVal vSource As clsRTFBuilder)

        ' Schreibt die Zeichen von Source in umgekehrter Reihenfolge in
        ' die StringBuilder, sofern Source nicht leer ist.

        If vSource.mstbText.Length > 0 Then
            ' Each builder is reversed as a whole, so a text character and its three code
            ' characters end up at the same mirrored position.
            Call mstbText.Append(StrReverse(vSource.mstbText.ToString))
            Call mstbSty.Append(StrReverse(vSource.mstbSty.ToString))
            Call mstbGap.Append(StrReverse(vSource.mstbGap.ToString))
            Call mstbMeta.Append(StrReverse(vSource.mstbMeta.ToString))
        End If
    End Sub

    Friend Sub ToRTF(ByVal vRTF As clsRTF)
        ' The target's four strings are replaced rather than extended, and this builder keeps its
        ' contents.
        vRTF.mstrText = mstbText.ToString
        vRTF.mstrSty = mstbSty.ToString
        vRTF.mstrGap = mstbGap.ToString
        vRTF.mstrMeta = mstbMeta.ToString
    End Sub

End Class
