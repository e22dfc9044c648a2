'-------------------------------------------------------------------------------
'
'   A V R   C O M M A N D S
'
'   Link to the PSR-B10T unit over the FTDI USB cable (D2XX driver "ftd2xx").
'   The unit raises CTS while it is there. A command is one byte followed by
'   its arguments, and the unit answers every command either with data or with
'   the acknowledge byte "K" (&H4B). Bytes it doesn't know, such as the 0 byte
'   Form1 sends while CTS is low, get no answer.
'
'   cmd       arguments         answer
'   "T" &H54  -                 "K"                   test
'   "I" &H49  -                 code lo, code hi,     device code and
'                               major, minor          software version
'   "A" &H41  addr lo, addr hi  "K"                   set EEPROM address
'   "W" &H57  value             "K"                   write at address, address + 1
'   "R" &H52  -                 value                 read at address, address + 1
'   "S" &H53  -                 rpm lo, rpm hi        live engine rpm
'   "X" &H58  -                 "K"                   apply new settings,
'                                                     leave command mode
'
'   An answer that is missing (read timeout) or wrong sets comErr = 1.
'
'-------------------------------------------------------------------------------
Module AVRcommand_mod

    Public ftHandle As IntPtr
    Public ftConnectStatus As Byte      ' 0 not connected, 1 connected
    Public avrConnectStatus As Byte     ' 0 not connected, 1 connected
    Public comErr As Byte               ' 0 ok, 1 error
    Public AvrDeviceVerTxt As String = ""
    Public AvrSoftwareVer As String = ""

    Private Const BAUD_RATE As UInt32 = 38400
    Private Const TIMEOUT_MS As UInt32 = 300
    Private Const CTS_ON As UInt32 = &H10
    Private Const ACK As Byte = &H4B
    Private Const CMD_TEST As Byte = &H54
    Private Const CMD_IDENT As Byte = &H49
    Private Const CMD_ADDRESS As Byte = &H41
    Private Const CMD_WRITE As Byte = &H57
    Private Const CMD_READ As Byte = &H52
    Private Const CMD_RPM As Byte = &H53
    Private Const CMD_APPLY As Byte = &H58

    '---
    ' D2XX functions, FT_STATUS 0 = OK
    '---
    Public Declare Function FT_Open Lib "ftd2xx" (ByVal iDevice As Integer, ByRef ftHandle As IntPtr) As Integer
    Public Declare Function FT_Close Lib "ftd2xx" (ByVal ftHandle As IntPtr) As Integer
    Public Declare Function FT_SetBaudRate Lib "ftd2xx" (ByVal ftHandle As IntPtr, ByVal dwBaudRate As UInt32) As Integer
    Public Declare Function FT_SetTimeouts Lib "ftd2xx" (ByVal ftHandle As IntPtr, ByVal dwReadTimeout As UInt32, ByVal dwWriteTimeout As UInt32) As Integer
    Public Declare Function FT_Purge Lib "ftd2xx" (ByVal ftHandle As IntPtr, ByVal dwMask As UInt32) As Integer
    Public Declare Function FT_GetStatus Lib "ftd2xx" (ByVal ftHandle As IntPtr, ByRef dwRxBytes As UInt32, ByRef dwTxBytes As UInt32, ByRef dwEventStatus As UInt32) As Integer
    Public Declare Function FT_Write Lib "ftd2xx" (ByVal ftHandle As IntPtr, ByVal lpBuffer As String, ByVal dwBytesToWrite As UInt32, ByRef lpdwBytesWritten As UInt32) As Integer
    Public Declare Function FT_WriteBytes Lib "ftd2xx" Alias "FT_Write" (ByVal ftHandle As IntPtr, ByVal lpBuffer() As Byte, ByVal dwBytesToWrite As UInt32, ByRef lpdwBytesWritten As UInt32) As Integer
    Public Declare Function FT_Read Lib "ftd2xx" (ByVal ftHandle As IntPtr, ByVal lpBuffer() As Byte, ByVal dwBytesToRead As UInt32, ByRef lpdwBytesReturned As UInt32) As Integer
    Public Declare Function FT_SetRts Lib "ftd2xx" (ByVal ftHandle As IntPtr) As Integer
    Public Declare Function FT_ClrRts Lib "ftd2xx" (ByVal ftHandle As IntPtr) As Integer
    Public Declare Function FT_GetModemStatus Lib "ftd2xx" (ByVal ftHandle As IntPtr, ByRef lpdwModemStatus As UInt32) As Integer

    '---
    ' Open the first FTDI device and set up the line
    '---
    Public Sub AVR_FT_Connect()
        ' A handle left from a lost connection is closed first, so the device can be opened again.
        If ftHandle <> IntPtr.Zero Then
            FT_Close(ftHandle)
            ftHandle = IntPtr.Zero
        End If
        If FT_Open(0, ftHandle) <> 0 Then
            comErr = 1
            Exit Sub
        End If
        FT_SetBaudRate(ftHandle, BAUD_RATE)
        FT_SetTimeouts(ftHandle, TIMEOUT_MS, TIMEOUT_MS)
        FT_Purge(ftHandle, 3)
        ftConnectStatus = 1
        comErr = 0
    End Sub

    Public Sub AVR_SetRTS(ByVal level As Byte)
        If level = 1 Then
            FT_SetRts(ftHandle)
        Else
            FT_ClrRts(ftHandle)
        End If
    End Sub

    '---
    ' 1 when the unit raises CTS, else 0
    '---
    Public Function AVR_GetCTS() As Byte
        Dim status As UInt32
        If FT_GetModemStatus(ftHandle, status) <> 0 Then Return 0
        If (status And CTS_ON) <> 0 Then Return 1
        Return 0
    End Function

    '---
    ' Send a command and wait for rxLen answer bytes. Clears comErr first and sets it to 1 when
    ' the command can't be sent or the answer doesn't come in full within the read timeout.
    '---
    Private Function Exchange(ByVal tx() As Byte, ByVal rxLen As UInt32) As Byte()
        Dim rx(rxLen - 1) As Byte
        Dim n As UInt32

        comErr = 0
        If FT_WriteBytes(ftHandle, tx, tx.Length, n) <> 0 Or n <> tx.Length Then
            comErr = 1
            Return rx
        End If
        If FT_Read(ftHandle, rx, rxLen, n) <> 0 Or n <> rxLen Then comErr = 1
        Return rx
    End Function

    '---
    ' Send a command that is answered by the acknowledge byte
    '---
    Private Sub Command(ByVal tx() As Byte)
        Dim rx() As Byte
        rx = Exchange(tx, 1)
        If rx(0) <> ACK Then comErr = 1
    End Sub

    Public Sub AVR_TestCom()
        Command(New Byte() {CMD_TEST})
    End Sub

    '---
    ' Device name from the 16-bit device code, and software version as "major.minor" ("1.04")
    '---
    Public Sub AVR_ReadDeviceIdent()
        Dim rx() As Byte
        Dim code As UInt32

        rx = Exchange(New Byte() {CMD_IDENT}, 4)
        If comErr = 1 Then Exit Sub
        code = rx(0) + rx(1) * 256
        AvrDeviceVerTxt = device_mod.GetDeviceName(code)
        AvrSoftwareVer = rx(2).ToString() & "." & rx(3).ToString("00")
    End Sub

    Public Sub AVR_SetAddress(ByVal address As UInt32)
        Command(New Byte() {CMD_ADDRESS, address And &HFF, (address >> 8) And &HFF})
    End Sub

    Public Sub AVR_WriteEeprom(ByVal value As Byte)
        Command(New Byte() {CMD_WRITE, value})
    End Sub

    Public Function AVR_ReadEeprom() As Byte
        Dim rx() As Byte
        rx = Exchange(New Byte() {CMD_READ}, 1)
        Return rx(0)
    End Function

    '---
    ' Read n bytes of the image from address 16 as hex text, two digits a byte. On an error the
    ' reading stops and the text is filled up with "FF" (blank), so it always has 2 * n digits.
    '---
    Public Function ReadAllEep(ByVal n As UInt32) As String
        Dim hexTxt As String = ""
        Dim i As UInt32
        Dim value As Byte

        AVR_SetAddress(16)
        If comErr = 0 Then
            For i = 1 To n
                value = AVR_ReadEeprom()
                If comErr = 1 Then Exit For
                hexTxt = hexTxt & value.ToString("X2")
            Next i
        End If
        Return hexTxt.PadRight(n * 2, "F"c)
    End Function

    Public Sub AVR_ApplyNewSettings()
        Command(New Byte() {CMD_APPLY})
    End Sub

    '---
    ' Live engine rpm, 0 on an error
    '---
    Public Function AVR_ReadRpm() As Integer
        Dim rx() As Byte
        rx = Exchange(New Byte() {CMD_RPM}, 2)
        If comErr = 1 Then Return 0
        Return rx(0) + rx(1) * 256
    End Function

End Module
