''' <summary>
''' Describes a rectangle on the page in device pixels, measured from the printer's hard margins,
''' with a running Y cursor that starts at its top edge. It has three constructors: one for the
''' whole area inside the page borders, one for an explicit column rectangle, and one that copies
''' another canvas moved down and shortened by a given amount. AddToCurY moves the cursor. For body
''' tables it also raises the document's mintColumnYEnd_px, so that column lines and the next column
''' region reach below the lowest content printed.
''' </summary>
Class clsPrintDocCanvas

  Friend mintPage As Integer
  Friend mintColumn As Integer
  Friend mintBorderL_px, mintBorderT_px As Integer
  Friend mintWidth_px, mintHeight_px As Integer
  Private mintCurY_px As Integer

  Friend ReadOnly Property CurY_px() As Integer
    Get
      Return mintCurY_px
    End Get
  End Property

  Friend Sub AddToCurY(ByVal vintAdd_px As Integer, _
                       ByVal vDoc As clsPrintDoc, _
                       ByVal veintTableType As clsPrintDocTable.menuType)
    mintCurY_px += vintAdd_px
    If veintTableType = clsPrintDocTable.menuType.Body Then
      vDoc.mintColumnYEnd_px = MaxInt(vDoc.mintColumnYEnd_px, mintCurY_px)
    End If
  End Sub

  Friend Sub New(ByVal vPageInfo As clsPrintDocPageInfo, _
                  ByVal vsngBorderL_cm As Single, _
                  ByVal vsngBorderR_cm As Single, _
                  ByVal vsngBorderT_cm As Single, _
                  ByVal vsngBorderB_cm As Single)
    mintPage = 0
    mintColumn = 0
    mintBorderL_px = vPageInfo.PixOfCmX(vsngBorderL_cm) - _
                     vPageInfo.mintHardMarginL_px
    mintBorderT_px = vPageInfo.PixOfCmY(vsngBorderT_cm) - _
                     vPageInfo.mintHardMarginT_px
    mintWidth_px = vPageInfo.mintPageWidth_px - _
                    vPageInfo.PixOfCmX(vsngBorderL_cm + vsngBorderR_cm)
    mintHeight_px = vPageInfo.mintPageHeight_px - _
                    vPageInfo.PixOfCmY(vsngBorderT_cm + vsngBorderB_cm)
    mintCurY_px = mintBorderT_px
  End Sub

  Friend Sub New(ByVal vintCurPage As Integer, _
                 ByVal vintCurColumn As Integer, _
                 ByVal vintBorderL_px As Integer, _
                 ByVal vintBorderT_px As Integer, _
                 ByVal vintWidth_px As Integer, _
                 ByVal vintHeight_px As Integer)
    mintPage = vintCurPage
    mintColumn = vintCurColumn
    mintBorderL_px = vintBorderL_px
    mintBorderT_px = vintBorderT_px
    mintWidth_px = vintWidth_px
    mintHeight_px = vintHeight_px
    mintCurY_px = mintBorderT_px
  End Sub

  Friend Sub New(ByVal vModel As clsPrintDocCanvas, _
                 ByVal vintReduceHeightBy_px As Integer)
    mintPage = vModel.mintPage
    mintColumn = vModel.mintColumn
    mintBorderL_px = vModel.mintBorderL_px
    mintBorderT_px = vModel.mintBorderT_px + _
                     vintReduceHeightBy_px
    mintWidth_px = vModel.mintWidth_px
    mintHeight_px = vModel.mintHeight_px - _
                    vintReduceHeightBy_px
    mintCurY_px = mintBorderT_px
  End Sub

End Class
