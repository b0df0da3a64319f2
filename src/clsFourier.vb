' Computes a magnitude spectrum for a window of audio samples and draws it as a column of short
' bars. The constructor normalizes up to vintNSample samples from a clsWavFile into a real array.
' It then runs the shared in-place FFTComplex forward transform and folds each bin with its mirror
' into mshoResult, scaled to 0..32767. Paint later reads mshoResult and uses the frequency step
' held by clsFouriers to map a frequency range onto bins.
Option Explicit On

Friend Class clsFourier
	
	Friend mintSampleMin As Integer
	Friend mintNSample As Integer
	''' <summary>
	''' One amplitude per bin from 0 to mintNResult - 1, each in 0..32767.
	''' </summary>
	Friend mshoResult() As Short
	Friend mintNResult As Integer
	
	
	Friend Sub New(ByVal vWavFile As clsWavFile, ByVal vintSampleMin As Integer, ByVal vintNSample As Integer)
		Dim x As Integer
		Dim i As Integer
		Dim z As Integer
		Dim lMaxAmp As Integer
		Dim dblValX, dblValY, dblValM, dblValN, dblResult As Double
		Dim dblX() As Double
		Dim dblY() As Double
		
		mintSampleMin = vintSampleMin
		mintNSample = vintNSample
		' Only half the bins are kept; e.g. 1024 samples give 512 results.
		mintNResult = vintNSample \ 2
		
		' Entries past the file's last sample stay zero, as do all of them if vintSampleMin is
		' beyond the end. A short window is therefore zero padded and the transform length stays
		' vintNSample.
		ReDim dblX(vintNSample - 1)
		ReDim dblY(vintNSample - 1)
		
		If vintSampleMin <= vWavFile.mintSampleMax Then
			z = MinInt(vintSampleMin + vintNSample - 1, vWavFile.mintSampleMax)
			If vWavFile.mblnStereo Then
				lMaxAmp = vWavFile.MaxChannelSumAmp
				For x = vintSampleMin To z
					' CInt widens the left sample before the addition, so adding two Shorts cannot
					' overflow.
					dblX(x - vintSampleMin) = (CInt(vWavFile.mshoSampleL(x)) + vWavFile.mshoSampleR(x)) / lMaxAmp
				Next x
			Else
				lMaxAmp = vWavFile.MaxPossibleAmp
				For x = vintSampleMin To z
					dblX(x - vintSampleMin) = vWavFile.mshoSampleL(x) / lMaxAmp
				Next x
			End If
		End If
		
		' dblY starts all zero, so the input is purely real; on return both arrays hold the
		' forward transform already divided by N.
		FFTComplex(True, dblX, dblY)
		
		ReDim mshoResult(mintNResult - 1)
		For i = 0 To mintNResult - 1
			dblValX = dblX(i)
			dblValY = dblY(i)
			If i = 0 Then
				dblValM = 0
				dblValN = 0
			Else
				' For real input, bin N - i mirrors bin i, so adding its magnitude folds in the
				' negative frequencies; bin 0 has no partner. E.g. with N = 1024, bin 3 pairs with
				' bin 1021.
				dblValM = dblX(vintNSample - i)
				dblValN = dblY(vintNSample - i)
			End If
			dblResult = Math.Sqrt(dblValX * dblValX + dblValY * dblValY) + Math.Sqrt(dblValM * dblValM + dblValN * dblValN)
			' Values above 1 are clipped before scaling, so a full-scale result maps to 32767.
			mshoResult(i) = MinDbl(dblResult, 1) * 32767
		Next i
	End Sub
	
	'===============================================================================

	'   Perform a Fast Fourier Transform
	'
	' Forward transform vblnForward is true, inverse if vblnForward is false
	' Input and output are complex given by "Real array" vdblX and "Imaginary array" vdblY
	' Number of data samples must be a power of 2  (N = 2^M)
	' Output is overwriten on the data samples passed in
	' For the forward transform, output is scaled
	
	Friend Shared Sub FFTComplex(ByVal vblnForward As Boolean, ByVal vdblX() As Double, ByVal vdblY() As Double)
		Dim dblR As Double
		Dim dblI As Double
		Dim N As Integer
		Dim intHalfn As Integer
		Dim m As Integer
		Dim intI As Integer
		Dim intJ As Integer
		Dim intK As Integer
		Dim intTp As Integer
		Dim dblTPr As Double
		Dim dblTPi As Double
		
		' Arrays are reference types, so writes through these ByVal parameters change the caller's
		' arrays.
		N = vdblX.Length
		intHalfn = N \ 2
		
		'Step 1&2 - bit reversal
		
		intJ = 0
		
		' intJ tracks the bit-reversed index of intI, and swapping only when intI < intJ exchanges
		' each pair once. The last index reverses to itself, so the loop stops at N - 2. E.g. for
		' N = 8, index 1 (001) swaps with 4 (100).
		For intI = 0 To N - 2
			If intI < intJ Then
				dblTPr = vdblX(intI)
				dblTPi = vdblY(intI)
				vdblX(intI) = vdblX(intJ)
				vdblY(intI) = vdblY(intJ)
				vdblX(intJ) = dblTPr
				vdblY(intJ) = dblTPi
			End If
			' Adds 1 to intJ in reversed bit order: it clears set bits from the top down, then
			' sets the first clear one.
			intK = intHalfn
			Do While intK <= intJ
				intJ = intJ - intK
				intK = intK \ 2
			Loop
			intJ = intJ + intK
		Next intI
		
		' (dblR, dblI) is the per-step twiddle rotation, starting at cos(pi), sin(pi) for the
		' 2-point stage.
		dblR = -1
		dblI = 0
		m = 1
		
		' Each pass merges blocks of size intTp into blocks of size m, doubling m until it reaches
		' N.
		Do While m < N
			intTp = m
			m = m + m
			
			Dim dblUr As Double
			Dim dblUi As Double
			
			dblUr = 1
			dblUi = 0
			
			For intJ = 0 To intTp - 1
				
				For intI = intJ To N - 1 Step m
					
					Dim intL As Integer
					intL = intI + intTp
					' Complex product of the running twiddle and the partner element intTp after
					' intI.
					dblTPr = dblUr * vdblX(intL) - dblUi * vdblY(intL)
					dblTPi = dblUr * vdblY(intL) + dblUi * vdblX(intL)
					
					'    compute butterfly (this is multiplication by twiddle factor)
					
					vdblX(intL) = vdblX(intI) - dblTPr
					vdblY(intL) = vdblY(intI) - dblTPi
					
					vdblX(intI) = vdblX(intI) + dblTPr
					vdblY(intI) = vdblY(intI) + dblTPi
				Next intI
				
				'    recurrence relation to calculate trig values
				
				Dim dblTP2 As Double
				
				dblTP2 = dblUr * dblR - dblUi * dblI
				dblUi = dblUr * dblI + dblUi * dblR
				dblUr = dblTP2
			Next intJ
			
			'  intI.e.   cos(pi/2)    sin(pi/2)
			
			dblI = Math.Sqrt((1 - dblR) / 2)
			
			'  intI.e.   cos(pi/4)    sin(pi/4)
			
			If vblnForward Then dblI = -dblI
			' Half-angle formulas give the rotation for the next, twice as long stage. dblI must
			' be computed first because it uses the old dblR, and the forward transform takes the
			' negative sine.
			dblR = Math.Sqrt((1 + dblR) / 2)
		Loop
		
		'   if forward, then scale
		
		If vblnForward Then
			For intI = 0 To N - 1
				vdblX(intI) = vdblX(intI) / N
				vdblY(intI) = vdblY(intI) / N
			Next intI
		End If
	End Sub
	
	Friend Sub Paint(ByVal g As System.Drawing.Graphics, ByVal penFourier As System.Drawing.Pen, ByVal vintX_px As Integer, ByVal vintBrdT_px As Integer, ByVal vintHeight_px As Integer, ByVal vsngFreqMin As Single, ByVal vsngFreqMax As Single, ByVal vFouriers As clsFouriers)
		Dim intIndexFirstShowed As Integer
		Dim intIndexLastShowed As Integer
		Dim intI As Integer
		Dim intX_px As Integer
		Dim intAmp_px As Integer
		
		' Frequencies are divided by the step and rounded to bin indices, clamped to the last bin;
		' fewer than two bins leave nothing drawn.
		intIndexFirstShowed = MinInt(CInt(vsngFreqMin / vFouriers.mdblFreqStep), mintNResult - 1)
		intIndexLastShowed = MinInt(CInt(vsngFreqMax / vFouriers.mdblFreqStep), mintNResult - 1)
		If intIndexLastShowed <= intIndexFirstShowed Then Exit Sub
		
		For intI = intIndexFirstShowed To intIndexLastShowed
			' intX_px holds a vertical position: the first shown bin lands at vintBrdT_px +
			' vintHeight_px and the last at vintBrdT_px, so low frequencies sit at the bottom.
			intX_px = vintBrdT_px + CInt(vintHeight_px * (1 - (intI - intIndexFirstShowed) / (intIndexLastShowed - intIndexFirstShowed)))
			' The square root keeps bars short: the maximum 32767 gives about 181 / 15, rounded to
			' 12 px, centred on that position in column vintX_px.
			intAmp_px = CInt(Math.Sqrt(mshoResult(intI)) / 15)
			If intAmp_px > 0 Then
				g.DrawLine(penFourier, vintX_px, intX_px - intAmp_px \ 2, vintX_px, intX_px + intAmp_px \ 2)
			End If
		Next intI
	End Sub
End Class
