Imports System.Windows.Forms
Imports Xunit

' The rules that the jobs rest on: band edges, filter codes and a device that cannot be opened.
Public Class RuleTests
    Inherits FormTest

    ''' <summary>
    ''' A 10 kHz step down from 0.5 MHz or up from 70 MHz would leave the band, so the frequency
    ''' stays at or just under the edge.
    ''' </summary>
    <Theory>
    <InlineData("0.5", -120, ".500000")>
    <InlineData("70", 120, "69.999000")>
    Sub Wheel_keeps_the_stepped_frequency_inside_the_band(ByVal frequency As String, ByVal delta As Integer, ByVal expected As String)
        form.ComboBox1.SelectedItem = "10kHz"
        form.Frequency.Text = frequency
        Raise(form.Frequency, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, delta))
        Assert.Equal(expected, form.Frequency.Text)
    End Sub

    <Theory>
    <InlineData("5.5", 4)>
    <InlineData("0.4", 0)>
    <InlineData("70", 0)>
    Sub Auto_filter_takes_the_band_from_its_lower_bound_and_none_outside(ByVal frequency As String, ByVal code As Integer)
        ' The lower edge of each band is inside it, so 5.5 MHz takes code 4. 0.4 MHz and 70 MHz
        ' fall outside every band and send code 0.
        form.Frequency.Text = frequency
        ' Choosing another item first makes auto bpf a change, and the change resends the
        ' frequency.
        form.ListBox1.SelectedItem = "no bpf"
        form.ListBox1.SelectedItem = "auto bpf"
        Assert.Equal(code, FilterCode())
    End Sub

    <Fact>
    Sub A_named_filter_band_is_sent_whatever_the_frequency()
        form.Frequency.Text = "7.1"
        form.ListBox1.Items.Add("18.5-30")
        ' A named band is found by its text, so 18.5-30 sends code 6 even at 7.1 MHz.
        form.ListBox1.SelectedItem = "18.5-30"
        Assert.Equal(6, FilterCode())
    End Sub

    <Theory>
    <InlineData("")>
    <InlineData("OTHER")>
    Sub Open_fails_and_disables_Tune_with_no_device_or_another_serial(ByVal serial As String)
        Dim attached = Environment.GetEnvironmentVariable("FTD2XX_SERIAL")
        form.Close()
        Environment.SetEnvironmentVariable("FTD2XX_SERIAL", serial)
        Try
            form = Start()
            Assert.Equal("Open Failed status=1", form.echo.Text)
            Assert.False(form.write.Enabled)
        Finally
            ' The serial is restored even when an assert fails, so that later tests find the
            ' device.
            Environment.SetEnvironmentVariable("FTD2XX_SERIAL", attached)
        End Try
    End Sub

End Class
