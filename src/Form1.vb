' Lets the user choose a frequency in MHz by typing, turning the mouse wheel or dragging a slider,
' and sends it to a device behind an FTDI D2XX USB interface. Load restores the saved frequency
' and step, opens the device and pulses an output bit. Each later change calls SetDatas and then
' SetFrequency, in that order. The text of Frequency is the shared state: handlers parse it with
' Val and mirror it on a TrackBar in hundredths of a MHz. The range radio buttons set Lower_freq
' and Upper_freq, and closing the form releases the handle and saves the settings.
Imports System.Text.RegularExpressions


Public Class Form1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Each step of the list is restored. Any other saved value leaves the designer default
        ' "10kHz".
        If My.Settings.delta_f = 100 Then ComboBox1.Text = "100kHz"
        If My.Settings.delta_f = 50 Then ComboBox1.Text = "50kHz"
        If My.Settings.delta_f = 20 Then ComboBox1.Text = "20kHz"
        If My.Settings.delta_f = 10 Then ComboBox1.Text = "10kHz"
        If My.Settings.delta_f = 9 Then ComboBox1.Text = "9kHz"
        If My.Settings.delta_f = 5 Then ComboBox1.Text = "5kHz"
        If My.Settings.delta_f = 1 Then ComboBox1.Text = "1kHz"
        If My.Settings.delta_f = 0.1 Then ComboBox1.Text = "100Hz"
        If My.Settings.delta_f = 0.01 Then ComboBox1.Text = "10Hz"
        If My.Settings.delta_f = 0.001 Then ComboBox1.Text = "1Hz"

        ListBox1.SelectedItem = "auto bpf"
        f0 = My.Settings.f0

        ' A stored zero means no frequency was saved yet, so 7.05 MHz is used.
        If f0 = 0 Then f0 = 7.05
        ' The slider counts hundredths of a MHz, so 7.05 MHz becomes 705. A value outside
        ' Minimum..Maximum makes the TrackBar throw, so it is held to the slider's ends.
        TrackBar1.Value = Math.Min(Math.Max(f0 * 100, TrackBar1.Minimum), TrackBar1.Maximum)
        Frequency.Text = Format(f0, "##.#####0")

        ' With FT_LIST_NUMBER_ONLY, the call only writes the count of attached FTDI devices into
        ' numDevs.
        ftstatus = FT_ListDevices(numDevs, "", FT_LIST_NUMBER_ONLY)

        If numDevs > 0 Then

            ' When any device is listed, the one matching My_serial is opened. Otherwise the first
            ' device, index 0, is tried directly.
            ftstatus = Open_USB_Device_By_Serial_Number(My_serial)

        Else : ftstatus = FT_Open(0, lngHandle)

        End If

        ' Mask &HFF makes all eight pins outputs, and mode &H1 selects asynchronous bit-bang. In
        ' that mode each byte written sets the pin states directly.
        ftstatus = FT_SetBitMode(lngHandle, &HFF, &H1)
        ' In bit-bang mode the baud rate sets how fast written bytes are clocked onto the pins.
        ' The status tested below comes from this call.
        ftstatus = FT_SetBaudRate(lngHandle, 30000)

        If ftstatus <> FT_OK Then  ' Report error
            LoggerList = "Open Failed status=" & ftstatus
            echo.Text = LoggerList
            write.Enabled = False
        Else

            ' Drives bit 3 (&H8) high, low, high, low with half-second gaps. The Sleep calls run
            ' on the UI thread, so the window is frozen for about 1.5 s.
            ftstatus = FT_Write(lngHandle, Chr(&H8), 1, lngBytesWritten)
            System.Threading.Thread.Sleep(500)
            ftstatus = FT_Write(lngHandle, Chr(&H0), 1, lngBytesWritten)
            System.Threading.Thread.Sleep(500)
            ftstatus = FT_Write(lngHandle, Chr(&H8), 1, lngBytesWritten)
            System.Threading.Thread.Sleep(500)
            ftstatus = FT_Write(lngHandle, Chr(&H0), 1, lngBytesWritten)

            ' The text is built by concatenation, so "Success!" is followed by the device count,
            ' the FT_LIST_NUMBER_ONLY constant and "1" with no separators.
            echo.Text = "Success!" & numDevs & FT_LIST_NUMBER_ONLY & 1
            write.Enabled = True

        End If

    End Sub

    Private Sub write_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles write.Click

        ' Val reads only the leading number, so "7.05x" gives 7.05 and an empty box gives 0. The
        ' slider below is clamped to its own ends, not to Lower_freq or Upper_freq.
        SetDatas(Val(Frequency.Text))
        SetFrequency(Trim(send_freq))


        TrackBar1.Value = Math.Min(Math.Max(Val(Frequency.Text) * 100, TrackBar1.Minimum), TrackBar1.Maximum)

        echo.Text = SendText

    End Sub


    Private Sub Form1_Close(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.FormClosed

        ' Runs on FormClosed, after the form is gone. The frequency is saved from the box as text
        ' parsed by Val, and the step is saved in kHz, the form Load compares against.
        ftstatus = FT_Close(lngHandle)
        My.Settings.f0 = Val(Frequency.Text)
        My.Settings.MCLK = NumericUpDown2.Value
        My.Settings.delta_f = delta_f
        My.Settings.Save()


    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Me.Close()

    End Sub

    Private Sub Form1_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Keeps Frequency focused whenever the window is activated, so mouse-wheel turns reach
        ' Frequency_MouseWheel.
        Frequency.Select()

    End Sub

    Private Sub Frequency_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Frequency.MouseWheel

        Dim wheel_step As Decimal


        ' One notch of a standard wheel reports a Delta of plus or minus 120. Only the sign is
        ' used, so a fast multi-notch turn still moves one step.
        WheelValue = e.Delta

        ' A delta from -1 to 1 leaves wheel_step at zero, so the event only re-clamps, reformats
        ' and resends.
        If WheelValue > 1 Then

            wheel_step = delta_f

        ElseIf WheelValue < -1 Then

            wheel_step = delta_f * -1

        End If

        ' The step is in kHz, so dividing by 1000 gives MHz. For example, 7.0 with a 10 kHz step
        ' becomes 7.01. The result is then clamped to the limits.
        Frequency.Text = Val(Frequency.Text) + wheel_step / 1000

        If Val(Frequency.Text) >= Upper_freq Then

            ' The top limit itself is excluded. With Upper_freq 8 the result is held at 7.999.
            Frequency.Text = Upper_freq - 0.001

        End If

        If Val(Frequency.Text) < Lower_freq Then

            Frequency.Text = Lower_freq

        End If

        Frequency.Text = Format(Val(Frequency.Text), "##.#####0")

        lngBytesWritten = 0

        ' Inside the slider's range the TrackBar is left where it is. It is moved only when the
        ' frequency reaches or passes an end.
        If Val(Frequency.Text) * 100 >= TrackBar1.Maximum Then

            TrackBar1.Value = TrackBar1.Maximum

        ElseIf Val(Frequency.Text) * 100 <= TrackBar1.Minimum Then

            TrackBar1.Value = TrackBar1.Minimum

        End If

        SetDatas(Val(Frequency.Text))
        SetFrequency(send_freq)

        write.Enabled = True

        RichTextBox1.Text = Lower_freq

    End Sub

    Private Sub NumericUpDown2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown2.ValueChanged

        ' The box holds MHz, so 25 becomes 25,000,000. Any result below 5,000,000 is replaced by
        ' 50,000,000, not by the lower limit.
        MCLK = NumericUpDown2.Value * 1000000
        If MCLK < 5000000 Then
            MCLK = 50000000
        End If

        RichTextBox1.Text = NumericUpDown2.Value


    End Sub


    Private Sub Frequency_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Frequency.TextChanged


        ' The pattern matches only when the text is made of digits and dots alone. Any other text
        ' triggers the beep.
        If Not Regex.IsMatch(Frequency.Text, "^[0-9.]+$") Then
            Beep()

            echo.Text = "error please input 0-9"

        End If
        ' Focus is pulled back to the box on every edit, including edits made by code such as the
        ' slider handler.
        Frequency.Focus()

    End Sub

    Private Sub RichTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged


    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

        ' Checking stores 0 and unchecking stores 1 in initialize0(5). Either way the current
        ' frequency is sent again so the new value takes effect.
        If CheckBox1.Checked = True Then
            initialize0(5) = 0
            SetDatas(Val(Frequency.Text))
            SetFrequency(Trim(send_freq))

        End If
        If CheckBox1.Checked <> True Then
            initialize0(5) = 1
            SetDatas(Val(Frequency.Text))
            SetFrequency(Trim(send_freq))
        End If

    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged

        ' Only L_or_M changes here. Nothing is sent until the next frequency change.
        If CheckBox2.Checked = True Then
            L_or_M = True

        End If

        If CheckBox2.Checked <> True Then
            L_or_M = False

        End If

    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll

        ' For example, 705 becomes 7.05 and is shown as "7.050000", since the format keeps six
        ' decimals.
        Frequency.Text = Format(TrackBar1.Value / 100, "##.#####0")

        ' Focus() both moves focus to the slider and returns whether that worked. The value is
        ' sent only when it returns True, though the box is updated either way.
        If TrackBar1.Focus = True Then

            SetDatas(Val(Frequency.Text))
            SetFrequency(Trim(send_freq))

            write.Enabled = True

        End If

    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            ' Each range sets the slider ends to its limits times 100, so 0.1 to 8 MHz becomes 10
            ' to 800. This range leaves div_x at its previous value.
            Lower_freq = 0.1
            Upper_freq = 8
            TrackBar1.Maximum = 800
            TrackBar1.Minimum = 10
        End If

    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked = True Then
            ' Sets div_x to 3 for the 0.5 to 90 MHz range. The slider ends of 50 and 9000 again
            ' follow the limits times 100.
            div_x = 3
            Lower_freq = 0.5
            Upper_freq = 90
            TrackBar1.Maximum = 9000
            TrackBar1.Minimum = 50
        End If


    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            ' Same pattern as the other ranges, with div_x 2 and a top of 70 MHz, which is 7000
            ' slider steps.
            div_x = 2
            Lower_freq = 0.5
            Upper_freq = 70
            TrackBar1.Maximum = 7000
            TrackBar1.Minimum = 50
        End If

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        ' Text that matches none of the entries leaves delta_f unchanged. The values are kHz and
        ' are saved as-is on close.
        If ComboBox1.Text = "100kHz" Then delta_f = 100
        If ComboBox1.Text = "50kHz" Then delta_f = 50
        If ComboBox1.Text = "20kHz" Then delta_f = 20
        If ComboBox1.Text = "10kHz" Then delta_f = 10
        If ComboBox1.Text = "9kHz" Then delta_f = 9
        If ComboBox1.Text = "5kHz" Then delta_f = 5
        If ComboBox1.Text = "1kHz" Then delta_f = 1
        ' The three sub-kHz entries are fractions of a kHz.
        If ComboBox1.Text = "100Hz" Then delta_f = 0.1
        If ComboBox1.Text = "10Hz" Then delta_f = 0.01
        If ComboBox1.Text = "1Hz" Then delta_f = 0.001

    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged

        If CheckBox4.Checked = True Then

            ' TopMost keeps the window above other windows while the box is checked.
            Me.TopMost = True

        Else

            Me.TopMost = False

        End If

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The device is opened again on every tick, with the same serial-or-index choice as Load.
        If numDevs > 0 Then

            ftstatus = Open_USB_Device_By_Serial_Number(My_serial)

        Else : ftstatus = FT_Open(0, lngHandle)

        End If

        ftstatus = FT_SetBitMode(lngHandle, &HFF, &H1)
        ftstatus = FT_SetBaudRate(lngHandle, 30000)
        ' SendData is built before the status check, but it is written only when the last setup
        ' call succeeded. Its whole length is passed to FT_Write.
        SendData = ChangeChip(&HF, 1)


        If ftstatus <> FT_OK Then  ' Report error
            LoggerList = "Open Failed status=" & ftstatus
            echo.Text = LoggerList
            write.Enabled = False

        Else

            ftstatus = FT_Write(lngHandle, SendData, SendData.Length, lngBytesWritten)
            echo.Text = "Success!" & numDevs & FT_LIST_NUMBER_ONLY & 1
            write.Enabled = True
        End If


    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

        ' Each listed item copies its own text into bpf and resends the current frequency. An item
        ' matching none of the branches, or no selection, changes nothing and sends nothing.
        If ListBox1.SelectedItem = "no bpf" Then
            bpf = "no bpf"
            SetDatas(Val(Frequency.Text))
            SetFrequency(Trim(send_freq))
        ElseIf ListBox1.SelectedItem = "auto bpf" Then
            bpf = "auto bpf"
            SetDatas(Val(Frequency.Text))
            SetFrequency(Trim(send_freq))
        ElseIf ListBox1.SelectedItem = "0.5-1.2" Then
            bpf = "0.5-1.2"
            SetDatas(Val(Frequency.Text))
            SetFrequency(Trim(send_freq))
        ElseIf ListBox1.SelectedItem = "1.2-2.5" Then
            bpf = "1.2-2.5"
            SetDatas(Val(Frequency.Text))
            SetFrequency(Trim(send_freq))
        ElseIf ListBox1.SelectedItem = "2.5-5.5" Then
            bpf = "2.5-5.5"
            SetDatas(Val(Frequency.Text))
            SetFrequency(Trim(send_freq))
        ElseIf ListBox1.SelectedItem = "5.5-10.5" Then
            bpf = "5.5-10.5"
            SetDatas(Val(Frequency.Text))
            SetFrequency(Trim(send_freq))
        ElseIf ListBox1.SelectedItem = "10.5-18.5" Then
            bpf = "10.5-18.5"
            SetDatas(Val(Frequency.Text))
            SetFrequency(Trim(send_freq))
        ElseIf ListBox1.SelectedItem = "18.5-30" Then
            bpf = "18.5-30"
            SetDatas(Val(Frequency.Text))
            SetFrequency(Trim(send_freq))
        ElseIf ListBox1.SelectedItem = "30-70" Then
            bpf = "30-70"
            SetDatas(Val(Frequency.Text))
            SetFrequency(Trim(send_freq))


        End If

    End Sub

End Class
