' Holds a text, a group number, an optional clsVMedsSignature and an external-entry flag, and
' builds them from values, from another instance or from a stream. Save writes four lines in a
' fixed order, and Load reads them back in that same order, so the two must change together.
Option Explicit On
Option Strict On

Friend Class clsFillRight

#Region "Data"

  Friend mstrText As String
  Friend mintGroup As Integer
  Friend mVMedsSignature As clsVMedsSignature
  Friend mblnFromExternalEntry As Boolean

#End Region

#Region "Create, Destroy"

  Friend Sub New(ByVal vstrText As String, _
                 ByVal vVMedsSignature As clsVMedsSignature, _
                 ByVal vintGroup As Integer, _
                 ByVal vblnFromExternalEntry As Boolean)

    mstrText = vstrText
    mVMedsSignature = vVMedsSignature
    mintGroup = vintGroup
    mblnFromExternalEntry = vblnFromExternalEntry
  End Sub
  Friend Sub New(ByVal vSource As clsFillRight)

    CopyFrom(vSource)
  End Sub
  Friend Sub New(ByVal veintVersion As genuVersion, _
                 ByVal srd As System.IO.StreamReader, _
                 ByVal vintFileVersion As Integer)

    Load(veintVersion, srd, vintFileVersion)
  End Sub

  Friend Sub Clear()

    mstrText = ""
    mVMedsSignature = Nothing
    mintGroup = 0
    mblnFromExternalEntry = False
  End Sub
#End Region

#Region "Misc"

  Friend Sub CopyFrom(ByVal vSource As clsFillRight)

    mstrText = vSource.mstrText
    mintGroup = vSource.mintGroup

    If vSource.mVMedsSignature Is Nothing Then
      mVMedsSignature = Nothing
    Else
      ' Builds a new clsVMedsSignature from the source's one rather than assigning the same
      ' reference, so the two entries never point at one signature object.
      mVMedsSignature = New clsVMedsSignature(vSource.mVMedsSignature)
    End If

    mblnFromExternalEntry = vSource.mblnFromExternalEntry
  End Sub
#End Region

#Region "Save, Load"
  Friend Sub Save(ByVal swr As System.IO.StreamWriter)

    swr.WriteLine(IOText(mstrText))
    swr.WriteLine(DataStr(mintGroup))

    If mVMedsSignature Is Nothing Then
      ' Load turns an empty restored string back into Nothing.
      swr.WriteLine(IOText(""))
    Else
      swr.WriteLine(mVMedsSignature.ToStringV)
    End If

    swr.WriteLine(DataStr(mblnFromExternalEntry))
  End Sub
  Friend Sub Load(ByVal veintVersion As genuVersion, _
                  ByVal srd As System.IO.StreamReader, _
                  ByVal vintFileVersion As Integer)

    Select Case veintVersion
    Case genuVersion.V1, genuVersion.V2
      ' No fields are read for V1 or V2; only UnexpectedCase is called.
      UnexpectedCase("")
    Case Else
      mstrText = IOTextRestore(srd.ReadLine())
      mintGroup = DataInt(srd.ReadLine, 0)

      Dim strData As String
      strData = IOTextRestore(srd.ReadLine())
      If strData = "" Then
        mVMedsSignature = Nothing
      Else
        mVMedsSignature = New clsVMedsSignature(strData)
      End If


      ' Files before version 30023 hold only three lines per entry. For example, version 30022
      ' reads three lines and sets the flag to False. Reading a fourth line there would consume
      ' the next record's first line.
      If vintFileVersion < 30023 Then
        mblnFromExternalEntry = False
      Else
        mblnFromExternalEntry = DataBln(srd.ReadLine)
      End If
    End Select
  End Sub

#End Region
End Class
