Imports System.Windows.Forms
Imports Xunit

' One test a job of the program, each through Form1 as the program runs it. The words expected are
' the control word and the two FREQ0 words of 7.1 MHz (x4, MCLK 75 MHz) unless said otherwise.
Public Class JobTests
    Inherits FormTest

    ''' <summary>
    ''' 7.1 MHz x4 is 28.4 MHz, and 28.4e6 x 2^28 / 75e6 rounds to &amp;H60F04C7. Its low 14 bits
    ''' &amp;H4C7 and high 14 bits &amp;H183C each get the FREQ0 prefix &amp;H4000.
    ''' </summary>
    Shared ReadOnly Tuned71() As String = {"2038", "44C7", "583C"}

    ''' <summary>
    ''' The log is cleared after the text is set, so the decoded words are only those that the Tune
    ''' click sends.
    ''' </summary>
    Function Tune(ByVal frequency As String) As String()
        form.Frequency.Text = frequency
        Clear()
        form.write.PerformClick()
        Return Words()
    End Function

    <Fact>
    Sub Start_restores_7_05_MHz_when_nothing_is_saved_and_blinks_the_lamp()
        ' The last four bytes written at start toggle only the idle lamp bit &H8.
        Assert.Equal({"08", "00", "08", "00"}, Lines().Reverse().Take(4).Reverse())
        Assert.True(form.write.Enabled)
        Assert.Equal("7.050000", form.Frequency.Text)
        Assert.Equal(705, form.TrackBar1.Value)
    End Sub

    <Fact>
    Sub Tune_sends_the_control_word_and_FREQ0_with_the_filter_and_moves_the_slider()
        Assert.Equal(Tuned71, Tune("7.1"))
        Assert.Equal(4, FilterCode())
        ' One write of 100 bytes: the opening &HF byte plus three words of 33 bytes each, two per
        ' bit and a closing &HF.
        Assert.Equal(100, Lines().Single().Split(" "c).Length)
        Assert.Equal(710, form.TrackBar1.Value)
        ' 80 MHz lies past the band, and the slider ends at 7000 rather than 8000.
        Tune("80")
        Assert.Equal(7000, form.TrackBar1.Value)
    End Sub

    <Fact>
    Sub Wheel_steps_the_frequency_and_sends_it()
        form.ComboBox1.SelectedItem = "10kHz"
        form.Frequency.Text = "7.1"
        Clear()
        Raise(form.Frequency, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
        Assert.Equal("7.090000", form.Frequency.Text)
        Assert.Equal({"2038", "558A", "5833"}, Words())
    End Sub

    <Fact>
    Sub Slider_sets_the_frequency_in_hundredths_of_a_MHz_and_sends_it()
        form.TrackBar1.Value = 1420
        Clear()
        Raise(form.TrackBar1, "OnScroll", EventArgs.Empty)
        Assert.Equal("14.200000", form.Frequency.Text)
        ' 14.2 MHz falls in 10.5-18.5, so the filter code is 5.
        Assert.Equal({"2038", "498F", "7078"}, Words())
        Assert.Equal(5, FilterCode())
    End Sub

    <Fact>
    Sub Step_list_sets_the_step()
        form.ComboBox1.SelectedItem = "5kHz"
        Assert.Equal(5.0, delta_f)
        form.ComboBox1.SelectedItem = "100Hz"
        Assert.Equal(0.1, delta_f)
    End Sub

    <Fact>
    Sub Band_buttons_set_the_multiplier_and_the_slider_range()
        form.RadioButton3.Checked = True
        Assert.Equal(9000, form.TrackBar1.Maximum)
        ' Both band buttons give the same words, those of 7.1 MHz x6 = 42.6 MHz, and differ only
        ' in the slider range.
        Assert.Equal({"2038", "472B", "645A"}, Tune("7.1"))
        form.RadioButton1.Checked = True
        Assert.Equal(800, form.TrackBar1.Maximum)
        Assert.Equal({"2038", "472B", "645A"}, Tune("7.1"))
    End Sub

    <Fact>
    Sub Filter_list_resends_the_frequency_with_the_chosen_filter()
        form.Frequency.Text = "7.1"
        Clear()
        form.ListBox1.SelectedItem = "no bpf"
        Assert.Equal(Tuned71, Words())
        Assert.Equal(0, FilterCode())
    End Sub

    <Fact>
    Sub DAC_box_clears_and_sets_OPBITEN()
        form.Frequency.Text = "7.1"
        Clear()
        form.CheckBox1.Checked = True
        ' Checking the box clears &H20, the OPBITEN bit, from the control word &H2038.
        Assert.Equal({"2018", "44C7", "583C"}, Words())
        Clear()
        form.CheckBox1.Checked = False
        Assert.Equal(Tuned71, Words())
    End Sub

    <Fact>
    Sub Clock_box_sets_the_MCLK_of_the_tuning_word()
        form.NumericUpDown2.Value = 60
        ' With MCLK at 60 MHz, the same 28.4 MHz needs a tuning word 75/60 times larger.
        Assert.Equal({"2038", "45F9", "5E4B"}, Tune("7.1"))
    End Sub

    <Fact>
    Sub Front_enable_keeps_the_window_on_top()
        form.CheckBox4.Checked = False
        Assert.False(form.TopMost)
        form.CheckBox4.Checked = True
        Assert.True(form.TopMost)
    End Sub

    <Theory>
    <InlineData("7.2", "5kHz", "7.200000")>
    <InlineData("80", "100Hz", "80.000000")>
    Sub Close_saves_the_frequency_and_step_and_the_next_start_restores_them(ByVal frequency As String, ByVal stepSize As String, ByVal restored As String)
        form.ComboBox1.SelectedItem = stepSize
        form.Frequency.Text = frequency
        form.Button2.PerformClick()
        Assert.Equal("close", Lines().Last())
        ' Reload reads back the settings as they were saved, so the next start sees what closing
        ' stored rather than values held in memory.
        Global.DDS_34.My.Settings.Reload()
        form = Start()
        Assert.Equal(restored, form.Frequency.Text)
        Assert.Equal(stepSize, form.ComboBox1.Text)
    End Sub

    <Fact>
    Sub Timer_reopens_the_device_and_writes_the_idle_byte_with_the_filter_code()
        Tune("7.1")
        Clear()
        Raise(form.Timer1, "OnTick", EventArgs.Empty)
        ' &H4F is the idle byte &HF with filter code 4, the 5.5-10.5 band of 7.1 MHz, on bits 4 to
        ' 6.
        Assert.Equal({"4f"}, Lines())
        Assert.True(form.write.Enabled)
    End Sub

    <Fact>
    Sub Frequency_box_beeps_at_text_with_no_digit_and_no_dot()
        form.echo.Text = ""
        form.Frequency.Text = "7.1"
        Assert.Equal("", form.echo.Text)
        ' Text with neither a digit nor a dot makes Form1 write the error to echo.
        form.Frequency.Text = "abc"
        Assert.Equal("error please input 0-9", form.echo.Text)
    End Sub

End Class
