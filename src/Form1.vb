' Toggles a digital output on a PAC I/O slot once per second with a periodic multimedia timer from
' mmtimer.dll, and can also store a timer priority value in the registry. Starting reads the slot,
' channel count and hex output value from the form, opens a port, sets 1 ms timer resolution and
' registers TimeProc as the callback. Stopping undoes those steps in reverse. TimeProc and the
' click handlers share hPort, iSlot, iDOChs and uDOValue.
Imports System
Imports System.Runtime.InteropServices
Imports PACNET

Public Class Form1

    Private Declare Function timeBeginPeriod Lib "mmtimer.dll" (ByVal period As System.UInt32) As System.UInt32
    Private Declare Function timeEndPeriod Lib "mmtimer.dll" (ByVal period As System.UInt32) As System.UInt32
    Private Declare Function timeSetEvent Lib "mmtimer.dll" (ByVal uDelay As System.UInt32, ByVal uResolution As System.UInt32, ByVal lpTimeProc As TimerCallback, ByVal dwUser As System.UIntPtr, ByVal fuEvent As System.UInt32) As System.UInt32
    Private Declare Function timeKillEvent Lib "mmtimer.dll" (ByVal uTimerID As System.UInt32) As System.UInt32

	<Flags()> _
	Public Enum fuEvent As System.UInt32
		TIME_ONESHOT = 0 	'/* program timer for single event */
		TIME_PERIODIC = 1	'/* program for continuous periodic event */
		TIME_CALLBACK_FUNCTION = &H0	'/* callback is function */
    End Enum

    Private Delegate Sub TimerCallback(ByVal uTimerID As System.UInt32, ByVal uMsg As System.UInt32, ByVal dwUser As System.UIntPtr, ByVal dw1 As System.UIntPtr, ByVal dw2 As System.UIntPtr)

    Public Shared Sub Main()
        Application.Run(My.Forms.Form1)
    End Sub

    Public hPort As System.IntPtr
    Public iSlot, iDOChs As Int32
    Public uDOValue As System.UInt32
    Private _bDOEnable As Boolean
    ''' <summary>
    ''' Kept in a field so the delegate stays referenced for as long as the native timer may call
    ''' it.
    ''' </summary>
    Private _timeproc As TimerCallback

    Private bled As Boolean = False
    Private uiTimerID As System.UInt32

    Public Sub New()
        MyBase.New()

        '
        ' Required for Windows Form Designer support.
        '
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' bled starts False, so the first tick (at 1000 ms) writes 0 and the second (at 2000 ms)
    ''' writes uDOValue, alternating from then on.
    ''' </summary>
    Private Sub TimeProc(ByVal uTimerID As System.UInt32, ByVal uMsg As System.UInt32, ByVal dwUser As System.UIntPtr, ByVal dw1 As System.UIntPtr, ByVal dw2 As System.UIntPtr)
        If bled = True Then
            PAC_IO.WriteDO(hPort, iSlot, iDOChs, uDOValue)	'Set DO high. 
            bled = False
        Else
            PAC_IO.WriteDO(hPort, iSlot, iDOChs, 0UI) 'Set DO Low. 
            bled = True
        End If
    End Sub

    Private Sub btnPriority_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPriority.Click
        Dim bRet As Boolean
        If PAC_Reg.RegKeyExist("HKEY_LOCAL_MACHINE\System\MMTIMER\") = False Then
            bRet = PAC_Reg.RegCreateKey("HKEY_LOCAL_MACHINE\System\MMTIMER\")
            ' A failure here only shows a message; the value is still written below.
            If bRet = False Then
                MessageBox.Show("Create registry key fail.(""HKEY_LOCAL_MACHINE\System\MMTIMER\"")" + ControlChars.Lf)
            End If
        End If

        Dim dwValue As System.UInt32
        ' Parsed as decimal; non-numeric or negative text throws here, before the registry is
        ' touched.
        dwValue = Convert.ToUInt32(txtPriority.Text)
        bRet = PAC_Reg.RegSetDWORD("HKEY_LOCAL_MACHINE\System\MMTIMER\Priority256", dwValue)
        If bRet = False Then
            MessageBox.Show("Set priority value fail.(pac_RegSetDWORD() function fail)" + ControlChars.Lf)
        End If
    End Sub

    Private Sub btntimeSetEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btntimeSetEvent.Click
        iSlot = Convert.ToInt32(cmbDOSlot.SelectedItem.ToString())
        iDOChs = Convert.ToInt32(txtDOChannels.Text)
        ' Parsed as hexadecimal, so "FF" gives 255.
        uDOValue = Convert.ToUInt32(txtDOValue.Text, 16)
        ' A second press first stops the running timer and closes its port.
        If _bDOEnable Then btntimeKillEvent_Click(sender, e)
        hPort = UART.Open("")
        ' Must be paired with timeEndPeriod(1) in the stop handler.
        timeBeginPeriod(1UI)
        _timeproc = New TimerCallback(AddressOf TimeProc)
        uiTimerID = timeSetEvent(1000UI, 1UI, _timeproc, System.UIntPtr.Zero, fuEvent.TIME_PERIODIC)
        _bDOEnable = True
    End Sub

    Private Sub btntimeKillEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btntimeKillEvent.Click
        ' The timer is killed before the port closes so no tick writes through a closed handle.
        timeKillEvent(uiTimerID)
        timeEndPeriod(1UI)
        UART.Close(hPort)
        _bDOEnable = False
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Preselects a slot so SelectedItem is not Nothing when starting.
        cmbDOSlot.SelectedIndex = 1
    End Sub
End Class
