' Keeps the list of filterable categories built from the columns of a vocabulary table, the item
' kinds a category can offer, and a two-way map between category IDs and combo box positions. Calc
' rebuilds the clsCats list from the field types clsVF reports for each column, creating one
' clsCat per reference, attribute, text or numeric column. FillCbo then lists their table names in
' that same order. Cat and HasCat find a category by scanning the list linearly. clsCatEntryRef is
' sized from a DataTable's "Nr" values and grows on demand as AddRef links IDs to combo positions.
Imports System.Globalization.CultureInfo

''' <summary>
''' Common base of the category item kinds: an ID plus a caption, with ToString returning the
''' caption so list controls showing items by their string form display it.
''' </summary>
Friend MustInherit Class clsCatItem
   Friend mintID As Integer
   Friend mstrCaption As String

   Friend Sub New(ByVal vintID As Integer, ByVal vstrCaption As String)
      mintID = vintID
      mstrCaption = vstrCaption
   End Sub

   Public Overrides Function ToString() As String
      Return mstrCaption
   End Function
End Class

Friend Class clsCatItemRef
   Inherits clsCatItem

   Friend Sub New(ByVal vintID As Integer, ByVal vstrCaption As String)
      MyBase.New(vintID, vstrCaption)
   End Sub
End Class

Friend Class clsCatItemAttr
   Inherits clsCatItem
   Friend mstrAlias As String

   Friend Sub New(ByVal vintID As Integer, ByVal vstrCaption As String, ByVal vstrAlias As String)
      MyBase.New(vintID, vstrCaption)
      mstrAlias = vstrAlias
   End Sub
End Class

Friend Class clsCatItemText
   Inherits clsCatItem
   Friend mstrTextMin As String
   Friend mstrTextMax As String

   Friend Sub New(ByVal vintID As Integer, ByVal vstrCaption As String, ByVal vstrTextMin As String, ByVal vstrTextMax As String)
      MyBase.New(vintID, vstrCaption)
      mstrTextMin = vstrTextMin
      mstrTextMax = vstrTextMax
   End Sub
End Class

Friend Class clsCatItemNum
   Inherits clsCatItem
   Friend msngNumMin As Single
   Friend msngNumMax As Single

   Friend Sub New(ByVal vintID As Integer, ByVal vstrCaption As String, ByVal vsngNumMin As Single, ByVal vsngNumMax As Single)
      MyBase.New(vintID, vstrCaption)
      msngNumMin = vsngNumMin
      msngNumMax = vsngNumMax
   End Sub
End Class

