''' <summary>
''' The frequency plan: the AD9834 words for a receive frequency, clocked out through the
''' FT245's bit-bang pins together with the band-pass filter code.
''' </summary>
Module DDS

    ' Receive frequency and its limits in MHz, the wheel step in kHz, MCLK in Hz.
    Public f0 As Double
    Public delta_f As Double
    Public Lower_freq As Double
    Public Upper_freq As Double
    Public MCLK As Double
    Public div_x As Integer

    ' Bit i of the AD9834 control word: B28, OPBITEN, SIGN/PIB and DIV2 set (&H2038).
    Public initialize0() As Integer = {0, 0, 0, 1, 1, 1, 0, 0, 0, 0, 0, 0, 0, 1, 0, 0}

    Public L_or_M As Boolean
    Public bpf As String
    Public send_freq As String
    Public SendText As String
    Public SendData As String
    Public WheelValue As Integer

    ' Filter code i selects BandNames(i); an auto band runs from BandEdges(i - 1) to BandEdges(i).
    Private ReadOnly BandNames() As String = {"no bpf", "0.5-1.2", "1.2-2.5", "2.5-5.5", "5.5-10.5", "10.5-18.5", "18.5-30", "30-70"}
    Private ReadOnly BandEdges() As Double = {0.5, 1.2, 2.5, 5.5, 10.5, 18.5, 30, 70}
    Private filter_code As Integer

    ' Pins: &H1 SCLK, &H2 SDATA, &H4 FSYNC, &H8 idle lamp, &H70 the filter code.
    Public Function ChangeChip(ByVal pins As Integer, ByVal count As Integer) As String

        Return StrDup(count, Chr(pins Or (filter_code << 4)))

    End Function

    ' FSYNC low, MSB first, SDATA taken on the falling edge of SCLK.
    Private Function SendWord(ByVal word As Integer) As String

        Dim s As String = ""
        For bit As Integer = 15 To 0 Step -1
            Dim d As Integer = ((word >> bit) And 1) * &H2
            s &= ChangeChip(&H8 Or &H1 Or d, 1) & ChangeChip(&H8 Or d, 1)
        Next
        Return s & ChangeChip(&HF, 1)

    End Function

    Public Sub SetDatas(ByVal freq As Double)

        Dim dds_hz As Double = freq * 1000000 * 2 * div_x
        Dim ftw As Long = CLng(dds_hz * 2 ^ 28 / MCLK) And &HFFFFFFF
        Dim control As Integer = 0
        For i As Integer = 0 To 15
            control = control Or (initialize0(i) << i)
        Next

        filter_code = Math.Max(0, Array.IndexOf(BandNames, bpf))
        If bpf = "auto bpf" Then
            For i As Integer = 1 To 7
                If freq >= BandEdges(i - 1) And freq < BandEdges(i) Then filter_code = i
            Next
        End If

        send_freq = ChangeChip(&HF, 1) & SendWord(control) & SendWord(&H4000 Or (ftw And &H3FFF)) & SendWord(&H4000 Or (ftw >> 14))
        SendText = "DDS " & Format(dds_hz / 1000000, "0.000000") & " MHz  FTW " & Hex(ftw) & "  BPF " & BandNames(filter_code)

    End Sub

    Public Sub SetFrequency(ByVal data As String)

        ftstatus = FT_Write(lngHandle, data, Len(data), lngBytesWritten)

    End Sub

End Module
