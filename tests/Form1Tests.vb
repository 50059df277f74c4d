Imports System
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports RealTimeTest_timeSetEvent
Imports Xunit

' Each test drives a shown Form1 by its buttons, as a user does.
Public Class Form1Tests

    ''' <summary>
    ''' Showing the form raises its Load event, so controls are read and clicked only after that
    ''' setup has run; each caller disposes the form through Using.
    ''' </summary>
    Private Shared Function Shown() As Form1
        Dim form As New Form1()
        form.Show()
        Return form
    End Function

    Private Shared Sub Click(ByVal form As Form1, ByVal button As String)
        ' Controls(name) finds a direct child by its Name; a name not found leaves Nothing, and
        ' PerformClick then throws.
        CType(form.Controls(button), Button).PerformClick()
    End Sub

    ' The WriteDO lines that the PACNET stand-in printed.
    Private Shared Function Written(ByVal out As StringWriter) As String()
        ' Each stub write ends in NewLine, so RemoveEmptyEntries drops the empty tail: output "a"
        ' NewLine "b" NewLine gives two lines.
        Return out.ToString().Split(New String() {Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    <Fact>
    Public Sub StartOpensWithSlot1()
        Using form As Form1 = Shown()
            Assert.Equal("1", CType(form.Controls("cmbDOSlot"), ComboBox).SelectedItem)
        End Using
    End Sub

    <Fact>
    Public Sub SetPriorityCreatesTheKeyThenOverwritesTheValue()
        ' Passing False makes the delete quiet when the key is absent, so the first press must
        ' create the key.
        Registry.LocalMachine.DeleteSubKeyTree("System\MMTIMER", False)
        Using form As Form1 = Shown()
            form.Controls("txtPriority").Text = "150"
            Click(form, "btnPriority")
            ' GetValue returns the DWORD as a boxed Integer, so it equals 150; Nothing here would
            ' mean no value was written.
            Assert.Equal(150, Registry.GetValue("HKEY_LOCAL_MACHINE\System\MMTIMER", "Priority256", Nothing))
            form.Controls("txtPriority").Text = "201"
            Click(form, "btnPriority")
            Assert.Equal(201, Registry.GetValue("HKEY_LOCAL_MACHINE\System\MMTIMER", "Priority256", Nothing))
        End Using
    End Sub

    <Fact>
    Public Sub TimerWritesZeroThenTheHexValue()
        Dim out As New StringWriter()
        Console.SetOut(out)
        Using form As Form1 = Shown()
            CType(form.Controls("cmbDOSlot"), ComboBox).SelectedIndex = 2
            form.Controls("txtDOChannels").Text = "8"
            form.Controls("txtDOValue").Text = "FF"
            Click(form, "btntimeSetEvent")
            ' Waiting 2.5 s leaves room for at least two writes; the stub prints value with {2:X},
            ' so 0 shows as 0x0 and 255 as 0xFF.
            Thread.Sleep(2500)
            Click(form, "btntimeKillEvent")
        End Using
        Dim lines As String() = Written(out)
        Assert.True(lines.Length >= 2)
        Assert.Equal("WriteDO slot=2 channels=8 value=0x0", lines(0))
        Assert.Equal("WriteDO slot=2 channels=8 value=0xFF", lines(1))
    End Sub

    ' A second press of Start stops the first timer, so Stop ends every write.
    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    Public Sub StopEndsTheWrites(ByVal starts As Integer)
        Dim out As New StringWriter()
        Console.SetOut(out)
        Using form As Form1 = Shown()
            ' With starts = 2, both presses come before any wait.
            For i As Integer = 1 To starts
                Click(form, "btntimeSetEvent")
            Next
            Thread.Sleep(1500)
            Click(form, "btntimeKillEvent")
            Dim count As Integer = Written(out).Length
            Assert.Equal(1, count)
            ' The second wait checks that no timer, including one from an earlier Start, still
            ' writes after Stop.
            Thread.Sleep(1500)
            Assert.Equal(count, Written(out).Length)
        End Using
    End Sub
End Class
