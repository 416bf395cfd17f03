' Wraps a caller-supplied Bitmap and rewrites its pixels in place with a set of filters: keying a
' color to transparency by distance, exact color replacement, greyscale, smoothing of partly
' transparent pixels, and a channel-averaging pass. Each filter locks the whole bitmap as 32bpp
' ARGB, then repeatedly copies Height*4 bytes from the locked memory into a managed array, edits
' the blue-green-red-alpha quadruples and copies them back. It does this Width times, so it covers
' Width*Height pixels in chunks that do not line up with image rows. Lock state lives in shared
' fields, so filters must run one at a time, and the color and softness properties must be set
' before the filter that reads them.
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Forms

Public Class ColorConverter
    ''' <summary>
    ''' Holds the caller's bitmap by reference, so every filter changes the caller's image directly.
    ''' </summary>
    Private m_Image As Bitmap
    Private m_width As Integer
    ''' <summary>
    ''' Valid only between LockBitmap and UnLockBitmap; UnLockBitmap passes it back to UnlockBits.
    ''' </summary>
    Private m_BitmapData As System.Drawing.Imaging.BitmapData = Nothing
    Private m_BitmapData2 As System.Drawing.Imaging.BitmapData = Nothing
    ''' <summary>
    ''' Start of the locked pixel memory, taken from Scan0; set to Nothing again after unlocking.
    ''' </summary>
    Private pBase As IntPtr = Nothing
    Private pBase2 As IntPtr = Nothing
    Private m_NumPixelsPerRow As Integer
    ''' <summary>
    ''' Defaults to 0, so until it is set ConvertAlpha only keys pixels that match ColorToChange
    ''' exactly.
    ''' </summary>
    Private m_Softness As Integer
    Private m_ColorToChange As Color = Color.Red
    Private m_NewColor As Color = Color.Blue
    Private m_Alias As Boolean = False
    ''' <summary>
    ''' Four bytes in the memory order of Format32bppArgb pixels; the filters use only
    ''' Marshal.SizeOf of it (4) as the bytes per pixel.
    ''' </summary>
    Public Structure PixelData
        Public blue As Byte
        Public green As Byte
        Public red As Byte
        Public alpha As Byte
    End Structure

    Public Sub New(ByVal image As Bitmap)
        m_Image = image
    End Sub
    ''' <summary>
    ''' Disposes the bitmap passed to the constructor, so the caller's Bitmap is unusable
    ''' afterwards.
    ''' </summary>
    Public Sub Dispose()
        m_Image.Dispose()
    End Sub

    Public ReadOnly Property Image() As Bitmap
        Get
            Return m_Image
        End Get
    End Property

    ''' <summary>
    ''' Euclidean RGB distance below which ConvertAlpha makes pixels partly or fully transparent.
    ''' </summary>
    Public Property Softness() As Integer
        Get
            Return m_Softness
        End Get
        Set(ByVal value As Integer)
            m_Softness = value
        End Set
    End Property

    ''' <summary>
    ''' Read only by EdgeSmooth: when True, smoothed pixels get alpha 0 instead of half their
    ''' averaged alpha.
    ''' </summary>
    Public Property AntiAlias() As Boolean
        Get
            Return m_Alias
        End Get
        Set(ByVal value As Boolean)
            m_Alias = value
        End Set
    End Property

    ''' <summary>
    ''' Reference color for both ConvertAlpha (distance test) and ConvertColor (exact match); its
    ''' alpha is ignored.
    ''' </summary>
    Public Property ColorToChange() As Color
        Get
            Return m_ColorToChange
        End Get
        Set(ByVal value As Color)
            m_ColorToChange = value
        End Set
    End Property

    ''' <summary>
    ''' Only its R, G and B are written by ConvertColor; the target pixel keeps its own alpha.
    ''' </summary>
    Public Property NewColor() As Color
        Get
            Return m_NewColor
        End Get
        Set(ByVal value As Color)
            m_NewColor = value
        End Set
    End Property

    ''' <summary>
    ''' X carries the width and Y the height in pixels; the Single bounds are converted to Integer
    ''' on return.
    ''' </summary>
    Public ReadOnly Property PixelSize() As System.Drawing.Point
        Get
            With Me.Image.GetBounds(GraphicsUnit.Pixel)
                Return New System.Drawing.Point(.Width, .Height)
            End With
        End Get
    End Property
    ''' <summary>
    ''' Always writes BMP data, whatever extension the filename has.
    ''' </summary>
    Public Sub Save(ByVal filename As String)
        Me.Image.Save(filename, System.Drawing.Imaging.ImageFormat.Bmp)
    End Sub
    ''' <summary>
    ''' Locks the full image for read and write in 32bpp ARGB, so every filter can assume 4 bytes
    ''' per pixel in B, G, R, A order. GDI+ gives that format whatever the bitmap stores internally.
    ''' </summary>
    Public Sub LockBitmap()
        Dim rect As New Rectangle( _
            CInt(Me.Image.GetBounds(GraphicsUnit.Pixel).X), _
            CInt(Me.Image.GetBounds(GraphicsUnit.Pixel).Y), _
            CInt(Me.Image.GetBounds(GraphicsUnit.Pixel).Width), _
            CInt(Me.Image.GetBounds(GraphicsUnit.Pixel).Height))

        Me.m_width = rect.Width * System.Runtime.InteropServices.Marshal.SizeOf(GetType(PixelData))

        If m_width Mod 4 <> 0 Then
            m_width = 4 * (m_width / 4) + 1
        End If

        ' LockBits fails on a bitmap that is already locked, so each LockBitmap needs a matching
        ' UnLockBitmap before the next filter.
        Me.m_BitmapData = _
           Me.Image.LockBits(rect, ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
        Me.pBase = Me.m_BitmapData.Scan0


    End Sub
    ''' <summary>
    ''' Releasing the lock writes the edited bytes back into the bitmap; clearing the fields keeps a
    ''' stale pointer from being reused.
    ''' </summary>
    Public Sub UnLockBitmap()
        ' Unlock the data from system memory.
        Me.Image.UnlockBits(Me.m_BitmapData)
        Me.m_BitmapData = Nothing
        Me.pBase = Nothing
    End Sub

    ''' <summary>
    ''' Sets alpha from each pixel's RGB distance to ColorToChange. Pixels farther than Softness
    ''' stay opaque, or keep their current alpha when bAlreadyKeyed is True. Nearer pixels get a
    ''' linear ramp from 0 to 255. Example: Softness 100 and ColorToChange (255,0,0); a pixel
    ''' (215,30,0) differs by 40, 30 and 0, so its distance is 50 and its alpha becomes 0.5*255 =
    ''' 127.5, which rounds to 128.
    ''' </summary>
    Public Sub ConvertAlpha(Optional ByVal bAlreadyKeyed As Boolean = False)

        Dim cpbDecodedRed, cbpDecodedGreen, cbpDecodedBlue, bpDecodedAlpha As Integer
        Dim cpnBitMapPixels As Byte()
        Dim iFilterWidth As Integer
        Dim pbPixelSize As System.Drawing.Point
        Dim iStride As Integer
        Dim iOffset As Integer
        pbPixelSize = PixelSize

        iStride = Marshal.SizeOf(GetType(PixelData))

        iOffset = pbPixelSize.Y * iStride

        ReDim cpnBitMapPixels(0 To iOffset - 1)

        iFilterWidth = pbPixelSize.X

        LockBitmap()

        Dim pData As IntPtr = pBase

        ' Walks the locked buffer in Width chunks of Height*4 bytes; together they cover every
        ' pixel once.
        Do While iFilterWidth <> 0
            System.Runtime.InteropServices.Marshal.Copy(pData, cpnBitMapPixels, 0, iOffset)
            For i As Integer = 0 To iOffset - 1 Step 4


                Dim dDistance As Double

                ' The bytes are in blue, green, red, alpha order.
                If Me.ColorToChange.B > cpnBitMapPixels(i) Then
                    cbpDecodedBlue = Me.ColorToChange.B - cpnBitMapPixels(i)
                Else
                    cbpDecodedBlue = cpnBitMapPixels(i) - Me.ColorToChange.B
                End If

                If Me.ColorToChange.G > cpnBitMapPixels(i + 1) Then
                    cbpDecodedGreen = Me.ColorToChange.G - cpnBitMapPixels(i + 1)
                Else
                    cbpDecodedGreen = cpnBitMapPixels(i + 1) - Me.ColorToChange.G
                End If

                If Me.ColorToChange.R > cpnBitMapPixels(i + 2) Then
                    cpbDecodedRed = Me.ColorToChange.R - cpnBitMapPixels(i + 2)
                Else
                    cpbDecodedRed = cpnBitMapPixels(i + 2) - Me.ColorToChange.R
                End If


                ' The largest possible distance is sqrt(3)*255, about 441.7, so a Softness of 442
                ' or more puts every pixel on the ramp.
                dDistance = Math.Sqrt(cbpDecodedBlue * cbpDecodedBlue + cbpDecodedGreen * cbpDecodedGreen + cpbDecodedRed * cpbDecodedRed)

                If dDistance > m_Softness Then
                    ' Keeping the existing alpha lets a second keying pass add transparency
                    ' without making earlier keyed pixels opaque again.
                    If bAlreadyKeyed Then
                        bpDecodedAlpha = cpnBitMapPixels(i + 3)
                    Else
                        bpDecodedAlpha = 255
                    End If
                Else
                    ' With Softness 0 this branch is reached only by an exact match (distance 0),
                    ' which becomes fully transparent; the test also avoids dividing by zero.
                    If m_Softness = 0 Then
                        bpDecodedAlpha = 0
                    Else
                        bpDecodedAlpha = dDistance / m_Softness * 255
                    End If
                    If bpDecodedAlpha > 255 Then bpDecodedAlpha = 255
                End If

                cpnBitMapPixels(i + 3) = bpDecodedAlpha
            Next

            System.Runtime.InteropServices.Marshal.Copy(cpnBitMapPixels, 0, pData, iOffset)
            ' Moves the pointer past the bytes just written back so the next chunk starts where
            ' this one ended.
            pData = pData.ToInt64 + iOffset

            iFilterWidth -= 1

        Loop
        UnLockBitmap()
    End Sub


    ''' <summary>
    ''' Replaces the RGB of pixels that exactly match ColorToChange with NewColor and leaves alpha
    ''' alone. Example: with red to blue, (255,0,0,A) becomes (0,0,255,A), while (254,0,0) is
    ''' untouched.
    ''' </summary>
    Public Sub ConvertColor()
        Dim cpnBitMapPixels2 As Byte()
        Dim iFilterWidth As Integer
        Dim pbPixelSize As System.Drawing.Point
        Dim iStride As Integer
        Dim iOffset As Integer
        pbPixelSize = PixelSize

        iStride = Marshal.SizeOf(GetType(PixelData))


        iOffset = pbPixelSize.Y * iStride
        ReDim cpnBitMapPixels2(0 To iOffset - 1)
        iFilterWidth = pbPixelSize.X
        LockBitmap()
        Dim pData As IntPtr = pBase
        Dim blnChanged As Boolean
        Do While iFilterWidth <> 0
            System.Runtime.InteropServices.Marshal.Copy(pData, cpnBitMapPixels2, 0, iOffset)
            For i As Integer = 0 To iOffset - 1 Step 4
                blnChanged = False
                If (Me.ColorToChange.B = cpnBitMapPixels2(i) AndAlso Me.ColorToChange.G = cpnBitMapPixels2(i + 1) AndAlso Me.ColorToChange.R = cpnBitMapPixels2(i + 2)) Then
                    blnChanged = True
                End If

                If blnChanged Then
                    cpnBitMapPixels2(i) = Me.NewColor.B
                    cpnBitMapPixels2(i + 1) = Me.NewColor.G
                    cpnBitMapPixels2(i + 2) = Me.NewColor.R
                End If
            Next

            System.Runtime.InteropServices.Marshal.Copy(cpnBitMapPixels2, 0, pData, iOffset)
            pData = pData.ToInt64 + iOffset

            iFilterWidth -= 1

        Loop

        UnLockBitmap()
    End Sub

    ''' <summary>
    ''' Replaces each pixel's RGB with a weighted luminance and keeps alpha. Example: R200 G100 B50
    ''' gives 59.8+58.7+5.7 = 124.2, stored as 124 in all three channels. The weights sum to 1, so
    ''' the result never exceeds 255.
    ''' </summary>
    Public Sub MakeGrey()

        Dim cpbRed, cbpGreen, cbpBlue As Short
        Dim cpnBitMapPixels As Byte()
        Dim iFilterWidth As Integer
        Dim pbPixelSize As System.Drawing.Point
        Dim iStride As Integer
        Dim iOffset As Integer
        pbPixelSize = PixelSize

        iStride = Marshal.SizeOf(GetType(PixelData))


        iOffset = pbPixelSize.Y * iStride
        ReDim cpnBitMapPixels(0 To iOffset - 1)
        LockBitmap()
        Dim bIntensity As Byte
        Dim pData As IntPtr = pBase
        iFilterWidth = pbPixelSize.X
        Do While iFilterWidth <> 0
            System.Runtime.InteropServices.Marshal.Copy(pData, cpnBitMapPixels, 0, iOffset)
            For i As Integer = 0 To iOffset - 1 Step 4

                cbpBlue = cpnBitMapPixels(i)
                cbpGreen = cpnBitMapPixels(i + 1)
                cpbRed = cpnBitMapPixels(i + 2)

                'grey value
                bIntensity = 0.299 * cpbRed + 0.587 * cbpGreen + 0.114 * cbpBlue

                'Copy new value to array
                cpnBitMapPixels(i) = bIntensity
                cpnBitMapPixels(i + 1) = bIntensity
                cpnBitMapPixels(i + 2) = bIntensity

            Next

            System.Runtime.InteropServices.Marshal.Copy(cpnBitMapPixels, 0, pData, iOffset)
            pData = pData.ToInt64 + iOffset

            iFilterWidth -= 1

        Loop
        UnLockBitmap()
    End Sub

    ''' <summary>
    ''' Softens only partly transparent pixels (alpha 1 to 254) by averaging each channel with the
    ''' pixels on either side within the current chunk. Neighbours come from the array as it is
    ''' being edited, so a left neighbour may already be smoothed. Example: alphas 255, 128 and 0
    ''' average to 127.67; without AntiAlias this is halved to 63.83 and stored as 64.
    ''' </summary>
    Public Sub EdgeSmooth()

        Dim cpbRed, cbpGreen, cpbAlpha, cbpBlue As Integer
        Dim pixelColor As Color
        Dim cpnBitMapPixels3 As Byte()
        Dim iFilterWidth As Integer
        Dim pbPixelSize As System.Drawing.Point
        Dim iStride As Integer
        Dim iOffset As Integer
        Dim aryAntiAlias As ArrayList

        pbPixelSize = PixelSize

        iStride = Marshal.SizeOf(GetType(PixelData))


        iOffset = pbPixelSize.Y * iStride
        ReDim cpnBitMapPixels3(0 To iOffset - 1)

        iFilterWidth = pbPixelSize.X
        LockBitmap()

        Dim pData As IntPtr = pBase
        aryAntiAlias = New ArrayList
        Do While iFilterWidth <> 0

            System.Runtime.InteropServices.Marshal.Copy(pData, cpnBitMapPixels3, 0, iOffset)
            For i As Integer = 0 To iOffset - 1 Step 4
                ' Opaque and fully transparent pixels are skipped, so only the edges left by
                ' ConvertAlpha change.
                If cpnBitMapPixels3(i + 3) < 255 And cpnBitMapPixels3(i + 3) <> 0 Then
                    ' Add the pixel to the left
                    aryAntiAlias.Clear()
                    ' The i > 3 and i < iOffset - 4 guards keep the neighbour reads inside the
                    ' array. At a chunk end only two pixels are averaged, so Count is 2 or 3.
                    ' FromArgb takes alpha, red, green, blue, hence the reversed byte offsets.
                    If i > 3 Then aryAntiAlias.Add(System.Drawing.Color.FromArgb((cpnBitMapPixels3(i - 1)), (cpnBitMapPixels3(i - 2)), (cpnBitMapPixels3(i - 3)), (cpnBitMapPixels3(i - 4))))
                    ' Add the pixel currently being changed 
                    aryAntiAlias.Add(System.Drawing.Color.FromArgb((cpnBitMapPixels3(i + 3)), (cpnBitMapPixels3(i + 2)), (cpnBitMapPixels3(i + 1)), (cpnBitMapPixels3(i + 0))))
                    ' Add the pixel to the right
                    If i < (iOffset - 4) Then aryAntiAlias.Add(System.Drawing.Color.FromArgb((cpnBitMapPixels3(i + 7)), (cpnBitMapPixels3(i + 6)), (cpnBitMapPixels3(i + 5)), (cpnBitMapPixels3(i + 4))))

                    ' Average the values
                    cpbAlpha = 0
                    cpbRed = 0
                    cbpGreen = 0
                    cbpBlue = 0
                    For Each inClr As Color In aryAntiAlias
                        pixelColor = inClr
                        cpbAlpha += pixelColor.A
                        cpbRed += pixelColor.R
                        cbpGreen += pixelColor.G
                        cbpBlue += pixelColor.B
                    Next
                    ' Integer divided by Count with / gives a Double, which is rounded when stored
                    ' in the Byte.
                    cpnBitMapPixels3(i) = (cbpBlue / aryAntiAlias.Count)
                    cpnBitMapPixels3(i + 1) = (cbpGreen / aryAntiAlias.Count)
                    cpnBitMapPixels3(i + 2) = (cpbRed / aryAntiAlias.Count)
                    If m_Alias Then
                        cpnBitMapPixels3(i + 3) = 0
                    Else
                        cpnBitMapPixels3(i + 3) = (cpbAlpha / aryAntiAlias.Count / 2)
                    End If
                End If


            Next

            System.Runtime.InteropServices.Marshal.Copy(cpnBitMapPixels3, 0, pData, iOffset)
            pData = pData.ToInt64 + iOffset

            iFilterWidth -= 1

        Loop
        UnLockBitmap()
    End Sub

    ''' <summary>
    ''' Replaces each pixel's RGB with the plain average of its three channels and keeps alpha. It
    ''' locks the image itself rather than through LockBitmap, but stores the data in m_BitmapData
    ''' so UnLockBitmap can release it.
    ''' </summary>
    Public Sub EdgeDetect()

        Dim iColor As Byte
        Dim cpnBitMapPixels As Byte()
        Dim cpnBitMapPixels2 As Byte()
        Dim iFilterWidth As Integer
        Dim pbPixelSize As System.Drawing.Point
        Dim iStride As Integer
        Dim iOffset As Integer

        pbPixelSize = PixelSize

        iStride = Marshal.SizeOf(GetType(PixelData))
        iOffset = pbPixelSize.Y * iStride
        ReDim cpnBitMapPixels(0 To iOffset - 1)
        ReDim cpnBitMapPixels2(0 To iOffset - 1)

        Dim rect As New Rectangle( _
           CInt(Me.Image.GetBounds(GraphicsUnit.Pixel).X), _
           CInt(Me.Image.GetBounds(GraphicsUnit.Pixel).Y), _
           CInt(Me.Image.GetBounds(GraphicsUnit.Pixel).Width), _
           CInt(Me.Image.GetBounds(GraphicsUnit.Pixel).Height))

        Me.m_width = rect.Width * System.Runtime.InteropServices.Marshal.SizeOf(GetType(PixelData))

        If m_width Mod 4 <> 0 Then
            m_width = 4 * (m_width / 4) + 1
        End If
        Dim bmp2 As Bitmap = DirectCast(Image.Clone(), Bitmap)
        Me.m_BitmapData = _
           Me.Image.LockBits(rect, ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
        Me.m_BitmapData2 = _
           bmp2.LockBits(rect, ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
        Me.pBase = Me.m_BitmapData.Scan0
        Me.pBase2 = Me.m_BitmapData2.Scan0
        iFilterWidth = pbPixelSize.X
        Dim pData As IntPtr = pBase
        Dim pData2 As IntPtr = pBase2
        Do While iFilterWidth <> 0

            System.Runtime.InteropServices.Marshal.Copy(pData, cpnBitMapPixels, 0, iOffset)
            System.Runtime.InteropServices.Marshal.Copy(pData2, cpnBitMapPixels2, 0, iOffset)
            For i As Integer = 0 To iOffset - 1 Step 4
                ' CShort widens before adding, so sums up to 765 fit; \ truncates, e.g.
                ' (10+20+31)\3 = 20.
                iColor = (CShort(cpnBitMapPixels(i)) + cpnBitMapPixels(i + 1) + cpnBitMapPixels(i + 2)) \ 3
                cpnBitMapPixels(i) = iColor
                cpnBitMapPixels(i + 1) = iColor
                cpnBitMapPixels(i + 2) = iColor

            Next

            System.Runtime.InteropServices.Marshal.Copy(cpnBitMapPixels, 0, pData, iOffset)
            System.Runtime.InteropServices.Marshal.Copy(cpnBitMapPixels2, 0, pData2, iOffset)
            pData = pData.ToInt64 + iOffset
            pData2 = pData2.ToInt64 + iOffset
            iFilterWidth -= 1

        Loop
        UnLockBitmap()

    End Sub


End Class
