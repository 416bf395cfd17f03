' Converts a loaded bitmap into either a 4:2:2 test card or a palette-compressed logo and streams
' the bytes to the unit in cur_scaler. The test-card path runs testcard_convert_422, which pairs
' pixels, collapses runs and shrinks the image until its size estimate fits, then
' Image_SendCompressed422, which frames each line with blanking, SAV and EAV bytes. The logo path
' runs ProcessLogo, Compress444 and logo_SendCompressed422. Every send resets segment and
' databuffer, then passes bytes through Image_StreamSaveandTX, which can append them to a file, to
' Image_ProtocolTransmit, which sends one numbered 32-byte packet whenever enough bytes are
' queued.
Imports CommonLib
Imports CommonLib.clsGlobal
Imports System.IO.Ports
Imports System.IO
''' <summary>
''' Most methods exchange data through fields rather than arguments: IMAGE444bytes and oe_point link
''' ProcessLogo, Compress444 and logo_SendCompressed422; IMAGE422bytes links testcard_convert_422 to
''' the test-card send; and databuffer, segment and testcard carry the packet state from one
''' transmit call to the next, so the call order in mnu_program_Click matters.
''' </summary>
Public Class frm_mainTc

#Region "variables and structures"
    ''' <summary>
    ''' The unit that receives every packet. combScaler_list_SelectedIndexChanged replaces it when a
    ''' listed name is chosen, and Image_ProtocolTransmit treats its sis_back flag becoming True as
    ''' the acknowledgement of a packet.
    ''' </summary>
    Public cur_scaler As New Scaler
    Private Const C_BLANKING As Integer = 100
    ''' <summary>
    ''' Copied into CCIR_PARAMETER.i_hpos before the test-card header is built, so it is sent in the
    ''' header and also becomes the byte ((64 - 4) / 2) - 1 = 29 that precedes &amp;HFF at the start
    ''' of every line Image_SendCompressed422 emits.
    ''' </summary>
    Private Const C_HPOS As Integer = 64
    ''' <summary>
    ''' Image_SendCompressed422 loops idx_line from -1 to C_VPOS - 1, so 10 produces 11 blanking
    ''' lines before the first image row.
    ''' </summary>
    Private Const C_VPOS As Integer = 10
    ''' <summary>
    ''' Upper limit of numlogonumber, whose value becomes the slot byte in every logo packet.
    ''' </summary>
    Private Const cMAXLOGOS As Integer = 13
    Private Const cMAXTESTCARDS As Integer = 10
    ''' <summary>
    ''' The four bytes of one SAV or EAV marker. Image_SendCompressed422 sets the first three to
    ''' &amp;HFF, 0, 0 once and rewrites only I_FORTHWORD before each marker it sends.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Pack:=1)> _
    Public Structure CCIR656_SAV_EAV_HEADER
        Dim I_FIRSTWORD As Integer
        Dim I_SECONDWORD As Integer
        Dim I_THIRDWORD As Integer
        Dim I_FORTHWORD As Integer
    End Structure
    Private CCIR_SAVEAV As CCIR656_SAV_EAV_HEADER

    ''' <summary>
    ''' Geometry shared by the header and line builders. l_Hwidth, l_Vheight, i_hpos and i_vpos are
    ''' each written as two bytes, low byte first, so a value of 65536 or more would not fit in the
    ''' bytes written.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Pack:=1)> _
    Public Structure CCIR656_INFO
        Dim l_htotal As Long   ' length of a scanline
        Dim l_Hwidth As Long           ' horizontal width
        Dim l_Vheight As Long           ' vertical length
        Dim i_hpos As Long
        Dim i_vpos As Long
    End Structure
    Private CCIR_PARAMETER As CCIR656_INFO

    ''' <summary>
    ''' One palette entry for the run-length coders: a colour together with yuvlength, the run
    ''' length, which is part of the entry's identity, so the same colour in runs of 3 and of 4
    ''' takes two entries. y, U, V and A are used by Compress444, Ya, Uab, Yb and Vab by
    ''' Compress422, and yuvFrequency counts how many later runs matched an existing entry.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Pack:=1)> _
    Public Structure YUVHIST
        Dim y As Integer
        Dim U As Integer
        Dim V As Integer
        Dim A As Integer
        Dim yuvlength As Integer
        Dim yuvFrequency As Integer

        Dim Ya As Integer
        Dim Uab As Integer
        Dim Yb As Integer
        Dim Vab As Integer
    End Structure
    ''' <summary>
    ''' One image element. CSY, CSU, CSV and CSA hold one 4:4:4 pixel on the logo path; CSYa, CSUab,
    ''' CSYb and CSVab hold a horizontal pixel pair with shared chroma on the test-card path, or a
    ''' run marker when CSYa is 255 and CSYb and CSVab are 0.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Pack:=1)> _
    Public Structure VINECOLORSPACE
        Dim CSY As Integer
        Dim CSU As Integer
        Dim CSV As Integer
        Dim CSA As Integer

        Dim CSYa As Integer
        Dim CSUab As Integer
        Dim CSYb As Integer
        Dim CSVab As Integer
    End Structure
    ''' <summary>
    ''' Working image every conversion reads. OpenImage, the logo scale control and the test-card
    ''' shrink step each assign a new image to it.
    ''' </summary>
    Private BackGround As New Bitmap(1, 1)
    ''' <summary>
    ''' Image as loaded, after width trimming. numlogoscale_ValueChanged always rescales from it,
    ''' and every percentage box divides BackGround's width by its width.
    ''' </summary>
    Private master As New Bitmap(1, 1)
    Private pointX, pointY As Integer
    ''' <summary>
    ''' Transmit queue shared by all Image_ProtocolTransmit calls. Bytes wait here until 32 are
    ''' available, and each send routine clears it before starting a transfer.
    ''' </summary>
    Private databuffer As New ArrayList
    ''' <summary>
    ''' Packet sequence number written low byte first into every packet. It advances only after an
    ''' acknowledged packet and is reset to 0 at the start of each transfer.
    ''' </summary>
    Private segment As Long = 0
    ''' <summary>
    ''' Slot number copied into the fifth byte of every packet; testcard_program and logo_program
    ''' set it from their numeric controls before sending.
    ''' </summary>
    Private testcard As Integer = 0

    ''' <summary>
    ''' Filled by ProcessLogo with the field 1 entries, one all-255 divider entry and the field 2
    ''' entries; Compress444 reads it and finds the field boundary through the divider.
    ''' </summary>
    Dim IMAGE444bytes() As VINECOLORSPACE
    ''' <summary>
    ''' Filled by testcard_convert_422 with one entry per horizontal pixel pair in row order, then
    ''' passed to Image_SendCompressed422.
    ''' </summary>
    Dim IMAGE422bytes() As VINECOLORSPACE
    ''' <summary>
    ''' Compress444 fails once a newly stored palette index exceeds this, so indexes 0 to 512, that
    ''' is 513 entries, are accepted.
    ''' </summary>
    Const cMAXCOLORSAMPLES As Integer = 512
    ''' <summary>
    ''' Compress444 fails when the index list grows past this count; convert_logo_Click also sizes
    ''' its parse table by it.
    ''' </summary>
    Const cMAXIMAGESAMPLES As Integer = 32768

    ''' <summary>
    ''' True while InitializeComponent runs, so handlers fired by the designer's property
    ''' assignments do not rebuild previews or rescale images before the form is fully built.
    ''' </summary>
    Private b_initilizing As Boolean = True
    ''' <summary>
    ''' Colours picked by left and right clicks on the image. Color.Empty means no key, and
    ''' ProcessLogo skips an empty key.
    ''' </summary>
    Private KeyColor As Color
    Private KeyColor2 As Color
    ''' <summary>
    ''' Set by the abort button and polled by testcard_convert_422 between DoEvents calls;
    ''' testcard_program clears it after reading it.
    ''' </summary>
    Private babort As Boolean = False
#End Region
    ''' <summary>
    ''' Index in the compressed list where the second field begins. Compress444 sets it on meeting
    ''' the divider entry, and logo_program and logo_SendCompressed422 read it to split the list.
    ''' </summary>
    Public oe_point As Integer
    Dim bimage_mode As Boolean = True
    ''' <summary>
    ''' Raising b_initilizing around InitializeComponent mutes the CheckedChanged, ValueChanged and
    ''' load handlers that the designer's property assignments would otherwise trigger.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        b_initilizing = True

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        b_initilizing = False
        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Fills combScaler_list with each distinct display name from Tested_S_List whose unit reports
    ''' at least one test-card or logo slot, so units without slots never appear and a name shared
    ''' by two units is listed once.
    ''' </summary>
    Private Sub frm_main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'check for the availiable SCALER list and add to combo list
        'If new scaler is detected, add to the combo list
        Dim i_idx As Integer
        For i_idx = 0 To Tested_S_List.Count - 1
            If combScaler_list.Items.Contains(Tested_S_List(i_idx).scaler_display) = False Then
                If Tested_S_List(i_idx).TC_numbers > 0 Or Tested_S_List(i_idx).logo_numbers > 0 Then
                    combScaler_list.Items.Add(Tested_S_List(i_idx).scaler_display)
                End If
            End If
            ' Selecting a name makes the listed unit of that name cur_scaler.
            If combScaler_list.Items.Count > 0 Then
                ' This runs on every pass of the loop, but only the first assignment changes the
                ' selected index; later passes select the same item again and raise no selection
                ' event.
                combScaler_list.SelectedItem = combScaler_list.Items(0)
                ' Reads cur_scaler after the selection event has replaced it, so the title names
                ' the unit just chosen.
                Me.Text = "Still Image Store: " & cur_scaler.scaler_display
                cur_scaler.cur_statue = UART_STATE.TESTCARD
            Else
                Me.Text = "Still Image Store"
            End If
        Next
        ' In demo mode the logo tab keeps its designer state and both slot controls keep their
        ' designer maxima.
        If bDemo = True Then
            ' Demo names have no Tested_S_List entry. Selecting one leaves cur_scaler unchanged.
            combScaler_list.Items.Add("Scaler 1")
            combScaler_list.Items.Add("Scaler 2")
        Else
            logo_enable(True)
            numtcnumber.Maximum = 13
            numlogonumber.Maximum = cMAXLOGOS
        End If
    End Sub

    ''' <summary>
    ''' Returns True whenever the dialog closes with OK, even if no file name came back, in which
    ''' case callers refresh their displays from the BackGround already loaded.
    ''' </summary>
    Private Function OpenImage() As Boolean
        OpenFileDialog.Filter = "All files (*.*)|*.*|GIF (*.GIF)|*.GIF|JPEG (*.JPG)|*.JPG|BMP (*.bmp)|*.bmp"
        If OpenFileDialog.ShowDialog() = DialogResult.OK Then
            Dim filename As String = OpenFileDialog.FileName
            If filename <> "" Then
                BackGround = New Bitmap(filename)
                ' Width is cut to a multiple of 4 so every row splits into whole pixel pairs and
                ' line lengths stay even. GetThumbnailImage rescales the whole picture to the new
                ' width rather than cropping it, e.g. 803 wide becomes 800 wide at the same
                ' height.
                If (BackGround.Width Mod 4) <> 0 Then
                    Dim iWidth As Integer = BackGround.Width - (BackGround.Width Mod 4)
                    Dim myImage As Image = BackGround.GetThumbnailImage(iWidth, BackGround.Height, Nothing, Nothing)
                    BackGround = myImage
                    master = myImage
                End If
                ' From here master and BackGround refer to the same image object until one of them
                ' is reassigned.
                master = BackGround
            End If

            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Acts only while the keyer is on. The bounds test compares control coordinates with the
    ''' bitmap size, so clicks in the PictureBox area outside the image are ignored instead of
    ''' reaching GetPixel.
    ''' </summary>
    Private Sub PictureBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox.MouseDown
        If chkkeyer.Checked = True Then
            If e.X < BackGround.Width And e.Y < BackGround.Height Then
                pointX = e.X
                pointY = e.Y

                ' A right click sets the second key, which ProcessLogo applies to the output of
                ' the first key.
                If e.Button = MouseButtons.Right Then
                    pointX = e.X
                    pointY = e.Y
                    KeyColor2 = BackGround.GetPixel(pointX, pointY)
                    PicKeyColor2.BackColor = Color.FromArgb(KeyColor2.R, KeyColor2.G, KeyColor2.B)
                    Label2.Text = "Selected : Pixel =" & e.X & "," & e.Y & "   Key 2 color selected = " & KeyColor2.R & "," & KeyColor2.G & "," & KeyColor2.B
                    ProcessLogo(sender, e)

                ElseIf e.Button = MouseButtons.Left Then
                    pointX = e.X
                    pointY = e.Y
                    KeyColor = BackGround.GetPixel(pointX, pointY)
                    ' With chkBackground on, the preview backdrop is the RGB inverse of the key
                    ' colour, e.g. a key of (0, 255, 0) gives a backdrop of (255, 0, 255).
                    If chkBackground.Checked Then
                        PictureBox.BackColor = Color.FromArgb(255 - KeyColor.R, 255 - KeyColor.G, 255 - KeyColor.B)
                    Else
                        PictureBox.BackColor = Color.Transparent
                    End If
                    ' FromArgb with three values drops the picked pixel's alpha, so the swatch is
                    ' always opaque.
                    PicKeyColor.BackColor = Color.FromArgb(KeyColor.R, KeyColor.G, KeyColor.B)
                    Label2.Text = "Selected : Pixel =" & e.X & "," & e.Y & "   Key color selected = " & KeyColor.R & "," & KeyColor.G & "," & KeyColor.B
                    ProcessLogo(sender, e)
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the logo preview and, in the same pass, refills IMAGE444bytes from the current
    ''' BackGround and key settings, which is the data Compress444 encodes; mnu_program_Click calls
    ''' it immediately before logo_program.
    ''' </summary>
    Public Sub ProcessLogo(ByVal sender As Object, ByVal e As System.EventArgs) Handles bttn_preview.Click

#Region "local variables"
        Dim x, y, u, v, yel As Integer
        Dim ax, ay, r, g, b As Integer
        Dim field1_colors(), field2_colors() As Color
#End Region
        Label2.Text = "Creating preview"
        ' Drawing into a new 32bpp ARGB bitmap gives the keyer an alpha channel to write and
        ' leaves BackGround unchanged.
        Dim destinationPic As New Bitmap(BackGround.Width, BackGround.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim g1 As Graphics = Graphics.FromImage(destinationPic)
        g1.DrawImage(BackGround, 0, 0, destinationPic.Width, destinationPic.Height)
        If chkkeyer.Checked = True Then
            ' Each key runs only when set. The second key works on the output of the first, and
            ' ConvertAlpha receives False for the first key and True for the second.
            If Not KeyColor.IsEmpty Then
                Dim clsCConvert As New ColorConverter(destinationPic)
                If chkunalias.Checked Then
                    clsCConvert.AntiAlias = True
                Else
                    clsCConvert.AntiAlias = False
                End If
                clsCConvert.ColorToChange = KeyColor
                clsCConvert.Softness = NumericUpDown1.Value
                clsCConvert.ConvertAlpha(False)
                destinationPic = clsCConvert.Image
                If chkenhance.Checked = True Then
                    EnhancedProcess(destinationPic)
                End If
            End If
            If Not KeyColor2.IsEmpty Then
                Dim clsCConvert As New ColorConverter(destinationPic)
                If chkunalias.Checked Then
                    clsCConvert.AntiAlias = True
                Else
                    clsCConvert.AntiAlias = False
                End If
                clsCConvert.ColorToChange = KeyColor2
                clsCConvert.Softness = NumericUpDown1.Value
                clsCConvert.ConvertAlpha(True)
                destinationPic = clsCConvert.Image
                If chkenhance.Checked = True Then
                    EnhancedProcess(destinationPic)
                End If
            End If
        Else
            ' Without keying the preview and the encoded data use BackGround itself, so every
            ' alpha value comes from the loaded file.
            destinationPic = BackGround
        End If

        ' Splits the picture into two fields: rows 0, 2, 4 and so on go to field1_colors and rows
        ' 1, 3, 5 and so on to field2_colors, each stored row after row.
        ax = 0
        ReDim field1_colors(((destinationPic.Width * destinationPic.Height) / 2))
        ReDim field2_colors(((destinationPic.Width * destinationPic.Height) / 2))
        For y = 0 To destinationPic.Height - 2 Step 2
            ' DoEvents keeps the window responsive through the slow GetPixel loops, but it also
            ' lets other handlers run in the middle of this one.
            System.Windows.Forms.Application.DoEvents()
            For x = 0 To destinationPic.Width - 1
                field1_colors(ax) = destinationPic.GetPixel(x, y)
                ax = ax + 1
            Next
        Next
        ax = 0
        For y = 1 To destinationPic.Height - 1 Step 2
            System.Windows.Forms.Application.DoEvents()
            For x = 0 To destinationPic.Width - 1
                field2_colors(ax) = destinationPic.GetPixel(x, y)
                ax = ax + 1
            Next
        Next

        ay = 0
        ' Room for both fields, the divider entry between them, and spare entries at the end that
        ' keep their zero defaults.
        ReDim IMAGE444bytes(((destinationPic.Width * destinationPic.Height)) + 2)
        For x = 0 To ((destinationPic.Width * destinationPic.Height / 2) - 1)
            'converter code changed from 8 bit to 5 bit (c25 does 8 bit so scaler intensifies after process)
            System.Windows.Forms.Application.DoEvents()
            r = field1_colors(x).R
            g = field1_colors(x).G
            b = field1_colors(x).B
            ' Squeezes each channel from 0..255 into 16..235: 255 * 220 / 256 = 219.1, Int gives
            ' 219, plus 16 is 235, while 0 becomes 16.
            r = Int(r * 220 / 256) + 16
            g = Int(g * 220 / 256) + 16
            b = Int(b * 220 / 256) + 16
            ' The luma weights 77, 150 and 29 sum to 256, so grey keeps its level: white, 235 in
            ' each channel, gives 235 + 0.5, Int 235, and both difference terms give 0 + 0.5, Int
            ' 0, plus 128. Int rounds toward negative infinity, so the added 0.5 rounds to
            ' nearest.
            yel = Int(r * 77 / 256 + g * 150 / 256 + b * 29 / 256 + 0.5)
            u = Int(r * 131 / 256 - g * 110 / 256 - b * 21 / 256 + 0.5) + 128
            v = Int(r * -44 / 256 - g * 87 / 256 + b * 131 / 256 + 0.5) + 128
            System.Windows.Forms.Application.DoEvents()
            'set what occurs here
            IMAGE444bytes(ay).CSY = yel And &HF8
            IMAGE444bytes(ay).CSU = v And &HF8
            IMAGE444bytes(ay).CSV = u And &HF8
            ' Alpha keeps all 8 bits here; it is cut to its top 3 bits only when a palette entry
            ' is packed.
            IMAGE444bytes(ay).CSA = field1_colors(x).A
            ay = ay + 1
        Next
        ' Divider entry closing field 1. Compress444 recognises it by all four channels being 255
        ' and records oe_point there.
        IMAGE444bytes(ay).CSY = 255
        IMAGE444bytes(ay).CSU = 255
        IMAGE444bytes(ay).CSV = 255
        IMAGE444bytes(ay).CSA = 255
        ay = ay + 1

        For x = 0 To ((destinationPic.Width * destinationPic.Height / 2) - 1)
            'converter code changed from 8 bit to 5 bit (c25 does 8 bit so scaler intensifies after process)
            System.Windows.Forms.Application.DoEvents()
            r = field2_colors(x).R
            g = field2_colors(x).G
            b = field2_colors(x).B
            r = Int(r * 220 / 256) + 16
            g = Int(g * 220 / 256) + 16
            b = Int(b * 220 / 256) + 16
            yel = Int(r * 77 / 256 + g * 150 / 256 + b * 29 / 256 + 0.5)
            u = Int(r * 131 / 256 - g * 110 / 256 - b * 21 / 256 + 0.5) + 128
            v = Int(r * -44 / 256 - g * 87 / 256 + b * 131 / 256 + 0.5) + 128
            System.Windows.Forms.Application.DoEvents()
            'set what occurs here
            IMAGE444bytes(ay).CSY = yel And &HF8
            IMAGE444bytes(ay).CSU = v And &HF8
            IMAGE444bytes(ay).CSV = u And &HF8
            IMAGE444bytes(ay).CSA = field2_colors(x).A
            ay = ay + 1
        Next
        PictureBox.Image = destinationPic
        Label2.Text = "Ready"
        lbl_preview.Visible = False
        pic.Visible = False
    End Sub
    ''' <summary>
    ''' ByRef lets this replace the caller's bitmap with the edge-smoothed image ColorConverter
    ''' produces.
    ''' </summary>
    Private Sub EnhancedProcess(ByRef bm_dest As Bitmap)
        Dim clsCConvert As New ColorConverter(bm_dest)
        clsCConvert.EdgeSmooth()
        bm_dest = clsCConvert.Image
        Label2.Text = "Ready"
    End Sub
    ''' <summary>
    ''' Rebuilds the preview whenever the enhance option changes, except while the designer sets the
    ''' initial state.
    ''' </summary>
    Private Sub chkenhance_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkenhance.CheckedChanged
        If b_initilizing = False Then
            ProcessLogo(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Uses KeyColor even when it is Color.Empty, whose RGB is 0, 0, 0, which gives a white
    ''' backdrop.
    ''' </summary>
    Private Sub chkBackground_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBackground.CheckedChanged
        'Change the background color of the preview box and the original pic control
        If chkBackground.Checked = True Then
            Dim c As Color = KeyColor
            PictureBox.BackColor = Color.FromArgb(255 - c.R, 255 - c.G, 255 - c.B)
            pic.BackColor = Color.FromArgb(255 - c.R, 255 - c.G, 255 - c.B)
        Else
            PictureBox.BackColor = Color.Transparent
            pic.BackColor = Color.Transparent
        End If
    End Sub
    ''' <summary>
    ''' Builds a palette of (Ya, Uab, Yb, Vab, run length) entries from IMAGE422bytes in the same
    ''' manner as Compress444 but records no index list and returns True. Scanning covers indexes 1
    ''' to UBound - 1, the prev_ bytes start at 0, and change stays False, so every closed run gets
    ''' the +1 for its first element.
    ''' </summary>
    Private Function Compress422(ByRef histo() As YUVHIST) As Boolean
        Dim prev_ya, prev_uab, prev_vab, prev_yb As Byte
        Dim ylast, ulast, vlast, alast As Integer

        Dim az As Long     'used for counting through the data
        Dim total As Integer
        Dim lz, length As Integer
        Dim temp, temp2 As Short
        Dim found As Boolean
        Dim change As Boolean
        Dim YUV(1) As YUVHIST
        lz = 1
        length = UBound(IMAGE422bytes)
        'check the pixel colour against the range of YUV properties
        ReDim histo(0)
        change = False
        ylast = 254
        ulast = 254
        alast = 254
        vlast = 254
        System.Windows.Forms.Application.DoEvents()
        'Parse through image data and create an individual segment
        total = 0
        For az = 1 To length - 1
            ylast = IMAGE422bytes(az).CSYa
            ulast = IMAGE422bytes(az).CSUab
            alast = IMAGE422bytes(az).CSYb
            vlast = IMAGE422bytes(az).CSVab
            If prev_ya = ylast And prev_uab = ulast And prev_vab = vlast And prev_yb = alast Then
                YUV(1).Ya = IMAGE422bytes(az).CSYa
                YUV(1).Uab = IMAGE422bytes(az).CSUab
                YUV(1).Yb = IMAGE422bytes(az).CSYb
                YUV(1).Vab = IMAGE422bytes(az).CSVab
                YUV(1).yuvlength = YUV(1).yuvlength + 1
            Else
                If az <> 0 Then
                    'If first number then add to table
                    If YUV(1).yuvlength = 0 Then
                        YUV(1).Ya = IMAGE422bytes(az - 1).CSYa
                        YUV(1).Uab = IMAGE422bytes(az - 1).CSUab
                        YUV(1).Yb = IMAGE422bytes(az - 1).CSYb
                        YUV(1).Vab = IMAGE422bytes(az - 1).CSVab

                    End If
                    If change = False Then
                        YUV(1).yuvlength = YUV(1).yuvlength + 1
                    Else
                        change = False
                    End If
                    found = False
                    'search for color combination already
                    For temp2 = 0 To UBound(histo)
                        If histo(temp2).Ya = YUV(1).Ya And histo(temp2).Uab = YUV(1).Uab And _
                                   histo(temp2).Yb = YUV(1).Yb And histo(temp2).Vab = YUV(1).Vab And _
                                   histo(temp2).yuvlength = YUV(1).yuvlength Then
                            found = True
                            histo(temp2).yuvFrequency = histo(temp2).yuvFrequency + 1
                            temp = temp2
                            GoTo foundcolour422
                        End If
                    Next
foundcolour422:
                    'if the colour has not been previously found the add it to the
                    'color table
                    If found = False Then
                        histo(UBound(histo)).Ya = YUV(1).Ya
                        histo(UBound(histo)).Uab = YUV(1).Uab
                        histo(UBound(histo)).Yb = YUV(1).Yb
                        histo(UBound(histo)).Vab = YUV(1).Vab
                        histo(UBound(histo)).yuvlength = YUV(1).yuvlength
                        temp = UBound(histo)
                        ReDim Preserve histo(UBound(histo) + 1)
                    End If
                    'reset the palette counter back to 0
                    YUV(1).yuvlength = 0
                End If

            End If
            prev_ya = IMAGE422bytes(az).CSYa
            prev_uab = IMAGE422bytes(az).CSUab
            prev_yb = IMAGE422bytes(az).CSYb
            prev_vab = IMAGE422bytes(az).CSVab
            lz = lz + 1
        Next
        Return True
    End Function
    ''' <summary>
    ''' Run-length encodes IMAGE444bytes. Each run of identical entries becomes one index into
    ''' histo, whose entries are a colour plus its run length, and the indexes go into compressed in
    ''' run order. On exceeding the palette or index limit it shows a warning, resets the status and
    ''' returns False, and logo_program then sends nothing.
    ''' </summary>
    Private Function Compress444(ByRef histo() As YUVHIST, ByRef compressed() As Integer) As Boolean
        Dim prev_y, prev_u, prev_v, prev_a As Byte
        Dim ylast, ulast, vlast, alast As Integer

        Dim az As Long     'used for counting through the data
        Dim count As Integer
        Dim lz, length As Integer
        Dim temp, temp2 As Short
        Dim found As Boolean
        Dim change As Boolean
        Dim field_change As Boolean
        Dim YUV(1) As YUVHIST
        lz = 1
        ' length is UBound, so the loop reads indexes 0 to UBound - 1.
        length = UBound(IMAGE444bytes)
        'check the pixel colour against the range of YUV properties
        ReDim compressed(0)
        ReDim histo(0)
        field_change = False
        change = False
        ' Starting every prev_ byte at 254 means index 0 never continues a run, because a masked Y
        ' is a multiple of 8 and cannot be 254.
        prev_y = 254
        prev_u = 254
        prev_v = 254
        prev_a = 254
        System.Windows.Forms.Application.DoEvents()
        'Parse through image data and create an individual segment
        count = 0
        For az = 0 To length - 1

            ' change records only whether this element closed a run; it is cleared on every pass,
            ' so after the loop it describes the last element alone.
            change = False
            ylast = IMAGE444bytes(az).CSY
            ulast = IMAGE444bytes(az).CSU
            vlast = IMAGE444bytes(az).CSV
            alast = IMAGE444bytes(az).CSA
            ' Run counting traced for A A A B: index 0 differs from the 254 start and only becomes
            ' prev; indexes 1 and 2 match and raise yuvlength to 2; index 3 differs, the +1 below
            ' adds the run's first element, and (A, 3) is looked up or stored.
            If prev_y = ylast And prev_u = ulast And prev_v = vlast And prev_a = alast Then
                'current colour
                YUV(1).y = IMAGE444bytes(az).CSY
                YUV(1).U = IMAGE444bytes(az).CSU
                YUV(1).V = IMAGE444bytes(az).CSV
                YUV(1).A = IMAGE444bytes(az).CSA
                YUV(1).yuvlength = YUV(1).yuvlength + 1
            Else
                If az <> 0 Then
                    change = True
                    'If first number then add to table
                    If YUV(1).yuvlength = 0 Then
                        YUV(1).y = IMAGE444bytes(az - 1).CSY
                        YUV(1).U = IMAGE444bytes(az - 1).CSU
                        YUV(1).V = IMAGE444bytes(az - 1).CSV
                        YUV(1).A = IMAGE444bytes(az - 1).CSA
                    End If
                    ' After the divider, prev_ was preloaded with the first field 2 element, so
                    ' that element was already counted by the matching branch; field_change skips
                    ' the +1 once so it is not counted twice.
                    If field_change = False Then
                        YUV(1).yuvlength = YUV(1).yuvlength + 1
                    Else
                        field_change = False
                    End If

                    found = False
                    'search for color combination already
                    For temp2 = 0 To UBound(histo)
                        If histo(temp2).y = YUV(1).y And histo(temp2).U = YUV(1).U And _
                                   histo(temp2).V = YUV(1).V And histo(temp2).A = YUV(1).A And _
                                   histo(temp2).yuvlength = YUV(1).yuvlength Then
                            found = True
                            histo(temp2).yuvFrequency = histo(temp2).yuvFrequency + 1
                            temp = temp2
                            GoTo foundcolour444
                        End If
                    Next
foundcolour444:
                    'if the colour has not been previously found the add it to the
                    'color table
                    If found = False Then
                        histo(UBound(histo)).y = YUV(1).y
                        histo(UBound(histo)).U = YUV(1).U
                        histo(UBound(histo)).V = YUV(1).V
                        histo(UBound(histo)).A = YUV(1).A
                        histo(UBound(histo)).yuvlength = YUV(1).yuvlength
                        temp = UBound(histo)
                        ReDim Preserve histo(UBound(histo) + 1)
                        If temp > cMAXCOLORSAMPLES Then 'if there are not enough samples in the color table
                            MessageBox.Show("Image is too complex, use shrink to reduce size", "Compression", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Label2.Text = "Ready"
                            progress_logo.Value = 0
                            Return False
                        End If
                    End If
                    'reset the palette counter back to 0
                    YUV(1).yuvlength = 0

                    'add the loca    tion of the color table value to the location
                    'parameter of the compressed file
                    ReDim Preserve compressed(count)
                    compressed(count) = temp
                    count = count + 1
                    If count > cMAXIMAGESAMPLES Then 'if there are not enough samples in the color table
                        System.Windows.Forms.MessageBox.Show("Image is too complex", "Compression", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Label2.Text = "Ready"
                        progress_logo.Value = 0
                        Return False
                    End If

                End If
            End If
            'as a hack to bodge in the line that marks the partition between the
            'odd and even field change the Color of 1,0
            If ylast = 255 And ulast = 255 And vlast = 255 And alast = 255 Then
                oe_point = count
                prev_y = IMAGE444bytes(az + 1).CSY
                prev_u = IMAGE444bytes(az + 1).CSU
                prev_v = IMAGE444bytes(az + 1).CSV
                prev_a = IMAGE444bytes(az + 1).CSA
                field_change = True
            Else
                prev_y = IMAGE444bytes(az).CSY
                prev_u = IMAGE444bytes(az).CSU
                prev_v = IMAGE444bytes(az).CSV
                prev_a = IMAGE444bytes(az).CSA
            End If
            lz = lz + 1
        Next

        ' Closes the run still open when the loop ends, but only when the last element read did
        ' not itself close a run. After a For loop the counter is one past its limit, so az - 1 is
        ' the last element read.
        If change = False Then
            'If only one colour then add to table
            If YUV(1).yuvlength = 0 Then
                YUV(1).y = IMAGE444bytes(az - 1).CSY
                YUV(1).U = IMAGE444bytes(az - 1).CSU
                YUV(1).V = IMAGE444bytes(az - 1).CSV
                YUV(1).A = IMAGE444bytes(az - 1).CSA
            End If
            If field_change = False Then    'if there is a change in color then add an entry to the
                'color frequency table
                YUV(1).yuvlength = YUV(1).yuvlength + 1
            Else
                field_change = False
            End If
            found = False
            For temp2 = 0 To UBound(histo)
                If histo(temp2).y = YUV(1).y And histo(temp2).U = YUV(1).U And _
                           histo(temp2).V = YUV(1).V And histo(temp2).A = YUV(1).A And _
                           histo(temp2).yuvlength = YUV(1).yuvlength Then
                    found = True
                    histo(temp2).yuvFrequency = histo(temp2).yuvFrequency + 1
                    temp = temp2
                    GoTo endfound
                End If
            Next
endfound:
            If found = False Then
                histo(UBound(histo)).y = YUV(1).y
                histo(UBound(histo)).U = YUV(1).U
                histo(UBound(histo)).V = YUV(1).V
                histo(UBound(histo)).A = YUV(1).A
                histo(UBound(histo)).yuvlength = YUV(1).yuvlength
                temp = UBound(histo)
                ReDim Preserve histo(UBound(histo) + 1)
                If temp > cMAXCOLORSAMPLES Then 'if there are not enough samples in the color table
                    MessageBox.Show("Image is too complex, use shrink to reduce size", "Compression", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Label2.Text = "Ready"
                    progress_logo.Value = 0
                    Return False
                End If
            End If

            YUV(1).yuvlength = 0
            ReDim Preserve compressed(count)
            compressed(count) = temp
            'add the loca    tion of the color table value to the location
            'parameter of the compressed file
            count = count + 1
            If count > cMAXIMAGESAMPLES Then
                System.Windows.Forms.MessageBox.Show("Image is too complex", "Compression", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Label2.Text = "Ready"
                progress_logo.Value = 0
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Shows the keying controls only while the keyer is on. It handles Click rather than
    ''' CheckedChanged, so setting Checked from code does not run it.
    ''' </summary>
    Private Sub chkkeyer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkkeyer.Click
        If chkkeyer.Checked = True Then
            chkenhance.Visible = True
            NumericUpDown1.Visible = True
            lblsoft.Visible = True
            bttn_preview.Visible = True
            chkBackground.Visible = True
            Label2.Text = "Please select the key color by clicking on the image"
        Else
            chkenhance.Visible = False
            NumericUpDown1.Visible = False
            lblsoft.Visible = False
            bttn_preview.Visible = False
            chkBackground.Visible = False
            Label2.Text = "Ready"
        End If
    End Sub

    ''' <summary>
    ''' Parses lines of the form number : value and redraws a logo from them into pic. A new group
    ''' starts whenever an address is lower than the one before, so the groups land in rows 1, 2 and
    ''' 3 of colour_vale; e.g. addresses 0 1 2 0 1 0 fill row 1, then row 2, then row 3.
    ''' </summary>
    Private Sub convert_logo_Click(ByVal strdata() As String)
        'This proc gets the pase info line by line
        Dim Posit As Integer
        Dim strtemp As String
        Dim line, rval, gval, bval, aval As Integer
        Dim sDataLine As String
        Dim sTempAddr As String
        Dim iValue As Integer
        Dim y1 As Integer
        Dim loopby As Integer = 1
        Dim r_color, b_color, y_color As Integer
        Dim picWidth, picHeight As Integer
        Dim tempcount As Integer = 0
        Dim colour_vale(4, cMAXIMAGESAMPLES) As Integer

