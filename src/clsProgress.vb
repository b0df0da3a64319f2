''' <summary>
''' Draws a segmented progress bar into a supplied PictureBox by hooking its Layout and Paint
''' events. Layout measures the client area and makes each block 70% of the bar's thickness, which
''' gives the number of blocks that fit. Setting Value turns a 0–100 percentage into a count of
''' filled blocks, updates the tooltip, and repaints only when that count changes. Paint fills that
''' many blocks while AllowPaint is on, and Dispose detaches the handlers and frees the brush.
''' </summary>
Friend Class clsProgress
	Private mblnHorizontal As Boolean
	Private mpic As PictureBox
	Private mToolTip As ToolTip
	Private mintPicW As Integer
	Private mintPicH As Integer
	Private mintRectW As Integer
	Private mintRectH As Integer
	Private msngMRect As Single
	Private mbruRect As SolidBrush
	Private mblnUseInvalidate As Boolean
	Private mdblValue As Double
	Private mstrToolTip As String
	Private mblnAllowPaint As Boolean
	Private mintNRect As Integer
	
	Private Sub New()
		
	End Sub
	
	Friend Sub New(ByVal pic As PictureBox, ByVal vblnHorizontal As Boolean, ByVal vToolTip As ToolTip, ByVal vcolForeColor As Color, ByVal vblnAllowPaint As Boolean, Optional ByVal vblnUseInvalidate As Boolean = False)
		Me.mpic = pic
		Me.mblnHorizontal = vblnHorizontal
		Me.mToolTip = vToolTip
		Me.mbruRect = New SolidBrush(vcolForeColor)
		Me.mblnUseInvalidate = vblnUseInvalidate
		AddHandler pic.Layout, AddressOf pic_Layout
		AddHandler pic.Paint, AddressOf pic_Paint
		pic_Layout(Nothing, Nothing)
		Me.mblnAllowPaint = vblnAllowPaint
	End Sub
	
	Friend Sub Dispose()
		mblnAllowPaint = False
		RemoveHandler mpic.Layout, AddressOf pic_Layout
		RemoveHandler mpic.Paint, AddressOf pic_Paint
		mbruRect.Dispose()
	End Sub
	
	Private Sub pic_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs)
		If mpic Is Nothing Then
			UnexpectedCase("")
			Exit Sub
		End If
		
		' One pixel of margin is subtracted on each side, matching the 1-pixel offsets used when
		' painting.
		mintPicW = mpic.ClientRectangle.Width - 2
		mintPicH = mpic.ClientRectangle.Height - 2
		If mblnHorizontal Then
			' Example: a horizontal client area of 202 x 22 gives an inner 200 x 20, blocks 14
			' wide, and msngMRect = 200/14 ≈ 14.29. MaxInt keeps the block size at least 1, so the
			' division below always has a non-zero divisor.
			mintRectW = MaxInt(Int(mintPicH * 0.7), 1)
			mintRectH = mintPicH
			If mintRectW > 0 Then
				msngMRect = mintPicW / mintRectW
			End If
		Else
			mintRectW = mintPicW
			mintRectH = MaxInt(Int(mintPicW * 0.7), 1)
			If mintRectH > 0 Then
				msngMRect = mintPicH / mintRectH
			End If
		End If
	End Sub
	
	
	Friend Property AllowPaint() As Boolean
		Get
			Return mblnAllowPaint
		End Get
		Set(ByVal Value As Boolean)
			mblnAllowPaint = Value
		End Set
	End Property
	
	
	Friend Property PicVisible() As Boolean
		Get
			Return mpic.Visible
		End Get
		Set(ByVal Value As Boolean)
			mpic.Visible = Value
		End Set
	End Property
	
	Friend Property Value() As Double
		Get
			Return mdblValue
		End Get
		Set(ByVal Value As Double)
			Dim strToolTip As String
			Dim intNRect As Integer
			
			Value = MinMaxDbl(Value, 0, 100)
			' An unchanged value returns early, so repeated assignments do no tooltip or repaint
			' work.
			If mdblValue = Value Then Exit Property
			mdblValue = Value
			
			strToolTip = CultStr(mdblValue, 0) & "%"
			If strToolTip <> mstrToolTip Then
				mstrToolTip = strToolTip
				mToolTip.SetToolTip(mpic, mstrToolTip)
			End If
			
			' Adding 0.9 rounds up unless the fraction is below 0.1. With msngMRect 14.29 and a
			' value of 50, 7.14 + 0.9 = 8.04 gives 8 blocks, while 0 gives none.
			intNRect = Int(msngMRect * (mdblValue / 100) + 0.9)
			If intNRect <> mintNRect Then
				mintNRect = intNRect
				' Invalidate queues a paint, whereas Refresh repaints at once.
				If mblnUseInvalidate Then
					mpic.Invalidate()
				Else
					mpic.Refresh()
				End If
			End If
		End Set
	End Property
	
	Private Sub pic_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
		If mblnAllowPaint = False Then Exit Sub
		e.Graphics.Clear(mpic.BackColor)
		If mintNRect = 0 Then Exit Sub
		
		Dim i As Integer
		For i = 1 To mintNRect
			If mblnHorizontal Then
				' Each block is 2 pixels shorter than its slot along the bar, which leaves a gap
				' between neighbours.
				e.Graphics.FillRectangle(mbruRect, 1 + (i - 1) * mintRectW, 1, mintRectW - 2, mintRectH - 1)
			Else
				e.Graphics.FillRectangle(mbruRect, 1, 1 + (i - 1) * mintRectH, mintRectW - 1, mintRectH - 2)
			End If
		Next 
	End Sub
End Class