''' <summary>
''' Two lookup arrays with -1 as the empty marker: mintCboItemOfCatID is indexed by category ID,
''' mintCatIDOfCboItem by combo position.
''' </summary>
Friend Class clsCatEntryRef
   Friend mintCboItemOfCatID() As Integer
   Friend mintCatIDOfCboItem() As Integer

   Friend Sub New(ByVal vdtab As DataTable)
      ' --------------------------------------------
      ' allocate maps between category IDs and cbo items;
      ' -1: no entry
      ' --------------------------------------------
      Dim drowX As DataRow
      Dim intMaxID As Integer = 0
      Dim intI As Integer, intJ As Integer

      ' The ID map gets one slot for each ID from 0 to the largest "Nr" value read, so Nr values
      ' 2, 7 and 5 give 8 slots; the combo map gets one slot per row, and an empty table gives it
      ' no slots.
      For Each drowX In vdtab.Rows
         intMaxID = MaxInt(intMaxID, ObjInt(drowX("Nr"), 0, 0))
      Next drowX

      ReDim mintCboItemOfCatID(intMaxID)
      ReDim mintCatIDOfCboItem(vdtab.Rows.Count - 1)
      For intI = 0 To intMaxID
         mintCboItemOfCatID(intI) = -1
      Next intI
      For intJ = 0 To vdtab.Rows.Count - 1
         mintCatIDOfCboItem(intJ) = -1
      Next intJ
   End Sub

   ''' <summary>
   ''' Writes both directions of the link, first widening either array with ReDim Preserve and
   ''' setting the new slots to -1 so they still read as no entry. For example, a combo map of
   ''' length 3 with vintCboItem 4 becomes length 5, slots 3 and 4 at -1, before slot 4 is set.
   ''' </summary>
   Friend Sub AddRef(ByVal vintCatID As Integer, ByVal vintCboItem As Integer)
      ' --------------------------------------------
      ' link category ID and cbo item;
      ' --------------------------------------------
      Dim intOldLen As Integer, intI As Integer, intJ As Integer

      If vintCboItem >= mintCatIDOfCboItem.Length Then
         intOldLen = mintCatIDOfCboItem.Length
         ReDim Preserve mintCatIDOfCboItem(vintCboItem)
         For intI = intOldLen To vintCboItem
            mintCatIDOfCboItem(intI) = -1
         Next intI
      End If
      mintCatIDOfCboItem(vintCboItem) = vintCatID

      If vintCatID >= mintCboItemOfCatID.Length Then
         intOldLen = mintCboItemOfCatID.Length
         ReDim Preserve mintCboItemOfCatID(vintCatID)
         For intJ = intOldLen To vintCatID
            mintCboItemOfCatID(intJ) = -1
         Next intJ
      End If
      mintCboItemOfCatID(vintCatID) = vintCboItem
   End Sub

   Friend Function CboItemOfCatID(ByVal vintCatID As Integer) As Integer
      ' IDs beyond the array give -1 instead of failing.
      If vintCatID >= mintCboItemOfCatID.Length Then Return -1
      Return mintCboItemOfCatID(vintCatID)
   End Function

   Friend Function CatIDOfCboItem(ByVal vintCboItem As Integer) As Integer
      ' A negative position, such as a combo index of -1, also gives -1.
      If vintCboItem < 0 Or vintCboItem >= mintCatIDOfCboItem.Length Then Return -1
      Return mintCatIDOfCboItem(vintCboItem)
   End Function
End Class

''' <summary>
''' Categories live in a 1-based array: slot 0 stays unused, mintNCat is the number in use and
''' mintMCat the highest allocated index.
''' </summary>
Friend Class clsCats
   Friend mCat() As clsCat
   Friend mintNCat As Integer
   Private mintMCat As Integer

   Private Sub AddElement(ByVal veintTableType As genuFT, ByVal vstrTableName As String, ByVal vstrVocColumnName As String)
      ' -----------------------------------------------------------
      ' add a new category
      ' -----------------------------------------------------------
      ' increase table-dim by one
      mintNCat = mintNCat + 1

      ' Grows ten slots ahead once the count reaches the capacity: from an empty list the first
      ' add sets mintMCat to 11, and the eleventh add reallocates to 21, keeping existing entries.
      If mintNCat >= mintMCat Then
         ' allocate array
         mintMCat = mintNCat + 10
         ReDim Preserve mCat(mintMCat)
      End If

      ' fill array
      mCat(mintNCat) = New clsCat(veintTableType, vstrTableName, vstrVocColumnName)
   End Sub

   Friend Function Cat(ByVal vstrTableName As String) As clsCat
      ' ---------------------------------------------------
      ' get category for table name or alias;
      ' -> NOTHING: not found
      ' ---------------------------------------------------
      Dim intC As Integer
      ' Compares mstrTableName exactly, case included, and returns the first match; clsCat.Matches
      ' instead ignores case and also checks the type.
      Cat = Nothing
      For intC = 1 To mintNCat
         If mCat(intC).mstrTableName = vstrTableName Then
            Cat = mCat(intC)
            Exit For
         End If
      Next intC
   End Function

   Private Sub Clear()
      ' --------------------
      ' remove all entries;
      ' --------------------
      mintNCat = 0
   End Sub

   Friend Sub Dispose()
   End Sub

   Friend Function HasCat(ByVal vstrTableName As String) As Boolean
      ' --------------------------------
      ' is there a category vstrTableName?
      ' --------------------------------
      HasCat = (Cat(vstrTableName) IsNot Nothing)
   End Function

   Friend ReadOnly Property Count() As Integer
      ' -----------------------------------------
      ' number of entries;
      ' -----------------------------------------
      Get
         Count = mintNCat
      End Get
   End Property

   Friend Sub Calc(ByVal vVF As clsVF)
      ' -------------------------------------------------
      ' get fields of this table;
      ' -------------------------------------------------
      Dim dcolX As DataColumn = Nothing
      Dim eintCatType As genuFT

      ' Starts from an empty list, so repeated Calc calls never duplicate categories.
      Clear()
      ' Any exception ends the column scan silently and keeps the categories added so far.
      Try
         For Each dcolX In vVF.mdtabVoc.Columns
            eintCatType = vVF.GetFieldType(dcolX)
            ' Reference columns are registered under the table name clsVF derives from the column
            ' name, with the column name kept as the vocabulary column; columns of any other field
            ' type are skipped.
            Select Case eintCatType
               Case genuFT.SelRef
                     AddElement(eintCatType, clsVF.TableOfIDRefColumn(dcolX.ColumnName), dcolX.ColumnName)
               Case genuFT.SelAttr, genuFT.SelText, genuFT.SelNum
                     AddElement(eintCatType, dcolX.ColumnName, dcolX.ColumnName)
               Case Else
            End Select
         Next dcolX
      Catch ex As Exception
      End Try
   End Sub

   Friend Sub FillCbo(ByVal cbo As ComboBox)
      ' --------------------------------------------
      ' fill all categories into cbo;
      ' --------------------------------------------
      Dim intC As Integer
      ' Combo position k holds mCat(k + 1), since the array is 1-based and kept in Calc order.
      cbo.Items.Clear()
      For intC = 1 To mintNCat
         cbo.Items.Add(mCat(intC).mstrTableName)
      Next intC
   End Sub

End Class

Friend Class clsCat
   Friend meintTableType As genuFT
   Friend mstrTableName As String
   Friend mstrVocColumnName As String

   ''' <summary>
   ''' For reference types the vocabulary column name is derived from the table name through
   ''' clsVF.IDRefColumn; other types use the table name as the column name.
   ''' </summary>
   Friend Sub New(ByVal veintTableType As genuFT, ByVal vstrTableName As String)
      meintTableType = veintTableType
      mstrTableName = vstrTableName
      If meintTableType = genuFT.SelRef Then
         mstrVocColumnName = clsVF.IDRefColumn(mstrTableName)
      Else
         mstrVocColumnName = mstrTableName
      End If
   End Sub

   Friend Sub New(ByVal veintTableType As genuFT, ByVal vstrTableName As String, ByVal vstrVocColumnName As String)
      meintTableType = veintTableType
      mstrTableName = vstrTableName
      mstrVocColumnName = vstrVocColumnName
   End Sub

   Friend Function Matches(ByVal veintTableType As genuFT, ByVal vstrTableName As String) As Boolean
      If meintTableType <> veintTableType Then Return False
      ' Names are compared case-insensitively via ToUpper, and only after the field types are
      ' found equal.
      Return mstrTableName.ToUpper = vstrTableName.ToUpper
   End Function

   Public Overrides Function ToString() As String
      Return mstrTableName
   End Function
End Class
