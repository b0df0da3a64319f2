' Caches the last text and picture client size so callers can skip work when neither has changed;
' ValuesDiffer both compares and stores, so every call that finds a difference updates the cache.
Option Strict On
Option Explicit On

Friend Class clsDBEditViewCache
   ''' <summary>
   ''' -1 makes the first comparison differ for any real client size.
   ''' </summary>
   Private mintPicWidth As Integer = -1
   Private mintPicHeight As Integer = -1
   Private mstrText As String = ""

   Friend Sub ClearText()
      mstrText = ""
   End Sub

   Friend Function ValuesDiffer(ByVal vstrText As String, ByVal vrecPicClientRectangle As Rectangle) As Boolean
      Const C_False As Boolean = False

      If mstrText = vstrText And
             mintPicWidth = vrecPicClientRectangle.Width And
             mintPicHeight = vrecPicClientRectangle.Height Then Return C_False

      mstrText = vstrText
      mintPicWidth = vrecPicClientRectangle.Width
      mintPicHeight = vrecPicClientRectangle.Height

      ValuesDiffer = True
   End Function
End Class
