Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

' Starts Form1 against the stand-in device and reads back what reached the pins from its log.
Module Device

    ReadOnly LogFile As String = Environment.GetEnvironmentVariable("FTD2XX_LOG")

    ' Clears the log and shows a new Form1, so that Form1_Load opens the device.
    Function Start() As Form1
        Clear()
        Dim form As New Form1
        form.Show()
        Return form
    End Function

    Sub Clear()
        File.WriteAllText(LogFile, "")
    End Sub

    ' Calls a control's own protected On... method, as Windows does for a wheel, scroll or tick.
    Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {args})
    End Sub

    Function Lines() As String()
        Return File.ReadAllLines(LogFile)
    End Function

    ' The 16-bit words clocked in: SDATA taken on each falling edge of SCLK while FSYNC is low.
    Function Words() As String()
        Dim result As New List(Of String), word As Integer = 0, count As Integer = 0, last As Integer = 0
        For Each line In Lines()
            For Each hexByte In line.Split(" "c)
                If hexByte = "close" Then Continue For
                Dim b As Integer = Convert.ToInt32(hexByte, 16)
                If (last And &H1) <> 0 And (b And &H5) = 0 Then word = word * 2 + ((b >> 1) And 1) : count += 1
                If (b And &H4) <> 0 And count > 0 Then result.Add(Hex(word)) : word = 0 : count = 0
                last = b
            Next
        Next
        Return result.ToArray()
    End Function

    ' The filter code on pins 4 to 6 of the last byte written.
    Function FilterCode() As Integer
        Dim bytes = Lines().Last().Split(" "c)
        Return (Convert.ToInt32(bytes.Last(), 16) >> 4) And 7
    End Function

End Module

' Each test starts Form1 as the program does and closes it as the user does, so that the next
' start finds the device closed and, as at a first start, no frequency saved.
Public MustInherit Class FormTest
    Implements IDisposable

    Protected form As Form1 = Start()

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        Global.DDS_34.My.Settings.f0 = 0
    End Sub

End Class
