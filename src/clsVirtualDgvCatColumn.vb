' Describes one column of a category table: its name, its kind, its display position, and a string
' buffer for the value being edited. The kind decides how a DataTable cell is read and written
' through the default Value property, what a new row receives, and whether the column is
' read-only. Cell values are handed out as strings, and numbers are converted through
' culture-aware helpers in both directions, so the edit buffer and the grid only deal with text.
Option Explicit On
Option Strict On

Imports System.Windows.Forms   'für DataGridViewColumn


Friend Class clsVirtualDgvCatColumn
    Friend mstrName As String
    Friend meintType As menuType
    ''' <summary>
    ''' Every kind listed in menuType maps to TypeString, so EditValue takes its string branch for
    ''' all of them.
    ''' </summary>
    Friend meintValueType As menuValueType
    ''' <summary>
    ''' Set by clsVirtualDgvCat.Add to the column's order of addition.
    ''' </summary>
    Friend mintDisplayIndex As Integer
    '
    Private mstrEditValue As String

    Friend Enum menuType
        ID = 0
        Name
        MinNum
        MaxNum
        MinText
        MaxText
        AliasText
    End Enum
    Friend Enum menuValueType
        TypeString
    End Enum

    Friend Sub New(ByVal vstrName As String, ByVal veintType As menuType)
        mstrName = vstrName
        meintType = veintType
        Select Case meintType
            Case menuType.ID
                meintValueType = menuValueType.TypeString
            Case menuType.Name
                meintValueType = menuValueType.TypeString
            Case menuType.MinNum, menuType.MaxNum
                meintValueType = menuValueType.TypeString
            Case menuType.MinText, menuType.MaxText
                meintValueType = menuValueType.TypeString
            Case menuType.AliasText
                meintValueType = menuValueType.TypeString
            Case Else
                ' An unknown kind is reported and keeps the enum's default value type.
                UnexpectedCase("")
        End Select
    End Sub  'New

    Friend Sub ClearEditValue()
        ' Clearing stores an empty string rather than Nothing, so EditValue afterwards reads "".
        mstrEditValue = ""
    End Sub  'ClearEditValue

    Friend Property EditValue() As Object
        Get
            Select Case meintValueType
                Case menuValueType.TypeString
                    Return mstrEditValue
                Case Else
                    UnexpectedCase("")
                    Return Nothing
            End Select
        End Get
        Set(ByVal Value As Object)
            Select Case meintValueType
                Case menuValueType.TypeString
                    ' Stored trimmed, so a value of "  12 " is buffered as "12".
                    mstrEditValue = Trim(ObjStr(Value, "", ""))
                Case Else
                    UnexpectedCase("")
            End Select
        End Set
    End Property  'EditValue

    Friend Sub WriteEmptyValue(ByVal vdrow As DataRow)
        Select Case meintType
            ' ID gets no empty value; MinNum and MaxNum start at 0, and all text kinds start with
            ' an empty string.
            Case menuType.ID
            Case menuType.Name
                vdrow(mstrName) = ""
            Case menuType.MinNum, menuType.MaxNum
                vdrow(mstrName) = 0
            Case menuType.MinText, menuType.MaxText
                vdrow(mstrName) = ""
            Case menuType.AliasText
                vdrow(mstrName) = ""
            Case Else
                UnexpectedCase("")
        End Select
    End Sub  'WriteEmptyValue

    Default Friend Property Value(ByVal vdtabCat As DataTable, ByVal vintRowIndex As Integer) As Object
        Get
            Dim drow As DataRow

            Try
                ' Rows outside 0..Count-1 read as Nothing, as does any exception while reading the
                ' cell.
                If vintRowIndex < 0 Or vintRowIndex >= vdtabCat.Rows.Count Then
                    Return Nothing
                Else
                    drow = vdtabCat.Rows(vintRowIndex)
                    Select Case meintType
                        Case menuType.ID
                            ' ID and numeric cells are turned into text through CultStr, so the
                            ' grid receives strings for every kind.
                            Return CultStr(ObjInt(drow(mstrName), 0, 0))
                        Case menuType.Name
                            Return ObjStr(drow(mstrName), "", "")
                        Case menuType.MinNum, menuType.MaxNum
                            Return CultStr(ObjSng(drow(mstrName), 0.0F, 0.0F))
                        Case menuType.MinText, menuType.MaxText
                            Return ObjStr(drow(mstrName), "", "")
                        Case menuType.AliasText
                            Return ObjStr(drow(mstrName), "", "")
                        Case Else
                            UnexpectedCase("")
                            Return Nothing
                    End Select
                End If
            Catch ex As System.Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            Dim drow As DataRow

            Try
                ' Out-of-range rows and exceptions leave the table unchanged.
                If vintRowIndex < 0 Or vintRowIndex >= vdtabCat.Rows.Count Then
                    Exit Property
                Else
                    drow = vdtabCat.Rows(vintRowIndex)
                    Select Case meintType
                        Case menuType.ID
                            'nada.
                        Case menuType.Name
                            drow(mstrName) = Trim(ObjStr(Value, "", ""))
                        Case menuType.MinNum, menuType.MaxNum
                            ' Numeric text is parsed back through CultSng with 0.0F as its second
                            ' argument, mirroring the CultStr formatting in the getter.
                            drow(mstrName) = CultSng(ObjStr(Value, "", ""), 0.0F)
                        Case menuType.MinText, menuType.MaxText
                            drow(mstrName) = Trim(ObjStr(Value, "", ""))
                        Case menuType.AliasText
                            drow(mstrName) = Trim(ObjStr(Value, "", ""))
                        Case Else
                            UnexpectedCase("")
                    End Select
                End If
            Catch ex As System.Exception
                'nada
            End Try
        End Set
    End Property  'Value

    Friend ReadOnly Property IsReadOnly() As Boolean
        Get
            ' Only ID is read-only, and an unrecognised kind also falls back to read-only.
            Select Case meintType
                Case menuType.ID
                    Return True
                Case menuType.Name
                    Return False
                Case menuType.MinNum, menuType.MaxNum
                    Return False
                Case menuType.MinText, menuType.MaxText
                    Return False
                Case menuType.AliasText
                    Return False
                Case Else
                    UnexpectedCase("")
                    Return True
            End Select
        End Get
    End Property  'IsReadOnly

    Friend Sub DisplayReadOnlyErrorMsg()
        Dim strMsg As String

        Select Case meintType
            ' Only ID columns produce a message; the other kinds return without feedback.
            Case menuType.ID
                strMsg = Ty("Die fortlaufende Nummerierung in dieser Spalte wird automatisch erzeugt und kann nicht direkt verändert werden.§05809§")
                strMsg = strMsg & " " & Ty("Wenn Sie die Reihenfolge der Einträge in dieser Tabelle verändern möchten, verwenden Sie dazu bitte die Funktion 'Zusatzkategorien / Bearbeiten'!§05810§")
                MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.OkOnly)
            Case menuType.Name
                'nada
            Case menuType.MinNum, menuType.MaxNum
                'nada
            Case menuType.MinText, menuType.MaxText
                'nada
            Case menuType.AliasText
                'nada
        End Select
    End Sub  'DisplayReadOnlyErrorMsg


End Class  'clsVirtualDgvCatColumn
