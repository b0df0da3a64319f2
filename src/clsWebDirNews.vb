' Holds one news message with its audience and date. It is built either from given values or by
' reading three successive values from a legacy file number or a text reader. Save writes
' audience, date and message on three lines in the order Load reads them.
Option Strict On
Friend Class clsWebDirNews

  Friend meintAudience As clsWebDir.menuAudience
  Friend mdtmDate As Date
  Friend mstrMsg As String

  Friend Sub New(ByVal vintNFile As Integer)
    LoadVT2(vintNFile)
  End Sub

  Friend Sub New(ByVal veintVersion As genuVersion, _
                  ByVal srd As IO.StreamReader)

    Load(veintVersion, srd)

  End Sub
  Friend Sub New(ByVal veintAudience As clsWebDir.menuAudience, _
                 ByVal vdtmDate As Date, _
                 ByVal vstrMsg As String)
    meintAudience = veintAudience
    mdtmDate = vdtmDate
    mstrMsg = vstrMsg
  End Sub
  Friend Sub Dispose()


  End Sub
  Friend Sub LoadVT2(ByVal vintNFile As Integer)
    Dim lstrA As String = ""
    Dim lintA As Integer
    Dim ldblA As Double

    Input(vintNFile, lintA)
    Try
      ' If the conversion throws, the audience falls back to None so the remaining reads can
      ' continue.
      meintAudience = CType(lintA, clsWebDir.menuAudience)

    Catch ex As Exception
      meintAudience = clsWebDir.menuAudience.None
    End Try


    ' The legacy format stores the date as a Double, which DtmOfDbl turns into a Date.
    Input(vintNFile, ldblA)
    mdtmDate = DtmOfDbl(ldblA)

    Input(vintNFile, lstrA)
    mstrMsg = IOTextVT2Restore(lstrA)

  End Sub
  Friend Sub Save(ByVal swr As IO.StreamWriter)

    swr.WriteLine(DataStr(CInt(meintAudience)))
    swr.WriteLine(DataStr(mdtmDate))
    swr.WriteLine(IOText(mstrMsg))

  End Sub

  Friend Sub Load(ByVal veintVersion As genuVersion, _
                  ByVal srd As IO.StreamReader)



    Select Case veintVersion
      ' V1 and V2 layouts are not read here.
      Case genuVersion.V1, genuVersion.V2
        UnexpectedCase()

      Case Else

        Dim lintI As Integer

        lintI = DataInt(srd.ReadLine, 0)
        Try
          meintAudience = CType(lintI, clsWebDir.menuAudience)

        Catch ex As Exception
          meintAudience = clsWebDir.menuAudience.None
        End Try

        mdtmDate = DataDtm(srd.ReadLine)
        mstrMsg = IOTextRestore(srd.ReadLine)
    End Select

  End Sub


  ''' <summary>
  ''' Delegates to the shared check using this entry's audience.
  ''' </summary>
  Friend Function AudienceMatchesCompilation() As Boolean

    Return clsWebDir.AudienceMatchesCompilation(Me.meintAudience)

  End Function
  
End Class
