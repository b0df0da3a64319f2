Option Strict On
Option Explicit On

Imports System.IO

''' <summary>
''' Collects what an account transfer (frmAccount.Transfer) will do to each file, before it is
''' done, for frmAccountConfirm: copy new files, delete files missing at the source, replace older
''' files, overwrite newer files, or leave identical ones.
''' </summary>
Friend Class clsAccountDiff

    Friend Enum menuProcedure
        CopyNew
        Delete
        OverwriteNormal
        OverwriteCritical
        Identical
    End Enum

    Private Const mintM_PROCEDURE As Integer = menuProcedure.Identical

    Private mFiles(mintM_PROCEDURE) As List(Of String)

    Friend Sub New()
        For i As Integer = 0 To mintM_PROCEDURE
            mFiles(i) = New List(Of String)
        Next
    End Sub

    ''' <summary>
    ''' Compares one source folder with its destination by the same rules as frmAccount.Transfer:
    ''' with vblnSubFolders False only the top-level files count. vstrName is the caption of the
    ''' folder in the file lists.
    ''' </summary>
    Friend Sub Add(ByVal vstrPathSrc As String, ByVal vstrPathDest As String, ByVal vblnSubFolders As Boolean, ByVal vstrName As String)
        Dim enuSearchOption As SearchOption = If(vblnSubFolders, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly)
        Dim blnExistPathSrc As Boolean
        Dim blnExistPathDest As Boolean
        Dim strName As String
        Dim strFileSrc As String
        Dim strFileDest As String
        Dim dtmSrc As Date
        Dim dtmDest As Date

        AddDirSep(vstrPathSrc)
        AddDirSep(vstrPathDest)
        blnExistPathSrc = PathExists(vstrPathSrc)
        blnExistPathDest = PathExists(vstrPathDest)

        If blnExistPathDest Then
            For Each strFileDest In NotNothing(SecureGetFiles(vstrPathDest, "*.*", enuSearchOption))
                strName = Mid(strFileDest, Len(vstrPathDest) + 1)
                If Not (blnExistPathSrc AndAlso FileExists(PathAndFile(vstrPathSrc, strName))) Then
                    mFiles(menuProcedure.Delete).Add(vstrName & ": " & strName)
                End If
            Next
        End If

        If blnExistPathSrc Then
            For Each strFileSrc In NotNothing(SecureGetFiles(vstrPathSrc, "*.*", enuSearchOption))
                strName = Mid(strFileSrc, Len(vstrPathSrc) + 1)
                strFileDest = PathAndFile(vstrPathDest, strName)
                If Not blnExistPathDest OrElse Not FileExists(strFileDest) Then
                    mFiles(menuProcedure.CopyNew).Add(vstrName & ": " & strName)
                Else
                    dtmSrc = File.GetLastWriteTime(strFileSrc)
                    dtmDest = File.GetLastWriteTime(strFileDest)
                    If dtmSrc < dtmDest Then
                        mFiles(menuProcedure.OverwriteCritical).Add(vstrName & ": " & strName)
                    ElseIf dtmSrc > dtmDest OrElse SecureFileSize(strFileSrc) <> SecureFileSize(strFileDest) Then
                        mFiles(menuProcedure.OverwriteNormal).Add(vstrName & ": " & strName)
                    Else
                        mFiles(menuProcedure.Identical).Add(vstrName & ": " & strName)
                    End If
                End If
            Next
        End If
    End Sub

    Private Shared Function NotNothing(ByVal vastrFiles As String()) As String()
        If vastrFiles Is Nothing Then Return New String() {}
        Return vastrFiles
    End Function

    Friend ReadOnly Property Count(ByVal veintProcedure As menuProcedure) As Integer
        Get
            Return mFiles(veintProcedure).Count
        End Get
    End Property

    Friend ReadOnly Property Files(ByVal veintProcedure As menuProcedure) As String()
        Get
            Return mFiles(veintProcedure).ToArray
        End Get
    End Property

    ''' <summary>
    ''' Shows the number of files of each procedure; a list button is usable only where there are
    ''' files.
    ''' </summary>
    Friend Sub ShowSummary(ByVal frm As frmAccountConfirm)
        For i As Integer = 0 To mintM_PROCEDURE
            Dim eintProcedure As menuProcedure = CType(i, menuProcedure)
            frm.LblNFile(eintProcedure).Text = CStr(mFiles(i).Count)
            frm.CmdListFiles(eintProcedure).Enabled = (mFiles(i).Count > 0)
        Next
    End Sub

    Friend Sub ShowDetails(ByVal frm As frmAccountConfirm, ByVal veintProcedure As menuProcedure)
        MsgBoxNormal(String.Join(vbCrLf, mFiles(veintProcedure).ToArray), MsgBoxStyle.OkOnly, frm.LblProcedure(veintProcedure).Text)
    End Sub

End Class
