''' <summary>
''' Tests of the still image store form (frm_mainTc), created as the hub creates it.
''' </summary>
Public Class SisTests
    ''' <summary>
    ''' Tests frm_mainTc and ColorConverter from outside by reaching their private fields,
    ''' properties and methods through reflection. Small bitmaps (a red and blue split, seeded
    ''' noise) are placed in the form's BackGround and master fields. The tests then drive its
    ''' checkboxes, number boxes and private methods, and check the resulting size, key colours,
    ''' alpha and palette. The Friend helpers and bitmap builders are also used by SisProgramTests.
    ''' </summary>
    Private Const Hidden As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' A field is looked up first, so a field wins over a property of the same name.
    ''' </summary>
    Friend Shared Function Member(form As Object, name As String) As Object
        Dim field As FieldInfo = form.GetType().GetField(name, Hidden)
        If field IsNot Nothing Then Return field.GetValue(form)
        Return form.GetType().GetProperty(name, Hidden).GetValue(form)
    End Function

    ''' <summary>
    ''' The method is found on frm_mainTc whatever object is passed. Invoke writes ByRef results
    ''' back into args, which is how the Compress444 test reads its outputs.
    ''' </summary>
    Private Shared Function CallPrivate(form As Object, name As String, ParamArray args() As Object) As Object
        Return GetType(c25compress.frm_mainTc).GetMethod(name, Hidden).Invoke(form, args)
    End Function

    Friend Shared Sub SetField(form As Object, name As String, value As Object)
        GetType(c25compress.frm_mainTc).GetField(name, Hidden).SetValue(form, value)
    End Sub

    ''' <summary>
    ''' Both fields get the same Bitmap instance, not two copies.
    ''' </summary>
    Private Shared Sub SetImage(form As Object, image As Bitmap)
        SetField(form, "BackGround", image)
        SetField(form, "master", image)
    End Sub

    ''' <summary>
    ''' GetField with no flags finds only public instance fields. The boxed entry is read as it is,
    ''' so each read sees the stored values.
    ''' </summary>
    Private Shared Function Field(entry As Object, name As String) As Integer
        Return CInt(entry.GetType().GetField(name).GetValue(entry))
    End Function

    ' 16 by 4: the left half red, the right half blue.
    Friend Shared Function RedAndBlue() As Bitmap
        Dim image As New Bitmap(16, 4)
        For y As Integer = 0 To 3
            For x As Integer = 0 To 15
                image.SetPixel(x, y, If(x < 8, Color.Red, Color.Blue))
            Next
        Next
        Return image
    End Function

    ' Noise has no repeated pairs, so a 480 by 320 test card needs 307200 bytes, over the budget.
    Friend Shared Function Noise(width As Integer, height As Integer) As Bitmap
        ' The fixed seed gives the same pixels on every run, so the number of fitting passes in
        ' the autofit test stays repeatable.
        Dim random As New Random(1)
        Dim image As New Bitmap(width, height)
        For y As Integer = 0 To height - 1
            For x As Integer = 0 To width - 1
                image.SetPixel(x, y, Color.FromArgb(random.Next(256), random.Next(256), random.Next(256)))
            Next
        Next
        Return image
    End Function

    <Fact>
    Public Sub AutofitShrinksATestCardUntilItFitsAndKeepsItsAspect()
        Using form As New c25compress.frm_mainTc()
            SetImage(form, Noise(480, 320))

            ' The first call is made by the While test itself, so passes counts calls. Two calls
            ' are expected before testcard_convert_422 reports that the image fits.
            Dim passes As Integer = 1
            While Not CBool(CallPrivate(form, "testcard_convert_422"))
                passes += 1
            End While

            Dim fitted As Image = CType(Member(form, "BackGround"), Image)
            Assert.Equal(2, passes)
            Assert.Equal(0, fitted.Width Mod 4)
            ' 432 by 288 keeps 480 by 320's 3 to 2 aspect (both scaled by 0.9), and 432 is 108
            ' times 4.
            Assert.Equal(432, fitted.Width)
            Assert.Equal(288, fitted.Height)
            Assert.Equal("288", CType(Member(form, "txtscaleheight_value"), Label).Text)
        End Using
    End Sub

    <Fact>
    Public Sub LogoShrinkKeepsAPortraitAspect()
        Using form As New c25compress.frm_mainTc()
            SetImage(form, New Bitmap(40, 80))
            CType(Member(form, "numlogoscale"), NumericUpDown).Value = 50

            ' A scale of 50 halves 40 by 80 to 20 by 40, so height stays twice the width.
            Assert.Equal(New Size(20, 40), CType(Member(form, "BackGround"), Image).Size)
        End Using
    End Sub

    <Fact>
    Public Sub ALeftClickKeepsTheSecondKeyColour()
        Using form As New c25compress.frm_mainTc()
            SetImage(form, RedAndBlue())
            CType(Member(form, "chkkeyer"), CheckBox).Checked = True
            Dim picture As Control = CType(Member(form, "PictureBox"), Control)
            Dim press As MethodInfo = GetType(Control).GetMethod("OnMouseDown", Hidden)
            ' x 12 lies in the blue half and x 2 in the red half. The test expects the right click
            ' to set KeyColor2 and the left click to set KeyColor.
            press.Invoke(picture, {New MouseEventArgs(MouseButtons.Right, 1, 12, 0, 0)})
            press.Invoke(picture, {New MouseEventArgs(MouseButtons.Left, 1, 2, 0, 0)})

            Assert.Equal(Color.Red.ToArgb(), CType(Member(form, "KeyColor"), Color).ToArgb())
            Assert.Equal(Color.Blue.ToArgb(), CType(Member(form, "KeyColor2"), Color).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub AKeyColourNotPickedKeysNothing()
        Using form As New c25compress.frm_mainTc()
            Dim image As Bitmap = RedAndBlue()
            Graphics.FromImage(image).FillRectangle(Brushes.Black, 8, 0, 8, 4)
            SetImage(form, image)
            ' Only KeyColor is set. Black sits where blue was, so the test expects the untouched
            ' second key colour to leave the right half opaque.
            SetField(form, "KeyColor", Color.Red)
            CType(Member(form, "chkkeyer"), CheckBox).Checked = True
            form.ProcessLogo(Nothing, EventArgs.Empty)

            Dim preview As Bitmap = CType(CType(Member(form, "PictureBox"), PictureBox).Image, Bitmap)
            Assert.Equal(0, CInt(preview.GetPixel(2, 0).A))
            Assert.Equal(255, CInt(preview.GetPixel(12, 0).A))
        End Using
    End Sub

    <Fact>
    Public Sub TheEdgeFilterKeepsTheColourOfPartlyKeyedPixels()
        Using form As New c25compress.frm_mainTc()
            Dim image As New Bitmap(8, 2)
            Graphics.FromImage(image).Clear(Color.FromArgb(0, 0, 205))
            SetImage(form, image)
            SetField(form, "KeyColor", Color.Blue)
            CType(Member(form, "NumericUpDown1"), NumericUpDown).Value = 100
            CType(Member(form, "chkkeyer"), CheckBox).Checked = True
            ' Checking the edge filter rebuilds the preview. Each pixel is 50 from the key, so half
            ' transparent, and its neighbours are alike.
            CType(Member(form, "chkenhance"), CheckBox).Checked = True

            Dim pixel As Color = CType(CType(Member(form, "PictureBox"), PictureBox).Image, Bitmap).GetPixel(3, 0)
            Assert.Equal(0, CInt(pixel.R))
            Assert.Equal(0, CInt(pixel.G))
            ' Every pixel is alike, so averaging a pixel with its neighbours leaves blue at 205,
            ' inside the range.
            Assert.InRange(CInt(pixel.B), 200, 210)
            Assert.InRange(CInt(pixel.A), 1, 254)
        End Using
    End Sub

    <Fact>
    Public Sub EdgeDetectTurnsEachPixelToTheMeanOfItsColours()
        Dim image As New Bitmap(3, 1)
        image.SetPixel(0, 0, Color.FromArgb(30, 60, 90))
        image.SetPixel(1, 0, Color.FromArgb(255, 0, 0))
        image.SetPixel(2, 0, Color.FromArgb(0, 0, 3))
        ' EdgeDetect works on the bitmap in place, so the same image is read back below. Integer
        ' division by 3 gives 180 / 3 = 60, 255 / 3 = 85 and 3 / 3 = 1.
        Call New c25compress.ColorConverter(image).EdgeDetect()

        Assert.Equal(Color.FromArgb(60, 60, 60).ToArgb(), image.GetPixel(0, 0).ToArgb())
        Assert.Equal(Color.FromArgb(85, 85, 85).ToArgb(), image.GetPixel(1, 0).ToArgb())
        Assert.Equal(Color.FromArgb(1, 1, 1).ToArgb(), image.GetPixel(2, 0).ToArgb())
    End Sub

    <Fact>
    Public Sub KeyedLogoCompressesToAPaletteOfRunsPerField()
        Using form As New c25compress.frm_mainTc()
            SetImage(form, RedAndBlue())
            SetField(form, "KeyColor", Color.Blue)
            CType(Member(form, "chkkeyer"), CheckBox).Checked = True
            CType(Member(form, "chkenhance"), CheckBox).Checked = True
            form.ProcessLogo(Nothing, EventArgs.Empty)

            ' Both slots start empty and are filled through ByRef by Compress444: the palette into
            ' args(0) and the run indices into args(1).
            Dim args() As Object = {Nothing, Nothing}
            Assert.True(CBool(CallPrivate(form, "Compress444", args)))

            ' Each field is two rows of 8 red then 8 blue, the blue keyed out.
            Dim palette As Array = CType(args(0), Array)
            ' Each row gives a red run then a blue run, and two rows per field give 0 1 0 1 for
            ' each of the two fields. An oe_point of 4 matches the four indices of the first
            ' field.
            Assert.Equal(New Integer() {0, 1, 0, 1, 0, 1, 0, 1}, CType(args(1), Integer()))
            Assert.Equal(4, form.oe_point)
            Assert.Equal(3, palette.Length)
            Assert.Equal(8, Field(palette.GetValue(0), "yuvlength"))
            Assert.Equal(255, Field(palette.GetValue(0), "A"))
            Assert.Equal(80, Field(palette.GetValue(0), "y"))
            Assert.Equal(8, Field(palette.GetValue(1), "yuvlength"))
            ' The second entry holds the keyed-out blue runs, so its alpha is 0 while the red
            ' entry's is 255.
            Assert.Equal(0, Field(palette.GetValue(1), "A"))
        End Using
    End Sub
End Class