#Region "convert to rows"

        line = 0
        For line = 0 To (strdata.GetUpperBound(0) - 1)
            sDataLine = strdata(line)
            ' Only the text before the first colon is tested, and only its first character must be
            ' a digit; Val then reads the leading number of the address and of the value.
            Posit = InStr(1, sDataLine, ":", CompareMethod.Binary)
            If Posit > 0 Then 'only get code of the line is the data line
                strtemp = sDataLine.Substring(0, Posit - 1) 'address
                If Len(strtemp) > 0 Then
                    If (Asc(strtemp) >= 48 And Asc(strtemp) <= 57) Then

                        sTempAddr = Mid(sDataLine, Posit + 1)
                        y1 = CInt(Val(strtemp))


                        iValue = Val(sTempAddr)

                        If y1 < loopby Then tempcount = tempcount + 1
                        colour_vale(tempcount, y1) = iValue
                        loopby = y1
                    End If
                End If
            End If

        Next
#End Region

        ' The bitmap takes the size of pic, but the pixel walk wraps at BackGround.Width and stops
        ' after BackGround.Height rows.
        picWidth = pic.ClientRectangle.Width
        picHeight = pic.ClientRectangle.Height
        Dim bm2 As New Bitmap(picWidth, picHeight)
        Dim packed_data As Integer
        Dim cur_pixel As Integer = 0
        Dim lx As Integer
        Dim ly As Integer = 0

        ' Walks runs by index: row 1 gives the palette index of run y1, row 3 at that index holds
        ' the run length less one, so lx from 0 to that value draws the full run, and row 2 holds
        ' the packed colour.
        For y1 = 0 To 6000
            For lx = 0 To colour_vale(3, colour_vale(1, y1))

                packed_data = colour_vale(2, colour_vale(1, y1))

                ' Unpacks the layout logo_program writes: bits 13 to 17, 8 to 12, 3 to 7 and 0 to
                ' 2. For 241799 this gives aval 29, gval 16, rval 16 and bval 7.
                aval = (packed_data >> 13) And &H1F
                gval = (packed_data >> 8) And 31
                rval = (packed_data >> 3) And 31
                bval = packed_data And 7

                '5 bit
                r_color = (rval + aval) - 16
                b_color = (gval + aval) - 16
                y_color = (aval - (0.114 * b_color) - (0.299 * r_color)) / 0.587
                'check we haven't underflowed or overflowed our 5 bit precision
                '5 bit
                If r_color < 0 Then r_color = 0
                If r_color > 31 Then r_color = 31
                If b_color < 0 Then b_color = 0
                If b_color > 31 Then b_color = 31
                If y_color < 0 Then y_color = 0
                If y_color > 31 Then y_color = 31

                ' now we have YRb color.  Transform this to RGB
                ' In the eqtns, l_YValue comes from the 5-bit value.
                '        l_Bleft   comes from the 7-bit value of that nibble.

                If ly > (BackGround.Height - 1) Then Exit For
                ' The shifts restore 8-bit ranges: alpha 7 becomes 224 and each 29 becomes 232, so
                ' the traced value is drawn as ARGB (224, 232, 232, 232).
                bval = bval << 5

                r_color = r_color << 3
                y_color = y_color << 3
                b_color = b_color << 3

                bm2.SetPixel(cur_pixel, ly, Color.FromArgb(bval, r_color, y_color, b_color))

                cur_pixel = cur_pixel + 1

                If cur_pixel = BackGround.Width Then
                    cur_pixel = 0
                    ly = ly + 1

                    If ly > (BackGround.Height - 1) Then Exit For
                End If
            Next
        Next
        pic.Image = bm2

    End Sub
    ''' <summary>
    ''' Compresses IMAGE444bytes, optionally writes a readable text dump of the result, then sends
    ''' it. It rebuilds neither IMAGE444bytes nor oe_point, so it depends on ProcessLogo having run
    ''' just before.
    ''' </summary>
    Private Sub logo_program()
        Dim data() As Integer
        Dim data_tc() As YUVHIST
        ' The slot number is set before anything is sent because Image_ProtocolTransmit stamps it
        ' into each packet.
        testcard = numlogonumber.Value

        Label2.Text = "Compressing..."

        ' only up to 13 logo's possible
        'read the bit map in as read only so that it can be copped when
        'applying effects
        If Compress444(data_tc, data) Then
            If chktofile.Checked = True Then
                Dim filename As String
                Dim tempfirst As Boolean
                SaveFileDialog.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
                SaveFileDialog.AddExtension = True
                ' An empty FileName skips the dump; the unit is written either way.
                SaveFileDialog.ShowDialog()
                filename = SaveFileDialog.FileName
                If filename <> "" Then
                    Dim m_StreamWriter As System.IO.StreamWriter
                    Dim pixlen, temp_Yel, temp_Ua, temp_Vb, temp_alpha As Integer
                    Dim convert_value As Long
                    Dim temp_hex As String
                    Dim az As Long
                    tempfirst = False
                    m_StreamWriter = New System.IO.StreamWriter(filename)
                    temp_hex = ""
                    temp_hex = temp_hex & vbCrLf & "Image Information" & vbCrLf
                    temp_hex = temp_hex & vbTab & "ODD FIELD" & vbCrLf
                    pixlen = 0

                    ' One line per run index, numbered from 0, with an EVEN FIELD heading placed
                    ' just before index oe_point.
                    For az = 0 To UBound(data)
                        If az = oe_point Then
                            temp_hex = temp_hex & vbTab & "EVEN FIELD" & vbCrLf
                            temp_hex = temp_hex & vbTab & pixlen & vbTab & ": " & data(az) & vbCrLf
                            pixlen = pixlen + 1
                        Else
                            temp_hex = temp_hex & vbTab & pixlen & vbTab & ": " & data(az) & vbCrLf
                            pixlen = pixlen + 1
                        End If
                    Next

                    temp_hex = temp_hex & vbCrLf & "Colour Information" & vbCrLf
                    ' The slot at UBound(data_tc) is the empty one Compress444 leaves after its
                    ' last stored entry.
                    For az = 0 To UBound(data_tc) - 1 'ignore the last (255) Color

                        ' Packs an entry into 18 bits: the top five bits of y at bit 13, of U at
                        ' bit 8 and of V at bit 3, and the top three bits of A at bit 0. For y
                        ' 232, U 128, V 128 and A 255 this is 29 * 8192 + 16 * 256 + 16 * 8 + 7 =
                        ' 241799.
                        temp_Yel = Int(data_tc(az).y >> 3) And 31
                        temp_Ua = Int(data_tc(az).U >> 3) And 31
                        temp_Vb = Int(data_tc(az).V >> 3) And 31
                        temp_alpha = Int(data_tc(az).A >> 5) And 7
                        convert_value = ((temp_Yel * 2 ^ 13) + (temp_Ua * 2 ^ 8) + (temp_Vb * 2 ^ 3) + temp_alpha)
                        temp_hex = temp_hex & vbTab & az & vbTab & ": " & convert_value & vbCrLf
                    Next

                    temp_hex = temp_hex & vbCrLf & "Block Size Information" & vbCrLf
                    For az = 0 To UBound(data_tc) - 1
                        ' Run lengths are written less one, the same values logo_SendCompressed422
                        ' sends.
                        temp_hex = temp_hex & vbTab & az & vbTab & ": " & data_tc(az).yuvlength - 1 & vbCrLf
                    Next

                    m_StreamWriter.Write(temp_hex)
                    m_StreamWriter.Close()
                    MessageBox.Show("Image file Saved", "Save File", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            Label2.Text = "Writing to unit"
            ' BackGround's current size becomes the logo size in the header.
            If logo_SendCompressed422(data, data_tc, BackGround.Width, BackGround.Height, txtlogoname.Text, "test.tc") = False Then
                MessageBox.Show("Communications error, please check unit is connected", "Communications", MessageBoxButtons.OK)
            End If
            Label2.Text = "Ready"
        End If
    End Sub
    ''' <summary>
    ''' Converts BackGround to 4:2:2 and sends it. When the size estimate fails, the conversion has
    ''' already shrunk BackGround by about 10 percent; without autofit a message stops here, with
    ''' autofit conversion repeats until the estimate fits.
    ''' </summary>
    Private Sub testcard_program()
        Dim success As Boolean = False
        testcard = numtcnumber.Value
        Dim answe_res As Integer

        If BackGround.Width > 1024 Or BackGround.Height > 1024 Then
            answe_res = MessageBox.Show("The testcard is quite large and may take some time to convert. Continue ?", "Large testcard", MessageBoxButtons.YesNo)
            If answe_res = vbNo Then
                lbl_tc_status.Text = "Ready"
                Exit Sub
            End If
        End If
        lbl_tc_status.Text = "Converting to 4:2:2"
        cmdAbortTestcard.Enabled = True
        System.Windows.Forms.Application.DoEvents()
        success = testcard_convert_422()
        cmdAbortTestcard.Enabled = False
        ' testcard_convert_422 returns True when aborted, so babort, not the return value, is what
        ' turns an abort into failure here.
        If babort = True Then
            success = False
            babort = False
        End If
        If success = False And chk_autofit.Checked = True Then
            cmdAbortTestcard.Enabled = True
            System.Windows.Forms.Application.DoEvents()
            ' Repeats until a pass fits. An abort also ends the loop, because the aborted pass
            ' returns True, and the flag check below then sets success back to False.
            While success = False
                success = testcard_convert_422()
            End While
            cmdAbortTestcard.Enabled = False
            If babort = True Then
                success = False
                babort = False
            End If
        ElseIf success = False Then
            MsgBox("Image too large or complex reduce size / complexity and try again", MsgBoxStyle.Exclamation, "Image Size")
            lbl_tc_status.Text = "Failed due to image complexity / size"
        End If
        ' Sends IMAGE422bytes as the last successful pass left it, with BackGround's current,
        ' possibly shrunk, size.
        If success = True Then
            lbl_tc_status.Text = "Preparing to program unit"
            If Image_SendCompressed422(IMAGE422bytes, BackGround.Width, BackGround.Height, txttcname.Text, Me, 0, "test.tc") = False Then
                MessageBox.Show("Communications error, please check unit is connected", "Communications", MessageBoxButtons.OK)
            End If
        End If
        ' Every path reaching here sets this text, including the failure and abort paths.
        lbl_tc_status.Text = "Complete"

    End Sub
    ''' <summary>
    ''' Fills IMAGE422bytes from BackGround in three passes: pair conversion, run marking and a
    ''' byte-size estimate. Returns True when the estimate fits 270336 bytes or when aborted, and
    ''' False after shrinking BackGround when it does not.
    ''' </summary>
    Private Function testcard_convert_422() As Boolean
#Region "send testcard declarations"
        Dim temp_KeyColor As System.Drawing.Color
        Dim destinationPic As New Bitmap(BackGround.Width, BackGround.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim ylast As VINECOLORSPACE
        Dim i_square_count As Integer
        Dim bstretch As Boolean
#End Region

        temp_KeyColor = KeyColor
        Dim g1 As Graphics = Graphics.FromImage(destinationPic)
        g1.DrawImage(BackGround, 0, 0, destinationPic.Width, destinationPic.Height)

        Dim x, y, ax, ay As Integer
        Dim lx, ly, pointread, idx_fill, az, length, total As Long
        Dim r, g, b As Integer
        Dim ya, yb, ua, ub, va, vb As Integer
        Dim chroma_a, chroma_b As Long
        Dim shrinkby As Double
        Dim newHeight, scaledWidth As Long
        Dim hptr As System.IntPtr
        Dim pixels() As Color

        ax = 0
        ' Flat row-major copy: pixel (x, y) sits at y * Width + x, and the array has one spare
        ' element at the end.
        ReDim pixels(destinationPic.Width * destinationPic.Height)

        For y = 0 To destinationPic.Height - 1
            System.Windows.Forms.Application.DoEvents()
            For x = 0 To destinationPic.Width - 1
                pixels(ax) = destinationPic.GetPixel(x, y)
                ax = ax + 1
            Next
        Next

        'Sumation averaging to take care of the chroma's (4:2:2 images)
        ay = 0
        ' One entry per horizontal pair: with an even width pair p covers pixels 2p and 2p + 1 of
        ' the same row, so row r starts at entry r * Width / 2.
        ReDim IMAGE422bytes((destinationPic.Width / 2 * destinationPic.Height) + 1)
        progress_testcard.Maximum = (destinationPic.Width * destinationPic.Height / 2) + 1
        ' Step 2 walks the flat array in pairs; x + 1 is always in the same row because the width
        ' is even.
        For x = 0 To destinationPic.Width * destinationPic.Height - 1 Step 2
            System.Windows.Forms.Application.DoEvents()
            r = pixels(x).R
            g = pixels(x).G
            b = pixels(x).B
            r = Int(r * 220 / 256) + 16
            g = Int(g * 220 / 256) + 16
            b = Int(b * 220 / 256) + 16
            ' Same 16..235 squeeze and luma weights as ProcessLogo. With inputs limited to
            ' 16..235, luma stays within 16..235 and each chroma value within 16..240, so no field
            ' of a real pair is ever 0 and CSYa is never 255, which keeps real pairs apart from
            ' the markers made below.
            ya = Int(r * 77 / 256 + g * 150 / 256 + b * 29 / 256 + 0.5)
            va = Int(r * 131 / 256 - g * 110 / 256 - b * 21 / 256 + 0.5) + 128
            ua = Int(r * -44 / 256 - g * 87 / 256 + b * 131 / 256 + 0.5) + 128
            r = pixels(x + 1).R
            g = pixels(x + 1).G
            b = pixels(x + 1).B
            r = Int(r * 220 / 256) + 16
            g = Int(g * 220 / 256) + 16
            b = Int(b * 220 / 256) + 16
            yb = Int(r * 77 / 256 + g * 150 / 256 + b * 29 / 256 + 0.5)
            vb = Int(r * 131 / 256 - g * 110 / 256 - b * 21 / 256 + 0.5) + 128
            ub = Int(r * -44 / 256 - g * 87 / 256 + b * 131 / 256 + 0.5) + 128
            IMAGE422bytes(ay).CSYa = ya
            IMAGE422bytes(ay).CSYb = yb
            chroma_a = ua
            chroma_b = ub
            ' The two pixels share one chroma pair by averaging: U values 100 and 141 give 120.5,
            ' which the Integer field rounds to 120 under banker's rounding.
            IMAGE422bytes(ay).CSUab = (chroma_a + chroma_b) / 2
            chroma_a = va
            chroma_b = vb
            IMAGE422bytes(ay).CSVab = (chroma_a + chroma_b) / 2
            ay = ay + 1
            progress_testcard.Value = ay
            If babort = True Then GoTo abort_scale
        Next

        ' Second pass, row by row: a run of pairs equal to the one before is replaced by one
        ' two-byte marker followed by zeroed entries, which Image_SendCompressed422 sends as
        ' nothing.
        pointread = 0 : ly = 0 : bstretch = False : ay = 0 : i_square_count = 0
        ' ylast starts as 255 in three fields with CSVab 0, which no real pair equals, so the
        ' image's first pair never counts as a repeat.
        ylast.CSUab = 255
        ylast.CSYa = 255
        ylast.CSYb = 255
        For ly = 0 To BackGround.Height - 1
            For lx = 1 To BackGround.Width / 2   'step two left-right
                ' pointread is the entry index of pair lx - 1 in row ly.
                pointread = ly * (BackGround.Width / 2) + lx - 1

                'stretch to fix algorithm bug of c25 encode routine
                If IMAGE422bytes(pointread).CSUab = ylast.CSUab And IMAGE422bytes(pointread).CSVab = ylast.CSVab And _
                  IMAGE422bytes(pointread).CSYa = ylast.CSYa And IMAGE422bytes(pointread).CSYb = ylast.CSYb Then
                    ' i_square_count counts repeats after a run's first pair. Traced for A B B B B
                    ' C: entries 2, 3 and 4 raise it to 3; entry 5 differs, so 3 > 2 marks the
                    ' run: entry 3 becomes (CSUab 1, CSYa 255, 0, 0), entry 4 is zeroed, and
                    ' entries 1 and 2 stay as they are.
                    i_square_count = i_square_count + 1
                    ' Capping the count at 253 keeps CSUab, count - 2, at most 251 so it fits a
                    ' byte; the run is marked while still going and counting restarts.
                    If i_square_count > 253 Then
                        'set boolean to indicate count max
                        bstretch = True
                        i_square_count = i_square_count - 1
                    End If
                    ' At the row's last pair a run of more than 3 repeats is marked before the row
                    ' ends, because the count is reset for each row.
                    If (lx = (BackGround.Width / 2)) And i_square_count > 3 Then
                        'set boolean to indicate count max
                        bstretch = True
                        i_square_count = i_square_count - 1
                    End If
                Else
                    ' Runs of 2 or fewer repeats stay as ordinary pairs.
                    If i_square_count <= 2 Then i_square_count = 0
                    If i_square_count > 2 Then bstretch = True
                End If
                If bstretch = True Then
                    'pre-fill
                    IMAGE422bytes(pointread - i_square_count + 1).CSUab = i_square_count - 2
                    IMAGE422bytes(pointread - i_square_count + 1).CSYa = 255
                    IMAGE422bytes(pointread - i_square_count + 1).CSYb = 0
                    IMAGE422bytes(pointread - i_square_count + 1).CSVab = 0
                    For idx_fill = pointread - i_square_count + 2 To pointread - 1
                        IMAGE422bytes(idx_fill).CSUab = 0
                        IMAGE422bytes(idx_fill).CSYa = 0
                        IMAGE422bytes(idx_fill).CSYb = 0
                        IMAGE422bytes(idx_fill).CSVab = 0
                    Next
                    'return count to zero and wait for next pixel to begin again
                    i_square_count = 0
                    bstretch = False
                End If
                ylast.CSUab = IMAGE422bytes(pointread).CSUab
                ylast.CSVab = IMAGE422bytes(pointread).CSVab
                ylast.CSYa = IMAGE422bytes(pointread).CSYa
                ylast.CSYb = IMAGE422bytes(pointread).CSYb
            Next
            i_square_count = 0
            bstretch = False
            System.Windows.Forms.Application.DoEvents()
            If babort = True Then GoTo abort_scale
        Next

        'c25 like size pre-knowledge
        total = 0
        length = UBound(IMAGE422bytes)

        For az = 0 To length
            If (IMAGE422bytes(az).CSUab <> 0 And IMAGE422bytes(az).CSVab <> 0 _
            And IMAGE422bytes(az).CSYa <> 0 And IMAGE422bytes(az).CSYb <> 0) Then

                total = total + 4
            Else
                If (IMAGE422bytes(az).CSYb = 0 And IMAGE422bytes(az).CSVab = 0 _
                    And IMAGE422bytes(az).CSYa <> 0 And IMAGE422bytes(az).CSUab <> 0) Then
                    total = total + 2
                End If
            End If
            System.Windows.Forms.Application.DoEvents()
            If babort = True Then GoTo abort_scale
        Next

        ' Equivalent to total > 270336. When too large, the width drops to 90 percent rounded down
        ' to a multiple of 4 and the height follows the aspect ratio: 800 x 600 becomes 720 x 540.
        ' Because BackGround itself shrinks, repeated failures compound, so 720 becomes 648 next.
        If (total / 270336) * 100 > 100 Then
            lbl_tc_status.Text = "Image too large – reducing image size"
            hptr = Nothing
            ' The width stays a multiple of 4, as OpenImage leaves it, so pairs never span two rows.
            scaledWidth = Int(BackGround.Width * 0.9 / 4) * 4
            shrinkby = BackGround.Height / BackGround.Width
            newHeight = scaledWidth * shrinkby
            BackGround = BackGround.GetThumbnailImage(scaledWidth, newHeight, Nothing, hptr)

            txtscaleheight_value.Text = BackGround.Height
            txtscalewidth_value.Text = BackGround.Width
            ' The percentage is against master, so it shows the total reduction after several
            ' shrinks.
            txtTCscaledPerc_value.Text = Format((BackGround.Width / master.Width) * 100, "###") & "%"

            Return False
        Else

            Return True
        End If

' Reached only through babort. Returning True means callers can tell an abort from a size failure
' only by reading babort.
abort_scale:
        Return True
    End Function

    ''' <summary>
    ''' Sends the test-card property header as two 32-byte blocks: the name fixed at 24 characters
    ''' plus eight fixed bytes, then eight zeros, width, height, hpos and vpos as two bytes each,
    ''' low byte first, and sixteen zeros. A False from either transmit is returned at once.
    ''' </summary>
    Private Function Image_CreateTCPropHeader(ByVal s_testcard As String) As Boolean
