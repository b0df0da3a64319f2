' Keeps a shared list of photos loaded from checked list entries. Each instance marks a
' rectangular game area showing one photo, chosen by index. SourceRectangle maps part of that area
' onto the photo's pixels for drawing. Save and Load write and read the index after the base
' rectangle data, in the same order.
Imports System.IO

Namespace BreakOut
Friend Class clsPhotoPos : Inherits clsRectangle

    Friend Shared mbmpPhoto() As Bitmap, mintNBitmap As Integer

    Friend Shared mstrSUFFIX() As String = {"*.jpg", "*.gif", "*.bmp", "*.png"}
    ''' <summary>
    ''' Disposes every loaded bitmap first, counting down to zero. A Nothing list then leaves no
    ''' photos loaded. Entries are added in list order, so photo indices follow the checked items.
    ''' </summary>
    Friend Shared Sub LoadPhotos(ByVal vstrPath As String, ByVal vlst As CheckedListBox)
        Dim n As Integer

        While mintNBitmap > 0
            mintNBitmap -= 1
            mbmpPhoto(mintNBitmap).Dispose()
        End While

        If vlst Is Nothing Then Return
        For n = 0 To vlst.Items.Count - 1
            If vlst.GetItemChecked(n) Then AddPhoto(PathAndFile(vstrPath, vlst.Items(n).ToString))
        Next n
    End Sub

    ''' <summary>
    ''' Grows the array by one slot for each photo. mintNBitmap, not the array length, marks how
    ''' many photos are valid.
    ''' </summary>
    Private Shared Sub AddPhoto(ByVal vstrPathFile As String)
        ReDim Preserve mbmpPhoto(mintNBitmap)
        mbmpPhoto(mintNBitmap) = New Bitmap(vstrPathFile)
        mintNBitmap += 1
    End Sub

    Friend Sub New(ByVal vintBitmapIndex As Integer, ByVal vEdgeTL As clsVector, ByVal vEdgeBR As clsVector)

        MyBase.New(vEdgeTL, vEdgeBR, 0, menuOrientation.Irrelevant)

        mintBitmapIndex = vintBitmapIndex

    End Sub

    Friend Sub New(ByVal srd As StreamReader)

        MyBase.New(srd)

        Load(srd)

    End Sub

    Friend Sub Save(ByVal swr As StreamWriter)

        MyBase.Save(swr)

        swr.WriteLine(DataStr(mintBitmapIndex))

    End Sub

    Private Sub Load(ByVal srd As StreamReader)

        mintBitmapIndex = DataInt(srd.ReadLine, 0)

    End Sub

    ''' <summary>
    ''' Returns an empty rectangle for an unloaded index. For example, with the area's top-left at
    ''' (100,50), Width 200, Height 100 and a 400x200 photo, the sub-area (150,60)-(170,80) maps to
    ''' (100,20,40,40).
    ''' </summary>
    Friend Function SourceRectangle(ByVal vRectangle As clsRectangle) As Rectangle
        Dim vecTL As clsVector, vecBR As clsVector
        Dim dblSx As Double, dblSy As Double, dblW As Double, dblH As Double

        If mintBitmapIndex >= mintNBitmap Then Return New Rectangle(0, 0, 0, 0)

        vecTL = vRectangle.mEdgeTL.Subtract(mEdgeTL)
        vecBR = vRectangle.mEdgeBR.Subtract(mEdgeTL)
        dblW = vecBR.mdblX - vecTL.mdblX
        dblH = vecBR.mdblY - vecTL.mdblY

        dblSx = (mbmpPhoto(mintBitmapIndex).Width / Width)
        dblSy = (mbmpPhoto(mintBitmapIndex).Height / Height)

        Return New Rectangle(vecTL.mdblX * dblSx, vecTL.mdblY * dblSy, dblW * dblSx, dblH * dblSy)

    End Function

    Friend ReadOnly Property IsValid As Boolean
        Get
            ' OrElse keeps the array lookup from running for an index past the loaded count.
            If mintBitmapIndex >= mintNBitmap OrElse mbmpPhoto(mintBitmapIndex) Is Nothing Then
                Return False
            Else : Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' Does no range check, so callers should test IsValid first.
    ''' </summary>
    Friend ReadOnly Property PhotoBitmap As Bitmap
        Get
            Return mbmpPhoto(mintBitmapIndex)
        End Get
    End Property

    Friend mintBitmapIndex As Integer

End Class
End Namespace
