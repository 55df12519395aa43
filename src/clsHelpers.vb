' Converts images to and from byte arrays through PNG and scales a bitmap into a fixed-size
' transparent canvas; the two conversions report failure by returning Nothing instead of throwing.
Imports System.IO

Public Class clsHelpers
	''' <summary>
	''' A null array or bytes that do not decode as an image are caught and give Nothing, so callers
	''' must check the result.
	''' </summary>
	Public Shared Function ByteArrayToBitmap(ByVal abytData As Byte()) As Bitmap
		Try
			' The stream is left open because the bitmap keeps reading from it for its lifetime.
			Dim ms As New MemoryStream(abytData)
			Return Bitmap.FromStream(ms)
		Catch ex As Exception
			Return Nothing
		End Try
	End Function

	Public Shared Function BitmapToByteArray(ByVal bmpBitmap As Bitmap) As Byte()
		Dim abytBuff() As Byte

		Try
			If Not (bmpBitmap Is Nothing) Then
				Using ms As New MemoryStream()
					bmpBitmap.Save(ms, Imaging.ImageFormat.Png)
					' GetBuffer returns the whole internal buffer, which can be longer than the
					' written data, so an array of exactly Length bytes is filled.
					ReDim abytBuff(ms.Length - 1)
					Array.Copy(ms.GetBuffer, abytBuff, ms.Length)
				End Using
			Else
				abytBuff = Nothing
			End If
		Catch ex As Exception
			Return Nothing
		End Try

		Return abytBuff
	End Function

	Public Shared Function ResizeBitmap(ByVal bmpInput As Bitmap, ByVal intNewWidth As Integer, ByVal intNewHeight As Integer) As Bitmap

		' The smaller ratio keeps the aspect ratio and centres the image: 200x100 into 100x100
		' gives scale 0.5, a 100x50 rectangle, left pad 0 and top pad 25.
		Dim fltScaling As Single = Math.Min(intNewWidth / bmpInput.Width, intNewHeight / bmpInput.Height)
		Dim intPadLeft As Integer = (intNewWidth - (bmpInput.Width * fltScaling)) / 2
		Dim intPadTop As Integer = (intNewHeight - (bmpInput.Height * fltScaling)) / 2

		Dim bmpDrawTarget As New Bitmap(intNewWidth, intNewHeight, Imaging.PixelFormat.Format32bppArgb)
		Using graDrawTarget As Graphics = Graphics.FromImage(bmpDrawTarget)
			graDrawTarget.Clear(Color.Transparent)
			graDrawTarget.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
			graDrawTarget.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
			graDrawTarget.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
			graDrawTarget.CompositingMode = Drawing2D.CompositingMode.SourceCopy
			Dim rectDraw As Rectangle = New Rectangle(intPadLeft, intPadTop, bmpInput.Width * fltScaling, bmpInput.Height * fltScaling)
			graDrawTarget.DrawImage(bmpInput, rectDraw)
		End Using

		Return bmpDrawTarget

	End Function

End Class