#Region "tcpropdeclarations"
        Dim s_tempfilename As String = vbNullChar
        Dim databuffer As New ArrayList
#End Region

        Dim AZ As Integer
        ' Padding then cutting gives exactly 24 characters: a 4-character name gets 20 spaces, and
        ' a 30-character name loses its last 6.
        s_testcard = s_testcard & New String(" ", 24)

        s_testcard = s_testcard.Substring(0, 24)

        ' Each character is stored as the byte of its code; a code above 255 makes CByte throw an
        ' OverflowException.
        For AZ = 0 To Len(s_testcard) - 1
            'Get the character portion of the string
            databuffer.Add(CByte(CStr(AscW(s_testcard(AZ)))))
        Next
        'NULL
        databuffer.Add(CByte(32))
        databuffer.Add(CByte(0))
        'length
        databuffer.Add(CByte(40))
        databuffer.Add(CByte(0))
        databuffer.Add(CByte(0))
        databuffer.Add(CByte(4))
        databuffer.Add(CByte(0))
        databuffer.Add(CByte(0))
        If Image_StreamSaveandTX(databuffer.ToArray(GetType(Byte)), True) = False Then
            Return False
        Else
            'transmit the null data
            databuffer.Clear()
            databuffer.Add(CByte(0))
            databuffer.Add(CByte(0))
            databuffer.Add(CByte(0))
            databuffer.Add(CByte(0))

            databuffer.Add(CByte(0))
            databuffer.Add(CByte(0))
            databuffer.Add(CByte(0))
            databuffer.Add(CByte(0))

            'long length
            'width
            databuffer.Add(CByte((CCIR_PARAMETER.l_Hwidth Mod 256)))
            ' High byte of the width: 720 gives 720 Mod 256 = 208 in the byte above and Int(720 /
            ' 256) = 2 here.
            databuffer.Add(CByte(Int(CCIR_PARAMETER.l_Hwidth / 256)))

            'height
            databuffer.Add(CByte((CCIR_PARAMETER.l_Vheight Mod 256)))
            databuffer.Add(CByte(Int(CCIR_PARAMETER.l_Vheight / 256)))


            'hpos
            databuffer.Add(CByte((CCIR_PARAMETER.i_hpos Mod 256)))
            databuffer.Add(CByte(Int(CCIR_PARAMETER.i_hpos / 256)))

            'vpos
            databuffer.Add(CByte((CCIR_PARAMETER.i_vpos Mod 256)))
            databuffer.Add(CByte(Int(CCIR_PARAMETER.i_vpos / 256)))

            ' Sixteen zeros bring this block to 32 bytes, and since the caller cleared databuffer
            ' first, each of the two blocks fills exactly one packet.
            For AZ = 0 To 15
                databuffer.Add(CByte(0))
            Next

            If Image_StreamSaveandTX(databuffer.ToArray(GetType(Byte)), True) = False Then
                Return False
            Else
                Return True
            End If
        End If

    End Function

    ''' <summary>
    ''' Sends a compressed logo after a header of 1, 0, the 24-character name, width and height, in
    ''' four sections: the indexes from oe_point to the end, which come from rows 1, 3, 5, in groups
    ''' of eight; the indexes before oe_point in groups of eight; the packed palette; and the run
    ''' lengths. Each group is eight low index bytes followed by one byte carrying bit 8 of each
    ''' index.
    ''' </summary>
    Public Function logo_SendCompressed422(ByVal compressed() As Integer, ByVal histo() As YUVHIST, ByVal i_width As Integer, ByVal i_height As Integer, ByVal s_testcard As String, ByVal s_filename As String) As Boolean
#Region "tcpropdeclarations"
        Dim datab As New ArrayList
        Dim image_loc As Integer
        Dim image_location, image_value As Long
        Dim idx_seg, idx_byte, idx_YLen, idx_block As Integer
        Dim converted_value As Integer
        Dim temp_Yel, temp_Ua, temp_Vb, temp_alpha As Integer
#End Region

#Region "Send Image"

        CCIR_PARAMETER.l_Hwidth = i_width
        CCIR_PARAMETER.l_Vheight = i_height

        ' Fresh packet numbering and an empty queue for this transfer.
        segment = 0
        databuffer.Clear()

        datab.Add(CByte(1))
        datab.Add(CByte(0))
        s_testcard = s_testcard & New String(" ", 24)
        s_testcard = s_testcard.Substring(0, 24)
        For image_loc = 0 To Len(s_testcard) - 1
            'Get the character portion of the string
            datab.Add(CByte(CStr(AscW(s_testcard(image_loc)))))
        Next
        'width
        datab.Add(CByte((CCIR_PARAMETER.l_Hwidth Mod 256)))
        datab.Add(CByte(Int(CCIR_PARAMETER.l_Hwidth / 256)))
        'height
        datab.Add(CByte((CCIR_PARAMETER.l_Vheight Mod 256)))
        datab.Add(CByte(Int(CCIR_PARAMETER.l_Vheight / 256)))


        '****************case 1****************
        'scanline claculation
        idx_seg = Int((oe_point + 7) / 8)
        'odd length
        idx_byte = Int(((UBound(compressed) - oe_point) + 8) / 8)
        ' The maximum equals the number of increments made below: one per group in each index
        ' section and one per palette entry in each of the two palette sections.
        progress_logo.Maximum = idx_seg + (idx_byte) + UBound(histo) + UBound(histo)
        progress_logo.Value = 0

        ' FIRST WRITE DATA DEFINING THE SIZE OF THE LOOP.
        datab.Add(CByte((idx_byte Mod &H100)))
        ' Group count for the section that follows, low byte first.
        datab.Add(CByte(Int(idx_byte / &H100)))
        If Image_StreamSaveandTX(datab.ToArray(GetType(Byte)), False) = False Then
            Return False
        Else
            datab.Clear()

            'start to loop and write the data
            For idx_byte = 0 To idx_byte - 1
                progress_logo.Value = progress_logo.Value + 1
                'calc the average
                converted_value = 0
                For idx_YLen = 0 To 7
                    ' cycle through each bit of the segment, calcuating the average
                    ' as we go.  If we have run out of bits, then we just put in the
                    ' rest of the average (this will always be at the end of the file.)
                    image_location = (idx_byte * 8) + (idx_YLen) + oe_point
                    If image_location > UBound(compressed) Then
                        datab.Add(CByte(0))
                    Else
                        image_value = compressed(image_location)
                        datab.Add(CByte(image_value And 255))
                        ' Builds the ninth byte by halving after each addition of bit 8, which is
                        ' 0 or 256: after eight steps bit 8 of position j ends up as bit j, so
                        ' only position 0 set gives 128 halved seven more times, which is 1, and
                        ' only position 7 set gives 128.
                        converted_value = CInt(converted_value + (compressed(image_location) And &H100)) / 2
                    End If

                    If Image_StreamSaveandTX(datab.ToArray(GetType(Byte)), False) = False Then
                        Return False
                    Else
                        datab.Clear()
                    End If
                Next

                'write last row of the segment (8 values) which represents the odd rows (original 1 just ahs a last value but
                'the car is unable to write small byte like that to the pixels hence an 8 bit value which is an ave
                datab.Add(CByte(converted_value))

                If Image_StreamSaveandTX(datab.ToArray(GetType(Byte)), False) = False Then
                    Return False
                Else
                    datab.Clear()
                End If
            Next

            'case 2 for even
            datab.Add(CByte((idx_seg Mod &H100)))
            ' These two count bytes stay in datab and leave with the next transmit call.
            datab.Add(CByte(Int(idx_seg / &H100)))

            ' The same evaluate-once To limit lets idx_seg serve as count and counter.
            For idx_seg = 0 To idx_seg - 1
                progress_logo.Value = progress_logo.Value + 1
                'calc the average
                converted_value = 0
                For idx_YLen = 0 To 7
                    ' cycle through each bit of the segment, calcuating the average
                    ' as we go.  If we have run out of bits, then we just put in the
                    ' rest of the average (this will always be at the end of the file.)
                    image_location = (idx_seg * 8) + (idx_YLen)
                    ' Positions at or past oe_point belong to the other section and are sent as 0;
                    ' here those zeros collect in datab and leave together with the ninth byte.
                    If image_location >= oe_point Then
                        datab.Add(CByte(0))
                    Else
                        image_value = compressed(image_location)
                        datab.Add(CByte(image_value And 255))
                        converted_value = CInt(converted_value + (compressed(image_location) And &H100)) / 2
                        If Image_StreamSaveandTX(datab.ToArray(GetType(Byte)), False) = False Then
                            Return False
                        Else
                            datab.Clear()
                        End If
                    End If

                Next

                'write last row of the segment (8 values) which represents the even rows (original 1 just has a last value but
                'the car is unable to write small byte like that to the pixels hence an 8 bit value which is an ave
                datab.Add(CByte(converted_value))

                If Image_StreamSaveandTX(datab.ToArray(GetType(Byte)), False) = False Then
                    Return False
                Else
                    datab.Clear()
                End If
            Next

            '****************case 3****************
            'STORAGE THROUGH SECTION -part2
            'Colors
            datab.Add(CByte((UBound(histo) Mod &H100)))
            ' The entry count is UBound(histo), which excludes the spare last slot, and the loop
            ' below stops before that slot as well.
            datab.Add(CByte(Int(UBound(histo) / &H100)))

            image_value = 0
            For image_loc = 0 To UBound(histo) - 1

                progress_logo.Value = progress_logo.Value + 1


                temp_Yel = Int(histo(image_loc).y >> 3) And 31
                temp_Ua = Int(histo(image_loc).U >> 3) And 31
                temp_Vb = Int(histo(image_loc).V >> 3) And 31
                temp_alpha = Int(histo(image_loc).A >> 5) And 7
                ' Same 18-bit packing as the text dump, sent as three bytes low first: 241799 goes
                ' out as 135, 176, 3.
                image_value = ((temp_Yel * 2 ^ 13) + (temp_Ua * 2 ^ 8) + (temp_Vb * 2 ^ 3) + temp_alpha)


                datab.Add(CByte(image_value And 255))
                datab.Add(CByte((image_value >> 8) And 255))
                datab.Add(CByte((image_value >> 16) And 255))
                ' document time to write out to file.
                If Image_StreamSaveandTX(datab.ToArray(GetType(Byte)), False) = False Then
                    Return False
                Else
                    datab.Clear()
                End If
            Next

            '****************case 4****************
            'Colors Blocks
            datab.Add(CByte((UBound(histo) Mod &H100)))      'add color header
            ' The run-length section repeats the entry count before its values.
            datab.Add(CByte(Int(UBound(histo) / &H100)))

            Dim count As Long = UBound(histo)
            For idx_block = 0 To count - 1

                ' A ProgressBar throws if Value is set above Maximum, so Maximum is raised first
                ' whenever the bar is already full.
                If progress_logo.Maximum = progress_logo.Value Then progress_logo.Maximum = progress_logo.Maximum + 1
                progress_logo.Value = progress_logo.Value + 1

                ' Lengths are sent less one in three bytes, low first: a run of 5 goes out as 4,
                ' 0, 0.
                image_value = histo(idx_block).yuvlength - 1
                datab.Add(CByte(image_value And 255))
                datab.Add(CByte((image_value >> 8) And 255))
                datab.Add(CByte((image_value >> 16) And 255))

                ' document time to write out to file.
                If idx_block = count - 1 Then
                    ' The last entry is sent with b_Complete True, which flushes whatever remains
                    ' in databuffer as a short final packet.
                    If Image_StreamSaveandTX(datab.ToArray(GetType(Byte)), False, False, True) = False Then 'penultimate costant line
                        Return False
                    End If
                Else
                    If Image_StreamSaveandTX(datab.ToArray(GetType(Byte)), False) = False Then
                        Return False
                    End If
                End If
                datab.Clear()
            Next

            datab.Clear()
            Return True
        End If

#End Region

    End Function

    Public Function Image_SendCompressed422(ByVal VINE422bytes() As VINECOLORSPACE, ByVal i_width As Integer, ByVal i_height As Integer, ByVal s_testcard As String, ByVal applicationform As System.Windows.Forms.Form, ByVal i_percentused As Integer, ByVal s_filename As String) As Boolean
        'these proceedures send the contents of the image into the buffer for transmittion on the serial port.
        'the image as to be a 16bit YUV (4:2:2) format for the vine board.  Also note that the file extension
        'is not a proceedure of the im function.  If the user wants to save the temporary file, then the
        'Flags(im_omode History) need to be set to &H1

#Region "tcpropdeclarations"
        Dim datab As New ArrayList
#End Region


#Region "test card variables"
        Dim m_fg As Single            ' first int of a sav/eav
        Dim idx_byte, idx_unused As Integer
        Dim idx_line, idx_vineread As Integer
        Dim idx_byte_loc, idx_read As Long
#End Region

        ' These three marker bytes are the same for every SAV and EAV sent; only I_FORTHWORD
        ' changes.
        CCIR_SAVEAV.I_FIRSTWORD = &HFF
        CCIR_SAVEAV.I_SECONDWORD = &H0
        CCIR_SAVEAV.I_THIRDWORD = &H0

        CCIR_PARAMETER.l_Hwidth = i_width
        CCIR_PARAMETER.l_Vheight = i_height
        CCIR_PARAMETER.i_hpos = C_HPOS
        CCIR_PARAMETER.i_vpos = C_VPOS
        segment = 0
        databuffer.Clear()

        '***************************************testcard to scaler*********************************************

        If Image_CreateTCPropHeader(s_testcard) = False Then
            Return False
        Else

            ' idx_line runs from -1 to i_vpos - 1, so 10 gives 11 blanking lines, and only
            ' idx_line 0 adds &H20 to the fourth marker byte.
            For idx_line = -1 To (CCIR_PARAMETER.i_vpos - 1)


                If idx_line = 0 Then
                    m_fg = &H20
                Else
                    m_fg = &H0
                End If
                '***** black non video section *****
                'each defines an invisible line
                datab.Add(CByte(&H80))
                datab.Add(CByte(&H10))
                datab.Add(CByte(&H80))
                datab.Add(CByte(&H10))
                ' With i_hpos 64 this byte is (64 - 4) / 2 - 1 = 29.
                datab.Add(CByte(((CCIR_PARAMETER.i_hpos - 4) / 2) - 1))
                datab.Add(CByte(&HFF))
                'the SAV sequence
                CCIR_SAVEAV.I_FORTHWORD = CInt((&H80 + m_fg))
                datab.Add(CByte(CCIR_SAVEAV.I_FIRSTWORD))
                datab.Add(CByte(CCIR_SAVEAV.I_SECONDWORD))
                datab.Add(CByte(CCIR_SAVEAV.I_THIRDWORD))
                datab.Add(CByte(CCIR_SAVEAV.I_FORTHWORD))
                datab.Add(CByte(&H80))
                datab.Add(CByte(&H10))
                datab.Add(CByte(&H80))
                datab.Add(CByte(&H10))


                If Image_StreamSaveandTX(datab.ToArray(GetType(Byte)), True) = False Then
                    Return False
                Else
                    datab.Clear()
                End If

                ' dump in vine data for blanking section Here with 'zero top line data
                ' to check white line appearing
                idx_unused = CCIR_PARAMETER.l_Hwidth - 2
                Do While idx_unused > 0
                    'identify vine burst sequence
                    If idx_unused >= &H200 Then
                        datab.Add(CByte(&HFF))
                        datab.Add(CByte(&HFF))
                        idx_unused = idx_unused - &H200
                    Else
                        datab.Add(CByte(((idx_unused / 2) - 1)))
                        datab.Add(CByte(&HFF))
                        idx_unused = 0

                    End If

                    If Image_StreamSaveandTX(datab.ToArray(GetType(Byte)), True) = False Then
                        Return False
                    Else
                        datab.Clear()
                    End If
                Loop

                'The EAV sequence
                CCIR_SAVEAV.I_FORTHWORD = CInt((&H80 + m_fg + &H10))
                datab.Add(CByte(CCIR_SAVEAV.I_FIRSTWORD))
                datab.Add(CByte(CCIR_SAVEAV.I_SECONDWORD))
                datab.Add(CByte(CCIR_SAVEAV.I_THIRDWORD))
                datab.Add(CByte(CCIR_SAVEAV.I_FORTHWORD))
                If Image_StreamSaveandTX(datab.ToArray(GetType(Byte)), True) = False Then
                    Return False
                Else
                    datab.Clear()
                End If

            Next

            'dump in visible portion of the image with actual image data
            idx_byte_loc = 0
            ' One progress step per image row.
            progress_testcard.Maximum = CCIR_PARAMETER.l_Vheight + 1

            ' Visible lines carry no m_fg, so their SAV and EAV fourth bytes are &H80 and &H90.
            For idx_line = 0 To (CCIR_PARAMETER.l_Vheight - 1)
                '***** vertical blanking *****

                datab.Add(CByte(&H80))
                datab.Add(CByte(&H10))
                datab.Add(CByte(&H80))
                datab.Add(CByte(&H10))
                datab.Add(CByte(((CCIR_PARAMETER.i_hpos - 4) / 2) - 1))
                datab.Add(CByte(&HFF))

                ' idx_byte_loc tallies the bytes emitted for the image: 6 for this prefix, 4 per
                ' marker sequence and 2 or 4 per pair.
                idx_byte_loc = idx_byte_loc + 6
                'the SAV sequence
                CCIR_SAVEAV.I_FORTHWORD = &H80
                datab.Add(CByte(CCIR_SAVEAV.I_FIRSTWORD))
                datab.Add(CByte(CCIR_SAVEAV.I_SECONDWORD))
                datab.Add(CByte(CCIR_SAVEAV.I_THIRDWORD))
                datab.Add(CByte(CCIR_SAVEAV.I_FORTHWORD))
                If Image_StreamSaveandTX(datab.ToArray(GetType(Byte)), True) = False Then
                    Return False
                Else
                    datab.Clear()
                End If
                idx_byte_loc = idx_byte_loc + 4

                'add vine board data for visiable line
                'get the length of each data line
                'each scan line consists of alternative YA YB(this case pixel format 4:2:2 doubles the
                'width only low res (2:4:2) will this draw)
                'anyway final figure would be width * 2 bytes for 4:2:2
                For idx_vineread = 0 To CInt(CCIR_PARAMETER.l_Hwidth / 2) - 1
                    'X and Y loop to cover everypixel(depends on format)
                    lbl_tc_status.Text = "Programming : Line : " & idx_line & " of " & CCIR_PARAMETER.l_Vheight
                    ' Entry for pair idx_vineread of row idx_line, in the row layout
                    ' testcard_convert_422 builds.
                    idx_read = ((idx_line * (CCIR_PARAMETER.l_Hwidth / 2)) + idx_vineread)

                    ' Markers, with CSYb and CSVab 0 and CSYa and CSUab nonzero, go out as two
                    ' bytes, CSUab then CSYa; full pairs go out as U, YA, V, YB; zeroed entries
                    ' match neither case and send nothing, which is how a marked run gets shorter
                    ' in the stream.
                    If (VINE422bytes(idx_read).CSYb = 0 And _
                    VINE422bytes(idx_read).CSVab = 0 And _
                    VINE422bytes(idx_read).CSYa <> 0 And _
                    VINE422bytes(idx_read).CSUab <> 0) Then
                        'define single bit
                        'these represent 2 pixels of same value
                        'U
                        datab.Add(CByte(VINE422bytes(idx_read).CSUab))
                        'YA
                        datab.Add(CByte(VINE422bytes(idx_read).CSYa))
                        'YB
                        idx_byte_loc = idx_byte_loc + 2
                    ElseIf (VINE422bytes(idx_read).CSYa <> 0 And _
                    VINE422bytes(idx_read).CSUab <> 0 And _
                    VINE422bytes(idx_read).CSYb <> 0 And _
                    VINE422bytes(idx_read).CSVab <> 0) Then
                        'define 4 bit
                        'U
                        datab.Add(CByte(VINE422bytes(idx_read).CSUab))
                        'YA
                        datab.Add(CByte(VINE422bytes(idx_read).CSYa))
                        'V
                        datab.Add(CByte(VINE422bytes(idx_read).CSVab))
                        'YB
                        datab.Add(CByte(VINE422bytes(idx_read).CSYb))
                        idx_byte_loc = idx_byte_loc + 4
                    End If

                    ' Called even when datab is empty; Image_ProtocolTransmit then queues nothing
                    ' and sends only if 32 bytes were already waiting.
                    If Image_StreamSaveandTX(datab.ToArray(GetType(Byte)), True) = False Then
                        Return False
                    Else
                        datab.Clear()
                    End If
                Next
                'the EAV sequence
                CCIR_SAVEAV.I_FORTHWORD = &H90
                datab.Add(CByte(CCIR_SAVEAV.I_FIRSTWORD))
                datab.Add(CByte(CCIR_SAVEAV.I_SECONDWORD))
                datab.Add(CByte(CCIR_SAVEAV.I_THIRDWORD))
                datab.Add(CByte(CCIR_SAVEAV.I_FORTHWORD))
                If Image_StreamSaveandTX(datab.ToArray(GetType(Byte)), True) = False Then
                    Return False
                Else
                    datab.Clear()
                End If

                idx_byte_loc = idx_byte_loc + 4
                progress_testcard.Value = idx_line
                System.Windows.Forms.Application.DoEvents()
            Next

            datab.Add(CByte(&H0))   'add EOF_H input serial data stream
            datab.Add(CByte(&H0))   'add EOF_L input serial data stream
            If Image_StreamSaveandTX(datab.ToArray(GetType(Byte)), True) = False Then
                Return False
            Else
                datab.Clear()
            End If

            '****************************************debugging only fill image rest with 0****************************************
            For idx_byte = 0 To (32 - 1)
                'fill buffer with zero's 32 * 0
                datab.Add(CByte(&H0))
            Next

            ' The 32 zeros guarantee at least one full packet, and b_Complete then sends whatever
            ' remains after it as a short packet.
            If Image_StreamSaveandTX(datab.ToArray(GetType(Byte)), True, True, True) = False Then
                Return False
            Else
                datab.Clear()
            End If
            Return True
        End If


    End Function
    ''' <summary>
    ''' Optionally appends d to a .c2l file named after the test-card name box, optionally pads d to
    ''' 32 bytes, then hands it to Image_ProtocolTransmit with one retry.
    ''' </summary>
    Private Function Image_StreamSaveandTX(ByVal d() As Byte, ByVal bmode As Boolean, Optional ByVal b_padding As Boolean = False, Optional ByVal b_Complete As Boolean = False) As Boolean
#Region "file declarations"
        'binary file declarations
        Dim m_stream As System.IO.FileStream
        Dim m_binarywriter As System.IO.BinaryWriter
        'binary file declarations
        Dim filename As String
#End Region

        If chktofile.Checked = True Then
            If Not Trim(txttcname.Text) = "" Then
                ' The relative name resolves against the process's current directory, and opening
                ' in Append mode on every call means a later run with the same name adds to the
                ' old file instead of replacing it.
                filename = txttcname.Text & ".c2l"
            Else
                filename = "default.c2l"
            End If

            m_stream = New System.IO.FileStream(filename, System.IO.FileMode.Append, System.IO.FileAccess.Write)
            m_binarywriter = New System.IO.BinaryWriter(m_stream)
            m_binarywriter.BaseStream.Seek(0, SeekOrigin.End)
            m_binarywriter.Write(d, 0, d.Length)
            m_binarywriter.Close()
        End If

        ' Padding happens after the file write, so the file holds d unpadded; ReDim Preserve d(31)
        ' gives d a length of 32, with any new elements zero.
        If b_padding Then
            'add padding to the end of the data stream to force the board
            'to finish write and return
            Dim temp_length As Integer
            Dim idx_byte As Integer
            temp_length = d.Length - 1
            ReDim Preserve d(31)
            For idx_byte = 0 To (31 - temp_length)
                'fill buffer with zero's 32 * 0
                d(temp_length + idx_byte) = CByte(0)
            Next
        End If

        ' A failed transmit is tried once more. d is already queued, so the retry adds nothing
        ' and sends the unacknowledged packet again.
        If Not Image_ProtocolTransmit(d, bmode, b_Complete) Then
            If Not Image_ProtocolTransmit(New Byte() {}, bmode, b_Complete) Then
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Adds d to databuffer and sends at most one 32 byte packet per call. Anything beyond that
    ''' stays queued for later calls or for the b_Complete flush. Returns False when the unit does
    ''' not acknowledge a packet.
    ''' </summary>
    Private Function Image_ProtocolTransmit(ByVal d() As Byte, ByVal bmode As Boolean, Optional ByVal b_Complete As Boolean = False) As Boolean
        Dim packet() As Byte = {0}
        Dim databuffer2 As New ArrayList
        Dim limiter() As Byte = {0}
        ' Expected reply bytes passed to sendBytes together with the 1000 argument.
        Dim ackReply() As Byte = {83, 2, &H40, &H95}
        Dim idx_sendbyte, i_length As Integer

        For idx_sendbyte = 0 To d.Length - 1
            databuffer.Add(d(idx_sendbyte))
        Next

        ' After TrimToSize the Capacity of a non-empty queue equals its Count, so this test is on
        ' how many bytes are waiting.
        databuffer.TrimToSize()
        'data buffer must be at least 32 bytes before it is transmitted
        If databuffer.Capacity >= 32 Then

            'need to add the file opening details into the packet to store the
            'data that is flashed into the unit.
            databuffer2.Add(CByte(&H53))
            ' Packet layout: eight header bytes, that is &H53, &H27, &H22, the mode byte, the slot
            ' number, 0, and segment low and high, then 32 payload bytes and &H3F, 41 bytes in
            ' all. The mode byte is 0 when bmode is True and 3 otherwise; segment 300 is written
            ' as 44, 1.
            databuffer2.Add(CByte(&H27))
            databuffer2.Add(CByte(&H22))
            If bmode Then
                'This is bit mode 1 is add bit to write a near infinate file on the unit
                databuffer2.Add(CByte(&H0))
            Else
                databuffer2.Add(CByte(&H3))
            End If
            databuffer2.Add(CByte(testcard))
            databuffer2.Add(CByte(&H0))
            databuffer2.Add(CByte(segment Mod &H100))
            databuffer2.Add(CByte(Int(segment / &H100)))
            Dim databuff3 As New ArrayList
            ' databuff3 is a snapshot taken before the 32 bytes are removed from the front of
            ' databuffer, so both the payload and any re-queue come from it.
            databuff3 = databuffer.Clone 'Ugly hack to accomodate for VB.NET bug
            For idx_sendbyte = 0 To 31
                databuffer2.Add(CByte(databuff3.Item(idx_sendbyte)))
                databuffer.RemoveAt(0)
            Next
            databuffer2.Add(CByte(&H3F))

            packet = databuffer2.ToArray(GetType(Byte))
            cur_scaler.sendBytes(packet, ackReply, 1000)

            'Wait Loop for SIS to return before packet re-check
            If cur_scaler.sis_back = False Then
                ' One 300 ms wait is allowed for sis_back. The flag ends false on every path, so
                ' the next packet waits afresh. Unacknowledged, the packet's bytes go back to the
                ' front of the queue and the segment stays, so the caller's retry sends it again.
                System.Threading.Thread.Sleep(300)
                If cur_scaler.sis_back = True Then
                    cur_scaler.sis_back = False
                Else
                    databuffer.InsertRange(0, databuff3.GetRange(0, 32))
                    Return False
                End If
            Else
                cur_scaler.sis_back = False
            End If
            'increase the segment count by 1 for next packet
            segment = segment + 1

        End If

        'if this is the last byte then send any remaining data
        If b_Complete Then
            databuffer.TrimToSize()
            ' The short final packet has the same layout with the payload cut to what is left; its
            ' second byte is the payload count plus 7, which for 32 bytes would equal the &H27 of
            ' full packets.
            If databuffer.Capacity > 0 Then
                databuffer2.Clear()
                databuffer2.Add(CByte(&H53))
                databuffer2.Add(CByte(databuffer.Capacity + 7))
                databuffer2.Add(CByte(&H22))
                If bmode Then
                    'This is bit mode 1 is add bit to write a near infinate file on the unit
                    databuffer2.Add(CByte(&H0))
                Else
                    databuffer2.Add(CByte(&H3))
                End If
                databuffer2.Add(CByte(testcard))
                databuffer2.Add(CByte(&H0))
                databuffer2.Add(CByte(segment Mod &H100))
                databuffer2.Add(CByte(Int(segment / &H100)))
                For i_length = 0 To databuffer.Capacity - 1
                    If databuffer.Count > 0 Then
                        databuffer2.Add(CByte(databuffer(i_length)))
                    End If
                Next
                databuffer2.Add(CByte(&H3F))

                packet = databuffer2.ToArray(GetType(Byte))
                cur_scaler.sendBytes(packet, ackReply, 1000)
                'check for image fix check
                If cur_scaler.sis_back = False Then
                    System.Threading.Thread.Sleep(300)
                    ' The flushed bytes are copied but stay in databuffer; each send routine
                    ' clears it before its next transfer.
                    If cur_scaler.sis_back = True Then cur_scaler.sis_back = False Else Return False
                Else
                    cur_scaler.sis_back = False
                End If
                'increase the segment count by 1 for next packet
                segment = segment + 1
            End If
        End If
        Return True
    End Function

    Private Sub logo_enable(ByVal bshowhide As Boolean)
        TabPage_logo.Enabled = bshowhide
    End Sub
    ''' <summary>
    ''' Rescales from master, not from the current BackGround, so changes never compound: master 800
    ''' x 600 at 50 gives 400 x 300. It handles both ValueChanged and TextChanged, so one edit can
    ''' rescale twice.
    ''' </summary>
    Private Sub numlogoscale_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numlogoscale.ValueChanged, numlogoscale.TextChanged
        If b_initilizing = False Then
            Dim scaledWidth As Long
            Dim scaledHeight As Long
            Dim shrinkby As Double
            Dim hptr As System.IntPtr
            hptr = Nothing
            scaledWidth = master.Width * (numlogoscale.Value / 100)
            shrinkby = master.Height / master.Width
            scaledHeight = scaledWidth * shrinkby
            BackGround = master.GetThumbnailImage(scaledWidth, scaledHeight, Nothing, hptr)

            PictureBox.Image = BackGround
            txtlogoSwidth.Text = BackGround.Height
            txtlogoSHeight.Text = BackGround.Width
            txtlogoSPerc.Text = Format((BackGround.Width / master.Width) * 100, "###") & "%"
        End If
    End Sub

    ''' <summary>
    ''' Loads a new image for whichever tab is visible and refreshes the size displays of both tabs;
    ''' bimage_mode records whether the test-card tab was the visible one.
    ''' </summary>
    Private Sub mnu_load_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Load_logo.Click, btn_load_tc.Click
        If b_initilizing = False Then
            If TabPage_testcard.Visible = True Then
                bimage_mode = True
            Else
                bimage_mode = False
            End If
            If OpenImage() Then
                PictureBox.Image = BackGround
                pic_testcard.SizeMode = PictureBoxSizeMode.StretchImage
                ' If the value was not already 100, this raises numlogoscale_ValueChanged, which
                ' replaces BackGround with a full-size copy of master before the lines below read
                ' it.
                numlogoscale.Value = 100
                pic_testcard.Image = BackGround
                txtlogowidth.Text = BackGround.Height
                txtlogoheight.Text = BackGround.Width

                txtlogoSwidth.Text = BackGround.Height
                txtlogoSHeight.Text = BackGround.Width
                txtlogoSPerc.Text = Format((BackGround.Width / master.Width) * 100, "###") & "%"

                lbl_tc_height.Text = BackGround.Height
                lbl_tc_width.Text = BackGround.Width

                txtscaleheight_value.Text = BackGround.Height
                txtscalewidth_value.Text = BackGround.Width
                txtTCscaledPerc_value.Text = Format((BackGround.Width / master.Width) * 100, "###") & "%"

            End If
        End If

    End Sub

    Private Sub mnu_program_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_program_tc.Click, btn_Program_logo.Click
        ' The load and program controls stay disabled for the whole transfer, since DoEvents
        ' inside the conversion and send loops would otherwise let another click start a second
        ' transfer over the same shared buffers.
        Menufile.Enabled = False
        btn_Load_logo.Enabled = False
        btn_load_tc.Enabled = False
        btn_Program_logo.Enabled = False
        btn_program_tc.Enabled = False
        ' Packets are acknowledged only in this state, and another tool on the unit may have left
        ' it in its own.
        cur_scaler.cur_statue = UART_STATE.TESTCARD
        ' The test-card path runs when its tab is visible; otherwise the logo path runs only if
        ' the logo tab is enabled.
        If TabPage_testcard.Visible = True Then
            testcard_program()
            progress_testcard.Value = 0
        ElseIf TabPage_logo.Enabled Then
            ' ProcessLogo refreshes IMAGE444bytes and the preview from the current image and key
            ' settings before logo_program compresses them.
            ProcessLogo(sender, e)
            logo_program()
            progress_logo.Value = 0
        End If
        Menufile.Enabled = True
        btn_Load_logo.Enabled = True
        btn_load_tc.Enabled = True
        btn_Program_logo.Enabled = True
        btn_program_tc.Enabled = True
    End Sub

    ''' <summary>
    ''' Rebuilds the preview when the mouse is released over the softness control rather than on
    ''' every value change.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NumericUpDown1.MouseUp
        If Not b_initilizing Then
            ProcessLogo(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter in the softness control rebuilds the preview, unless the form is still
    ''' initialising.
    ''' </summary>
    Private Sub NumericUpDown1_Enter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NumericUpDown1.KeyUp
        If Not b_initilizing And e.KeyCode = Keys.Enter Then
            ProcessLogo(sender, e)
        End If
    End Sub

    Private Sub PicKeyColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicKeyColor.Click
        ' A Dim'd Color is Color.Empty. This sets the key to Color.Empty, which ProcessLogo skips,
        ' and the swatch shows its ambient back colour. The preview is rebuilt only on the next
        ' ProcessLogo.
        Dim tempcolor As Color
        KeyColor = tempcolor
        PicKeyColor.BackColor = tempcolor
    End Sub

    Private Sub PicKeyColor2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicKeyColor2.Click
        ' Same reset as PicKeyColor_Click, applied to the second key.
        Dim tempcolor As Color
        KeyColor2 = tempcolor
        PicKeyColor2.BackColor = tempcolor
    End Sub

    Private Sub cmdAbortTestcard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbortTestcard.Click
        ' Takes effect only where a loop polls babort after DoEvents, which is inside
        ' testcard_convert_422; a transfer already sending is not interrupted.
        babort = True
    End Sub

    Private Sub mnu_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_exit.Click
        Me.Close()
    End Sub

    Private Sub combScaler_list_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combScaler_list.SelectedIndexChanged
        ' The combo lists only units with slots, so the unit is found by its name. Demo entries
        ' name no unit and leave cur_scaler unchanged.
        Dim named As Scaler = Tested_S_List.Find(Function(s) s.scaler_display = combScaler_list.SelectedItem)
        If named IsNot Nothing Then
            cur_scaler = named
            Me.Text = "Still Image Store: " & cur_scaler.scaler_display
            cur_scaler.cur_statue = UART_STATE.TESTCARD
        End If
    End Sub
End Class
