' Holds one record's learning counters, its question settings (direction, content, block), its
' mask strings and its fill-in display state. Clear and CopyFrom cover every field, and
' StoreExamResult and RestoreExamResult copy the box, miss, try and time counters to and from the
' ExamRes fields. Save writes selected fields one per line, and Load must read them back in
' exactly that order. LoadVT2 reads an older layout through Input file numbers instead of a
' stream. The read-only properties derive the question language, the answer language and the super
' lengths from meintDirec and meintCont.
Option Strict Off
Option Explicit On

Friend Class clsAbf

	Friend mintVocID As Integer
	Friend mintHash As Integer
  Friend mintISys As Integer ' very old legacy 
	Friend mintBox As Integer
	Friend mintMis As Integer
	Friend mintTry As Integer
	Friend mintTime As Integer
	Friend mintExamResBox As Integer
	Friend mintExamResMis As Integer
	Friend mintExamResTry As Integer
	Friend mintExamResTime As Integer
  ''' <summary>
  ''' clsAbfEvals.GetFromAbf uses this value as the index of the evaluation slot, so records with
  ''' the same value are summed into one clsAbfEval.
  ''' </summary>
  Friend mintISum As Integer
	Friend meintDirec As menuDirec
	Friend meintCont As menuCont
	Friend meintBlock As menuBlock
	Friend mstrQVocMx As String
	Friend mstrAVocMx As String
	Friend mstrQSentMx As String
	Friend mstrASentMx As String
	Friend mintSuperLenQ As Integer
	Friend mintSuperLenA As Integer
  Friend mintFillInOffset_VT2 As Integer
  Friend mintNFillIn As Integer
  ''' <summary>
  ''' Declared with bound 3, so indices 0 to 3 exist, but Save, Load and LoadVT2 only touch indices
  ''' 1 to 3, and Clear and CopyFrom loop over all four.
  ''' </summary>
  Friend mintShowTillSent(3) As Integer
  Friend mintVsbValue(3) As Integer
	Friend mintActiveFillIn As Integer
  Friend mstrCatMatch As String
  Friend mintSortValue As Integer

  Friend Enum menuDirec
    Lang1ToLang2 = 0
    Lang2ToLang1 = 1
    Random = 2
  End Enum

  Friend Enum menuCont
    Translation = 0 ' default in VT4
    FormOrGap = 1
  End Enum

  Friend Enum menuBlock
    None = 0
    Wrd = 1
    Phr = 2
    Both = 3
  End Enum

  ''' <summary>
  ''' Values set here are the same fallbacks that Load and LoadVT2 use: Translation for content and
  ''' None for block.
  ''' </summary>
  Friend Sub Clear()
    mintVocID = 0
    mintHash = 0
    mintISys = 0
    mintBox = 0
    mintMis = 0
    mintTry = 0
    mintTime = 0
    mintExamResBox = 0
    mintExamResMis = 0
    mintExamResTry = 0
    mintExamResTime = 0
    mintISum = 0
    meintDirec = menuDirec.Lang1ToLang2
    meintCont = menuCont.Translation
    meintBlock = menuBlock.None
    mstrQVocMx = ""
    mstrAVocMx = ""
    mstrQSentMx = ""
    mstrASentMx = ""
    mintSuperLenQ = 0
    mintSuperLenA = 0
    mintFillInOffset_VT2 = 0
    mintNFillIn = 0
    For ix As Integer = 0 To mintShowTillSent.Length - 1
      mintShowTillSent(ix) = 0
    Next
    For ix As Integer = 0 To mintVsbValue.Length - 1
      mintVsbValue(ix) = 0
    Next
    mintActiveFillIn = 0
    mstrCatMatch = ""
  End Sub

  Friend Sub CopyFrom(ByVal vAbf As clsAbf)
    mintVocID = vAbf.mintVocID
    mintHash = vAbf.mintHash
    mintISys = vAbf.mintISys
    mintBox = vAbf.mintBox
    mintMis = vAbf.mintMis
    mintTry = vAbf.mintTry
    mintTime = vAbf.mintTime
    mintExamResBox = vAbf.mintExamResBox
    mintExamResMis = vAbf.mintExamResMis
    mintExamResTry = vAbf.mintExamResTry
    mintExamResTime = vAbf.mintExamResTime
    mintISum = vAbf.mintISum
    meintDirec = vAbf.meintDirec
    meintCont = vAbf.meintCont
    meintBlock = vAbf.meintBlock
    mstrQVocMx = vAbf.mstrQVocMx
    mstrAVocMx = vAbf.mstrAVocMx
    mstrQSentMx = vAbf.mstrQSentMx
    mstrASentMx = vAbf.mstrASentMx
    mintSuperLenQ = vAbf.mintSuperLenQ
    mintSuperLenA = vAbf.mintSuperLenA
    mintFillInOffset_VT2 = vAbf.mintFillInOffset_VT2
    mintNFillIn = vAbf.mintNFillIn
    ' Both arrays are copied element by element, so this record never shares an array with vAbf.
    For ix As Integer = 0 To mintShowTillSent.Length - 1
      mintShowTillSent(ix) = vAbf.mintShowTillSent(ix)
    Next
    For ix As Integer = 0 To mintVsbValue.Length - 1
      mintVsbValue(ix) = vAbf.mintVsbValue(ix)
    Next
    mintActiveFillIn = vAbf.mintActiveFillIn
    mstrCatMatch = vAbf.mstrCatMatch
  End Sub

  Friend Sub ClearExamResult()
    mintExamResBox = 0
    mintExamResMis = 0
    mintExamResTry = 0
    mintExamResTime = 0
  End Sub

  ''' <summary>
  ''' Overwrites any earlier snapshot, so a second call without RestoreExamResult in between loses
  ''' the first one.
  ''' </summary>
  Friend Sub StoreExamResult()
    mintExamResBox = mintBox
    mintExamResMis = mintMis
    mintExamResTry = mintTry
    mintExamResTime = mintTime
  End Sub
  Friend Sub RestoreExamResult()
    mintBox = mintExamResBox
    mintMis = mintExamResMis
    mintTry = mintExamResTry
    mintTime = mintExamResTime
  End Sub

  ''' <summary>
  ''' Writes neither the ExamRes fields nor mintFillInOffset_VT2, so those keep whatever value they
  ''' had before Load runs.
  ''' </summary>
  Friend Sub Save(ByVal swr As System.IO.StreamWriter)
    swr.WriteLine(DataStr(mintVocID))
    swr.WriteLine(DataStr(mintHash))
    swr.WriteLine(DataStr(mintISys))
    swr.WriteLine(DataStr(mintBox))
    swr.WriteLine(DataStr(mintMis))
    swr.WriteLine(DataStr(mintTry))
    swr.WriteLine(DataStr(mintTime))
    swr.WriteLine(DataStr(mintISum))
    swr.WriteLine(DataStr(CInt(meintDirec)))
    swr.WriteLine(DataStr(CInt(meintCont)))
    swr.WriteLine(DataStr(CInt(meintBlock)))
    swr.WriteLine(IOText(mstrQVocMx))
    swr.WriteLine(IOText(mstrAVocMx))
    swr.WriteLine(IOText(mstrQSentMx))
    swr.WriteLine(IOText(mstrASentMx))
    swr.WriteLine(DataStr(mintSuperLenQ))
    swr.WriteLine(DataStr(mintSuperLenA))
    swr.WriteLine(DataStr(mintNFillIn))
    swr.WriteLine(DataStr(mintActiveFillIn))
    ' Pairs are interleaved: ShowTillSent(1), VsbValue(1), ShowTillSent(2) and so on, giving six
    ' lines that Load reads in the same order.
    For intActiveFillIn As Short = 1 To 3
      swr.WriteLine(DataStr(mintShowTillSent(intActiveFillIn)))
      swr.WriteLine(DataStr(mintVsbValue(intActiveFillIn)))
    Next intActiveFillIn
  End Sub
  ''' <summary>
  ''' Reads the same items as Load but by positional Input calls on an open file number, with
  ''' mintFillInOffset_VT2 as an extra item between the super lengths and the fill-in count.
  ''' </summary>
  Friend Sub LoadVT2(ByVal vintNFile As Integer)
    Const cstrDUMMY As String = ""
    Dim i As Integer
    Dim intActiveFillIn As Short
    Dim strDummy As String = cstrDUMMY
    Input(vintNFile, mintVocID)
    ' This layout has no hash or ISys item, so they get the same values Load assigns for low file
    ' versions.
    mintHash = 0
    mintISys = 1
    Input(vintNFile, mintBox)
    Input(vintNFile, mintMis)
    Input(vintNFile, mintTry)
    Input(vintNFile, mintTime)
    Input(vintNFile, mintISum)
    Input(vintNFile, i)
    meintDirec = CType(i, clsAbf.menuDirec)
    Input(vintNFile, i)
    Try
      meintCont = CType(i, clsAbf.menuCont)
    Catch ex As Exception
      meintCont = clsAbf.menuCont.Translation
    End Try
    Input(vintNFile, i)
    Try
      meintBlock = CType(i, clsAbf.menuBlock)
    Catch ex As Exception
      meintBlock = clsAbf.menuBlock.None
    End Try
    Input(vintNFile, strDummy)
    mstrQVocMx = IOTextVT2Restore(strDummy)
    Input(vintNFile, strDummy)
    mstrAVocMx = IOTextVT2Restore(strDummy)
    Input(vintNFile, strDummy)
    mstrQSentMx = IOTextVT2Restore(strDummy)
    Input(vintNFile, strDummy)
    mstrASentMx = IOTextVT2Restore(strDummy)
    Input(vintNFile, mintSuperLenQ)
    Input(vintNFile, mintSuperLenA)
    Input(vintNFile, mintFillInOffset_VT2)
    Input(vintNFile, mintNFillIn)
    Input(vintNFile, mintActiveFillIn)
    For intActiveFillIn = 1 To 3
      Input(vintNFile, mintShowTillSent(intActiveFillIn))
      Input(vintNFile, mintVsbValue(intActiveFillIn))
    Next intActiveFillIn
  End Sub

  ''' <summary>
  ''' The file version decides which optional lines exist; for example, version 40020 reads the ISys
  ''' line but not the hash line, so the box value comes from the third line.
  ''' </summary>
  Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader, ByVal vintFileVersion As Integer)
    Dim ires As Integer
    Dim intActiveFillIn As Short
    ' V1 and V2 are not read by this method and are passed to UnexpectedCase.
    Select Case veintVersion
    Case genuVersion.V1, genuVersion.V2
      UnexpectedCase("")
    Case Else
      Me.mintVocID = DataInt(srd.ReadLine, 0)
      ' The hash line is only present from 40025 onward, and it comes before the ISys line, which
      ' is present from 40013 onward.
      If vintFileVersion < 40025 Then
        mintHash = 0
      Else
        mintHash = DataInt(srd.ReadLine, 0)
      End If
      If vintFileVersion < 40013 Then
        mintISys = 1
      Else
        mintISys = DataInt(srd.ReadLine, 0)
      End If
      mintBox = DataInt(srd.ReadLine, 0)
      mintMis = DataInt(srd.ReadLine, 0)
      mintTry = DataInt(srd.ReadLine, 0)
      mintTime = DataInt(srd.ReadLine, 0)
      mintISum = DataInt(srd.ReadLine, 0)
      meintDirec = CType(DataInt(srd.ReadLine, 0), clsAbf.menuDirec)
      ires = DataInt(srd.ReadLine, 0)
      Try
        meintCont = CType(ires, clsAbf.menuCont)
      Catch ex As Exception
        meintCont = clsAbf.menuCont.Translation
      End Try
      ires = DataInt(srd.ReadLine, 0)
      Try
        meintBlock = CType(ires, clsAbf.menuBlock)
      Catch ex As Exception
        meintBlock = clsAbf.menuBlock.None
      End Try
      mstrQVocMx = IOTextRestore(srd.ReadLine)
      mstrAVocMx = IOTextRestore(srd.ReadLine)
      mstrQSentMx = IOTextRestore(srd.ReadLine)
      mstrASentMx = IOTextRestore(srd.ReadLine)
      mintSuperLenQ = DataInt(srd.ReadLine, 0)
      mintSuperLenA = DataInt(srd.ReadLine, 0)
      mintNFillIn = DataInt(srd.ReadLine, 0)
      mintActiveFillIn = DataInt(srd.ReadLine, 0)
      For intActiveFillIn = 1 To 3
        mintShowTillSent(intActiveFillIn) = DataInt(srd.ReadLine, 0)
        mintVsbValue(intActiveFillIn) = DataInt(srd.ReadLine, 0)
      Next intActiveFillIn
    End Select
  End Sub

  Friend ReadOnly Property AsksForWrd() As Boolean
    Get
      ' InStr is 1-based and returns 0 when the text is absent, so this is true whenever the
      ' vocable mask contains "3" anywhere.
      Return InStr(Me.mstrQVocMx, "3") > 0
    End Get
  End Property

  Friend ReadOnly Property AsksForPhr() As Boolean
    Get
      Return InStr(Me.mstrQSentMx, "3") > 0
    End Get
  End Property

  ''' <summary>
  ''' This is the default property, so abf(1) reads it directly. For example, with Lang2ToLang1,
  ''' language 2 gets mintSuperLenQ and language 1 gets mintSuperLenA; Random follows the same
  ''' branch.
  ''' </summary>
  Default Friend ReadOnly Property SuperLenOfLang(ByVal vintLang As Integer) As Integer
    Get
      If meintDirec = menuDirec.Lang1ToLang2 Then
        Return IIfInt(vintLang = 1, mintSuperLenQ, mintSuperLenA)
      Else
        Return IIfInt(vintLang = 2, mintSuperLenQ, mintSuperLenA)
      End If
    End Get
  End Property

  Friend ReadOnly Property LangOfQU() As Integer
    Get
      ' Any direction other than Lang1ToLang2, Random included, reports language 2 as the question
      ' language.
      Return IIfInt(meintDirec = clsAbf.menuDirec.Lang1ToLang2, 1, 2)
    End Get
  End Property

  ''' <summary>
  ''' Translation answers in the other language and FormOrGap answers in the question language. For
  ''' example, Lang1ToLang2 with FormOrGap gives 1, and Lang2ToLang1 with Translation gives 1.
  ''' </summary>
  Friend ReadOnly Property LangOfAN() As Integer
    Get
      If meintDirec = menuDirec.Lang1ToLang2 Then
        Return IIfInt(meintCont = clsAbf.menuCont.Translation, 2, 1)
      Else
        Return IIfInt(meintCont = clsAbf.menuCont.Translation, 1, 2)
      End If
    End Get
  End Property

End Class
