''' <summary>
''' Programming through units added in Configure Scalers, as the C# tests' Support adds them, and
''' connected to stand-ins on loopback addresses of their own (this run's block, hosts the C# tests
''' leave free). The first unit has no test card or logo slots, so the form lists only the second.
''' </summary>
Public Class SisProgramTests
    Implements IDisposable
    Private Shared ReadOnly Net As String = "127." & (Process.GetCurrentProcess().Id Mod 250 + 1) & ".0."
    Private ReadOnly slotless As New ScalerDevice.Device(Net & "200")
    Private ReadOnly device As New ScalerDevice.Device(Net & "201")
    Private ReadOnly form As c25compress.frm_mainTc
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "sis" & Guid.NewGuid().ToString("N"))
    Private ReadOnly shown As New List(Of String)

    Shared Sub New()
        ' Scaler traces every frame to the console, which the test host captures slowly.
        Console.SetOut(TextWriter.Null)
    End Sub

    Public Sub New()
        CommonLib.clsGlobal.dbSource = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WTSDB.mdb")
        Call New CommonLib.clsDB().setDB()
        slotless.Identity(217) = 0
        slotless.Identity(335) = 0
        Add(slotless, Net & "200")
        Add(device, Net & "201")
        Directory.CreateDirectory(folder)
        form = New c25compress.frm_mainTc()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        For Each unit As CommonLib.Scaler In Tested_S_List
            unit.close()
        Next
        Tested_S_List.Clear()
        slotless.Dispose()
        device.Dispose()
        Directory.Delete(folder, True)
    End Sub

    Private Shared Sub Add(unit As ScalerDevice.Device, address As String)
        unit.Start()
        Using assign As New CommonLib.frmScalerAssign()
            assign.Show()
            CType(SisTests.Member(assign, "txtName"), TextBox).Text = address
            Dim parts() As String = address.Split("."c)
            For i As Integer = 0 To 3
                CType(SisTests.Member(assign, "txtIP" & (i + 1)), TextBox).Text = parts(i)
            Next
            Dim before As Integer = Tested_S_List.Count
            CType(SisTests.Member(assign, "btnAdd"), Button).PerformClick()
            WaitFor(Function() Tested_S_List.Count > before)
            WaitFor(Function() Not Tested_S_List(before).busy AndAlso Tested_S_List(before).MsgRead.Count = 0)
        End Using
    End Sub

    Private Shared Function WaitFor(done As Func(Of Boolean)) As Boolean
        Dim finish As Date = Date.Now.AddSeconds(15)
        While Not done()
            If Date.Now > finish Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
        Return True
    End Function

    ' Presses a button while a timer answers each modal dialog with its default button and notes
    ' its title in shown. The click is posted, so that the timer runs again inside a dialog it opens.
    Private Sub Press(button As String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each modal As Form In New ArrayList(Application.OpenForms)
                                       Dim accept As IButtonControl = modal.AcceptButton
                                       If modal.Modal Then shown.Add(modal.Text)
                                       If modal.Modal AndAlso accept IsNot Nothing Then
                                           modal.BeginInvoke(New Action(AddressOf accept.PerformClick))
                                       ElseIf modal.Modal Then
                                           modal.DialogResult = DialogResult.Yes
                                       End If
                                   Next
                               End Sub
        timer.Start()
        CType(SisTests.Member(form, button), Button).PerformClick()
        timer.Stop()
    End Sub

    ' Every packet reached the stand-in whole and in order: S, length, write, mode, slot, 0,
    ' segment, data and 3F, all 41 bytes long but the last.
    Private Sub AssertCompletePackets(mode As Byte, slot As Byte, name As String)
        Dim sent As Long = CLng(SisTests.Member(form, "segment"))
        Assert.True(WaitFor(Function() device.Blocks.Count = sent))
        For i As Integer = 0 To device.Blocks.Count - 1
            Dim packet() As Byte = device.Blocks(i)
            Assert.True(i = device.Blocks.Count - 1 OrElse packet.Length = 41)
            Assert.Equal(New Byte() {&H53, CByte(packet.Length - 2), &H22, mode, slot, 0, CByte(i Mod 256), CByte(i \ 256)}, packet.Take(8).ToArray())
            Assert.Equal(&H3F, packet(packet.Length - 1))
        Next
        Assert.Contains(name, Text.Encoding.ASCII.GetString(device.Blocks(0)))
        Assert.Empty(slotless.Blocks)
    End Sub

    ' The bytes the packets carry, in order, without each packet's 8 byte head and its 3F.
    Private Function Payload() As Byte()
        Return device.Blocks.SelectMany(Function(packet) packet.Skip(8).Take(packet.Length - 9)).ToArray()
    End Function

    <Fact>
    Public Sub ATestCardLoadedAndProgrammedReachesItsSlot()
        ' Not named .png: Mono's file dialog thumbnails images on a thread that can deadlock with
        ' the Open click.
        Dim file As String = Path.Combine(folder, "card.img")
        SisTests.Noise(10, 4).Save(file, Imaging.ImageFormat.Png)
        CType(SisTests.Member(form, "OpenFileDialog"), OpenFileDialog).FileName = file
        Press("btn_load_tc")
        Assert.Equal(8, CType(SisTests.Member(form, "BackGround"), Image).Width)

        CType(SisTests.Member(form, "txttcname"), TextBox).Text = "card"
        CType(SisTests.Member(form, "numtcnumber"), NumericUpDown).Value = 3
        CType(SisTests.Member(form, "chktofile"), CheckBox).Checked = True
        Dim current As String = Directory.GetCurrentDirectory()
        Directory.SetCurrentDirectory(folder)
        Try
            Press("btn_program_tc")
        Finally
            Directory.SetCurrentDirectory(current)
        End Try

        AssertCompletePackets(0, 3, "card")
        Assert.True(System.IO.File.Exists(Path.Combine(folder, "card.c2l")))
        ' Each of the 4 image lines, from its FF 00 00 80 to its FF 00 00 90, holds the 4 pairs of
        ' its row, 4 bytes each.
        Dim lines() As String = BitConverter.ToString(Payload()).Split({"FF-00-00-80-"}, StringSplitOptions.None)
        For Each line As String In lines.Skip(lines.Length - 4)
            Assert.Equal(16 * 3, line.IndexOf("FF-00-00-90"))
        Next
    End Sub

    <Fact>
    Public Sub AKeyedLogoProgrammedReachesItsSlot()
        CType(SisTests.Member(form, "TabControl1"), TabControl).SelectedIndex = 1
        ' Row 1 is blue then red, so the first field's runs are 0 1 0 1 and the second's 1 2 1.
        Dim image As Bitmap = SisTests.RedAndBlue()
        For x As Integer = 0 To 15
            image.SetPixel(x, 1, If(x < 8, Color.Blue, Color.Red))
        Next
        SisTests.SetField(form, "BackGround", image)
        CType(SisTests.Member(form, "chkkeyer"), CheckBox).Checked = True
        CType(SisTests.Member(form, "txtlogoname"), TextBox).Text = "logo"
        CType(SisTests.Member(form, "numlogonumber"), NumericUpDown).Value = 2
        Press("btn_Program_logo")

        AssertCompletePackets(3, 2, "logo")
        ' After the 32 byte header, the second field's group (9 bytes) and the group count (2), the
        ' first field's group is padded with zeros, not the second field's first index.
        Assert.Equal(New Byte() {0, 1, 0, 1, 0, 0, 0, 0}, Payload().Skip(43).Take(8).ToArray())
    End Sub

    <Fact>
    Public Sub ALogoTheUnitDoesNotAcknowledgeReportsACommunicationsError()
        CType(SisTests.Member(form, "TabControl1"), TabControl).SelectedIndex = 1
        SisTests.SetField(form, "BackGround", SisTests.RedAndBlue())
        device.Dispose()
        Press("btn_Program_logo")

        Assert.Contains("Communications", shown)
    End Sub
End Class
