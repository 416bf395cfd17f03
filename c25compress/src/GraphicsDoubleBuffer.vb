Imports System.Drawing

Public Class GraphicsDoubleBuffer
	Public Property Canvas() As Bitmap

	Public Sub New(ByVal CanvasWidth As Integer, ByVal CanvasHeight As Integer)
		Canvas = New Bitmap(CanvasWidth, CanvasHeight)
	End Sub

	''' <summary>
	''' The caller must dispose the returned Graphics.
	''' </summary>
	Public Function Store() As Graphics
		Return Graphics.FromImage(Canvas)
	End Function

	''' <summary>
	''' Where must expose CreateGraphics. The canvas is drawn unscaled at its top left corner.
	''' </summary>
	Public Sub Paint(ByVal Where)
		Dim g As Graphics = Where.CreateGraphics 'Get a graphics in some area of screen
		Dim buffer As Graphics = Graphics.FromImage(Canvas) 'Get the buffer as a Graphics for writing
		'copy our image to the screen
		g.DrawImage(Canvas, 0, 0)
		'wrap it up
		g.Dispose()
		buffer.Dispose()
	End Sub

	Public Sub Dispose()
		Canvas.Dispose()
	End Sub
End Class
