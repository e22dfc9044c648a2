' Lets the user edit two ignition maps and related settings, save and load them as .zee text
' files, and program or read them back over a D2XX USB link to an AVR device. Form1_Load builds
' the map editing controls, then device_mod converts between the on-screen values, avrDataString
' and the dataArray EEPROM image. Timer1 polls the USB and AVR connection and enables the Read and
' Program buttons. Both buttons stop the timer and disable the menus while they talk to the
' device, then restore them. The print region captures the form from the screen and prints it
' scaled inside the page margins.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Number of RPM/angle point pairs in each map line, and the upper bound of the 1-based control
    ''' indices used by the NrIgnPoints handlers.
    ''' </summary>
    Private Const NrOfControls As Integer = 15
    ''' <summary>
    ''' Map #1 and map #2 each use one ClassDrawIgnMap for the RPM row and one for the angle row,
    ''' created in Form1_Load.
    ''' </summary>
    Public Ign1Rpm As ClassDrawIgnMap
    Public Ign1Angle As ClassDrawIgnMap
    Public Ign2Rpm As ClassDrawIgnMap
    Public Ign2Angle As ClassDrawIgnMap

    Private WithEvents printDocument1 As New System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Bitmap of the last form capture. CaptureScreen replaces it and printDocument1_PrintPage
    ''' draws it.
    ''' </summary>
    Dim memoryImage As Bitmap
    Private pageSetupDialog1 As New PageSetupDialog
    Private PrintDialog1 As New PrintDialog

    ''' <summary>
    ''' Full path of the last file saved or opened. Only its file name part is shown in
    ''' LabelFileName.
    ''' </summary>
    Dim strFilename As String = ""
    Dim data As UInt32
    ''' <summary>
    ''' Receives the byte count written by FT_Write and the event status from FT_GetStatus in
    ''' Timer1_Tick.
    ''' </summary>
    Dim bW As UInt32

    ' RX variables
    Dim cnt As Byte = 0
    Dim rxData(256) As Byte
    ''' <summary>
    ''' rxSize and txSize receive the queue sizes from FT_GetStatus.
    ''' </summary>
    Dim rxSize As UInt32
    ' TX variables
    Dim txSize As UInt32

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    '-------------------------
    '
    '   F O R M   L O A D
    '
    '-------------------------
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '------------------------
        '
        '  M A P    C O N T R O L
        '
        '------------------------

        Dim OFFSET_RPM As Integer = 86
        ' The label row sits 18 pixels above the RPM row at x = 86 - 3 = 83. The angle row sits at
        ' y = 80 + 18 + 2 = 100, just under the RPM row.
        Dim LINE_RPM As Integer = 80

        ' first: create the rpm legend
        Dim drawIgnMap As New ClassDrawIgnMap
        drawIgnMap.DrawPointLabel(GroupBoxIgnMap1, OFFSET_RPM - 3, LINE_RPM - 18, NrOfControls)

        ' ignition setup map #1
        ' two lines: RPM, angle
        Ign1Rpm = MapControlMod.CreateMapLine("rpm", GroupBoxIgnMap1, OFFSET_RPM, LINE_RPM, NrOfControls)
        ' Both rows of a map use the same x offset and NrOfControls, so point i of the RPM row
        ' lines up with point i of the angle row.
        Ign1Angle = MapControlMod.CreateMapLine("angle", GroupBoxIgnMap1, OFFSET_RPM, LINE_RPM + 18 + 2, NrOfControls)
        ' Value is set to the full 15 points before Minimum is raised to 4, so all points start
        ' enabled.
        NrIgnPointsMap1.Value = NrOfControls ' over-ruled by sub ShowDataString
        NrIgnPointsMap1.Minimum = 4

        ' ignition setup map #2
        ' two lines: RPM, angle
        Call drawIgnMap.DrawPointLabel(GroupBoxIgnMap2, OFFSET_RPM - 3, LINE_RPM - 18, NrOfControls)

        Ign2Rpm = MapControlMod.CreateMapLine("rpm", GroupBoxIgnMap2, OFFSET_RPM, LINE_RPM, NrOfControls)
        Ign2Angle = MapControlMod.CreateMapLine("angle", GroupBoxIgnMap2, OFFSET_RPM, LINE_RPM + 18 + 2, NrOfControls)
        NrIgnPointsMap2.Value = NrOfControls ' over-ruled by sub ShowDataString
        NrIgnPointsMap2.Minimum = 4


        '------------------------
        '
        '  O T H E R
        '
        '------------------------

        ComboGPO1.SelectedIndex = 0

        ' CollectData builds avrDataString from the freshly created controls, and
        ' ConvertAvrStringToEepData turns it into dataArray. The chart is drawn only after both
        ' steps.
        device_mod.CollectData()
        device_mod.ConvertAvrStringToEepData(device_mod.avrDataString)

        ' Init and draw ignition curve graph
        ChartMode.ChartInit()
        ChartMode.DrawIgnChart()

        ' Gives pageSetupDialog1 a PageSettings object, so printExecute can read its Margins even
        ' if Page Setup was never opened.
        initPageSetupDialog()

    End Sub


    '--------------------------------
    '
    '   F I L E    S A V E
    '
    '--------------------------------
    Private Sub SaveToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem1.Click
        ' Saving needs both maps' RPM points to pass their checks, where a return value of 1 means
        ' an error. After that, CollectData must produce a non-empty avrDataString. The string is
        ' written unchanged as the file contents.
        Dim Writer As System.IO.StreamWriter


        If device_mod.ControlRpmPointsMap1() = 1 Then
            MsgBox("Check RPM points in ignition map #1!", MsgBoxStyle.OkOnly, "Error!")
            Exit Sub
        End If
        If device_mod.ControlRpmPointsMap2() = 1 Then
            MsgBox("Check RPM points in ignition map #2!", MsgBoxStyle.OkOnly, "Error!")
            Exit Sub
        End If

        device_mod.CollectData()

        If (device_mod.avrDataString = vbNullString) Then
            MsgBox("Nothing to save!", MsgBoxStyle.OkOnly, "Error!")
            Exit Sub
        End If

        With SaveFileDialog1
            .DefaultExt = "zee"            ' Set extension
            .FileName = "*.zee"      ' Set default filename
            .Filter = "*.zee|*.zee"          ' Set filename filter
            .FilterIndex = 1
            .InitialDirectory = ""      ' Set initial path
            .OverwritePrompt = True            ' Selects overwrite warning
            .Title = "Save .zee File"          ' Set header title
            .RestoreDirectory = True           ' Restores current directory
        End With

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strFilename = SaveFileDialog1.FileName
            LabelFileName.Text = Path.GetFileName(strFilename)
            ' False makes the StreamWriter overwrite an existing file. The dialog has already
            ' asked before overwriting.
            Writer = New StreamWriter(strFilename, False)
            Writer.Write(device_mod.avrDataString)
            Writer.Close()
            Writer = Nothing
        End If

    End Sub

    '--------------------------------
    '
    '   F O R M   F I L E   O P E N
    '
    '--------------------------------
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click

        ' Both data strings are cleared before the dialog opens. If the user cancels,
        ' avrDataString stays empty, the length check exits, and no form values change.
        Dim Reader As System.IO.StreamReader
        Dim Position As UInt32
        Dim Length As UInt32

        device_mod.avrDataString = ""
        Func_mod.flashDataString = ""

        OpenFileDialog1.FileName = "*.zee" ' Set default filename

        With OpenFileDialog1
            .Filter = "*.zee|*.zee"          ' Set filename filter
            .FilterIndex = 1
            .InitialDirectory = ""      ' Set initial path
            .Title = "Open .zee File"          ' Set header title
            .RestoreDirectory = True           ' Restores current directory
        End With

        '-------------------------
        '   R E A D    D A T A 
        '-------------------------
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strFilename = OpenFileDialog1.FileName
            LabelFileName.Text = Path.GetFileName(strFilename)
            Reader = New StreamReader(strFilename)
            device_mod.avrDataString = Reader.ReadToEnd()
            Reader.Close()
            Reader = Nothing
        End If

        If device_mod.avrDataString.Length = 0 Then Exit Sub

        '-------------------------
        '   G E T    D E V I C E   
        '-------------------------
        Position = Func_mod.GetDataPosition(device_mod.avrDataString, "00:", 0)
        ' Field "00:" must match DEVICE_NAME. If it does not, the sub exits before ShowDataString,
        ' so the form keeps its old values even though avrDataString now holds the file text.
        Length = Func_mod.GetDataLength(device_mod.avrDataString, Position)

        If device_mod.avrDataString.Substring(Position, Length) <> DEVICE_NAME Then
            MsgBox("Incompatible data!", MsgBoxStyle.OkOnly, "Error!")
            Exit Sub
        End If

        '-------------------------
        '   G E T   D E S C R
        '-------------------------
        Position = Func_mod.GetDataPosition(device_mod.avrDataString, "03:", 0)
        ' Field "03:" holds the free-text description, which goes straight into LabelDescription
        ' and is later written to the AVR by ButtonProgram_Click.
        Length = Func_mod.GetDataLength(device_mod.avrDataString, Position)
        LabelDescription.Text = device_mod.avrDataString.Substring(Position, Length)

        '-------------------------
        ' SHOW DATA in F O R M
        '-------------------------
        device_mod.ShowDataString()

    End Sub

    '-----------------------------------------
    '
    ' E E P R O M    P R O G R A M M I N G
    '
    '-----------------------------------------
    Private Sub ButtonProgram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonProgram.Click
        ' This local cnt hides the form-level field. It counts consecutive write failures at the
        ' same index.
        Dim cnt As Byte
        Dim dataString As String
        Dim tempAvrEepByte(2048) As Byte
        Dim idx As UInt32
        Dim verifyOk As Boolean


        ' skip if USB device is not connected
        If AVRcommand_mod.ftConnectStatus <> 0 Then

            ' Nothing is checked or sent when ftConnectStatus is 0, but the progress bar is still
            ' hidden and Timer1 re-enabled at the end.
            If device_mod.ControlRpmPointsMap1() = 1 Then
                MsgBox("Check RPM points in ignition map #1!", MsgBoxStyle.OkOnly, "Error!")
                Exit Sub
            End If
            If device_mod.ControlRpmPointsMap2() = 1 Then
                MsgBox("Check RPM points in ignition map #2!", MsgBoxStyle.OkOnly, "Error!")
                Exit Sub
            End If

            ' The timer is stopped so its polling does not send USB traffic in the middle of the
            ' write, and the buttons and menus are disabled so the user cannot start a second
            ' transfer.
            Timer1.Enabled = False
            EnableAllFunctions(False)

            ProgressBar.Value = 0
            ProgressBar.Visible = True
            cnt = 0

            ' collect data from GUI and 
            ' convert to EEPROM map
            CollectData()
            ' dataArray is rebuilt from the current screen values, so the device receives exactly
            ' what the form shows and not what was last loaded.
            ConvertAvrStringToEepData(avrDataString)


            LabelRead.Text = "---"
            LabelRead.BackColor = Color.Gainsboro

            LabelProgram.BackColor = Color.Khaki
            LabelProgram.Text = "programming"
            Application.DoEvents()

            '-----------------------------------
            '
            '   Write Image tp AVR
            '
            '-----------------------------------
            AVR_SetAddress(16) ' set interlock at start

            ' Byte idx of dataArray goes to device address idx + 16, since writing starts after
            ' AVR_SetAddress(16).
            idx = 0
            ' On success the index advances and the retry counter resets. On failure the address
            ' is set again to idx + 16 and the same byte is retried. The third failure in a row
            ' sets comErr to 1 and ends the loop. For example, two failures and then a success at
            ' idx 40 leave cnt at 0 and move on to idx 41.
            Do While idx < dataArraySize
                Call AVR_WriteEeprom(dataArray(idx))
                If comErr = 0 Then
                    idx = idx + 1
                    cnt = 0
                Else
                    AVR_SetAddress(idx + 16)
                    cnt = cnt + 1
                    If cnt = 3 Then
                        comErr = 1
                        Exit Do
                    End If
                End If
                ' Progress is the share of bytes written so far. With dataArraySize 1024 and idx
                ' 512, this gives 512 / 1024 * 100 = 50.
                ProgressBar.Value = CInt(idx / dataArraySize * 100)
                Application.DoEvents()
            Loop

            ' cnt reaches 3 only when the retry loop gave up, so the description and the verify
            ' step are skipped in that case.
            If cnt < 3 Then
                ' write description
                WriteDescriptionToAvr(LabelDescription.Text)

                ' comErr is checked after WriteDescriptionToAvr, so a failed description write
                ' also skips the verify step.
                If comErr <> 1 Then

                    '---------------------------------------
                    '   Verify Image in AVR with base image
                    '---------------------------------------
                    LabelProgram.BackColor = Color.Gold
                    LabelProgram.Text = "verifying"
                    Application.DoEvents()

                    ' verify
                    dataString = ConvertAvrEepDataToString(ReadAllEep(dataArraySize))

                    ' ConvertAvrStringToEepData overwrites dataArray, so the intended image is
                    ' copied out first. After the comparison, dataArray holds the data read back
                    ' from the device.
                    For idx = 0 To 2047
                        tempAvrEepByte(idx) = dataArray(idx)
                    Next idx
                    ConvertAvrStringToEepData(dataString)

                    ' Only the first dataArraySize bytes are compared. The first mismatch sets
                    ' comErr and prevents AVR_ApplyNewSettings from running.
                    verifyOk = True
                    For idx = 0 To dataArraySize - 1
                        If tempAvrEepByte(idx) <> dataArray(idx) Then
                            comErr = 1
                            verifyOk = False
                            Exit For
                        End If
                    Next idx

                    ' leave COMMODE
                    If verifyOk Then AVR_ApplyNewSettings()
                End If
            End If

            ' The label shows ok when comErr is 0 and error when it is 1. No other value changes
            ' the label.
            If comErr = 0 Then
                LabelProgram.BackColor = Color.LightGreen
                LabelProgram.Text = "ok"
            End If

            If comErr = 1 Then
                LabelProgram.BackColor = Color.Salmon
                LabelProgram.Text = "error"
            End If

            ' This turns the Read and Program buttons back on even for an unsupported device. The
            ' next timer tick sets them again from the connection status.
            EnableAllFunctions(True)
        End If

        ProgressBar.Visible = False
        Timer1.Enabled = True

    End Sub
    '----------------------------------------------------------------------
    '
    '   E E P R O M    R E A D
    '
    '----------------------------------------------------------------------
    Private Sub ButtonRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRead.Click


        ' skip if USB device is not connected
        If AVRcommand_mod.ftConnectStatus <> 0 Then

            ' Stops polling and locks the controls for the whole read, as ButtonProgram_Click
            ' does.
            Timer1.Enabled = False
            EnableAllFunctions(False)

            ' control the progressbar
            ProgressBar.Value = 0
            ProgressBar.Visible = True

            LabelProgram.Text = "---"
            LabelProgram.BackColor = Color.Gainsboro

            LabelRead.BackColor = Color.Khaki
            LabelRead.Text = "reading"
            Application.DoEvents()

            '-----------------------------------
            '
            '   R E A D   A L L   D A T A 
            '
            '-----------------------------------
            avrEepDataString = ReadAllEep(dataArraySize)

            ' The EEPROM is read a second time and the two strings are compared. Any difference
            ' marks the read as failed, so a transfer error is not shown as valid data.
            If comErr <> 1 Then
                LabelRead.BackColor = Color.Gold
                LabelRead.Text = "verifying"
                Application.DoEvents()

                If avrEepDataString <> ReadAllEep(dataArraySize) Then comErr = 1
            End If

            If comErr = 1 Then
                LabelRead.BackColor = Color.Salmon
                LabelRead.Text = "error"
            Else
                ' OK, so transfer to form
                ' first also read the description
                LabelDescription.Text = ReadDescriptionFromAvr()

                ' The file name label is cleared because the form values now come from the device
                ' and not from a file.
                LabelRead.BackColor = Color.LightGreen
                LabelRead.Text = "ok"

                LabelFileName.Text = ""

                ' The raw EEPROM string is converted to the text format that ShowDataString and
                ' the file functions use.
                avrDataString = ConvertAvrEepDataToString(avrEepDataString)
                ShowDataString()
            End If

            EnableAllFunctions(True)
        End If

        ProgressBar.Visible = False
        Timer1.Enabled = True

    End Sub

    '------------------------------------------
    '
    '   T I M E R   T I C K
    '
    '------------------------------------------
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Runs as a two-level state machine. ftConnectStatus tracks the USB driver and
        ' avrConnectStatus tracks the AVR behind it. The AVR is only probed when the USB link is
        ' usable. Any exception raised during a tick is caught and ignored, so the next tick tries
        ' again.
        Try
            Dim checkAvr As Boolean = True

            '----------------------
            '   no D2XX ? Connect !
            '----------------------
            If AVRcommand_mod.ftConnectStatus = 0 Then

                ' try to enumerate D2xx device
                AVR_FT_Connect()
                ' If enumeration fails, the AVR check is skipped for this tick and the next tick
                ' tries to connect again.
                If comErr = 1 Then
                    checkAvr = False
                Else
                    ' set RTS low ( no breakpoint )
                    AVR_SetRTS(0)
                End If

            Else
                ' read RPM and SEG values
                ' stop checking if driver not opened
                If FT_GetStatus(AVRcommand_mod.ftHandle, rxSize, txSize, bW) <> 0 Then
                    ' A non-zero FT_GetStatus result means the driver handle no longer works. Both
                    ' statuses are reset so that the next tick connects again from the start.
                    ftConnectStatus = 0
                    avrConnectStatus = 0
                    checkAvr = False
                End If

            End If

            If checkAvr Then
                '----------------------
                '   AVR not found ?
                '----------------------
                If AVR_GetCTS() = 0 Then
                    ' A CTS of 0 counts as the AVR being absent. A null byte is then written to
                    ' the USB device.
                    avrConnectStatus = 0
                    ' avrConnectStatus is reset here, so once CTS comes back the test and
                    ' identification below run again.
                    FT_Write(AVRcommand_mod.ftHandle, vbNullChar, 1, bW)
                ElseIf avrConnectStatus <> 1 Then

                    '----------------------
                    '   D E V I C E  
                    '----------------------
                    If FT_Purge(AVRcommand_mod.ftHandle, 3) <> 0 Then comErr = 1 : Exit Sub

                    ' Identification runs only while avrConnectStatus is not 1, so it runs once
                    ' per connection and not on every tick. A failed purge exits the tick before
                    ' the status labels are updated.
                    EnableAllFunctions(False)
                    AVR_TestCom()
                    AVR_ReadDeviceIdent()
                    EnableAllFunctions(True)

                    ' check error
                    If comErr = 1 Then
                        ' comErr from AVR_TestCom or AVR_ReadDeviceIdent decides whether the AVR
                        ' counts as connected.
                        avrConnectStatus = 0
                    Else
                        avrConnectStatus = 1
                    End If
                End If
            End If

            '---------------------
            '   F T   S T A T U S
            '---------------------
            If ftConnectStatus = 0 Then
                ' Disable FleProgramming
                FileToolStripMenuItem.Enabled = False
                ' Controls
                TextBoxFTconnect.BackColor = Color.Salmon
                TextBoxFTconnect.Text = "not connected"
            End If
            ' The File menu follows the USB link only, so saving and opening files also needs the
            ' USB device to be connected.
            If ftConnectStatus = 1 Then
                FileToolStripMenuItem.Enabled = True
                TextBoxFTconnect.BackColor = Color.LightGreen
                TextBoxFTconnect.Text = "connected"
            End If

            '---------------------
            '   A V R    S T A T U S
            '---------------------
            If avrConnectStatus = 0 Then
                ' When the AVR is lost, its version strings are cleared. The next identification
                ' must then fill them in again before the buttons can be used.
                TextBoxAVRconnect.BackColor = Color.Salmon
                TextBoxAVRconnect.Text = "not connected"
                TextBoxSoftwareVer.BackColor = Color.Gainsboro
                TextBoxSoftwareVer.Text = ""
                ButtonRead.Enabled = False
                ButtonProgram.Enabled = False
                AvrDeviceVerTxt = ""
                AvrSoftwareVer = ""
            End If
            If avrConnectStatus = 1 Then
                TextBoxAVRconnect.BackColor = Color.SkyBlue
                ' Read and Program are enabled only when the reported device text equals
                ' DEVICE_NAME. Any other device is shown as not supported.
                If AvrDeviceVerTxt = DEVICE_NAME Then
                    TextBoxAVRconnect.Text = AvrDeviceVerTxt
                    ButtonRead.Enabled = True
                    ButtonProgram.Enabled = True
                End If
                If AvrDeviceVerTxt <> DEVICE_NAME Then
                    TextBoxAVRconnect.Text = "not supported"
                    ButtonRead.Enabled = False
                    ButtonProgram.Enabled = False
                End If
                TextBoxSoftwareVer.BackColor = Color.SkyBlue
                TextBoxSoftwareVer.Text = AvrSoftwareVer
            End If

        Catch ex As Exception
        End Try

    End Sub
    '-------------------------------------------------
    ' 
    ' functions, but Exit
    '
    '-------------------------------------------------
    Sub EnableAllFunctions(ByVal _Enable As Boolean)
        ' Toggles the same four controls on or off. The Read and Program buttons are later set
        ' again from the connection status by Timer1_Tick.
        If _Enable = False Then
            ButtonProgram.Enabled = False
            ButtonRead.Enabled = False
            FileToolStripMenuItem.Enabled = False
            AboutToolStripMenuItem.Enabled = False
        End If
        If _Enable = True Then
            ButtonProgram.Enabled = True
            ButtonRead.Enabled = True
            FileToolStripMenuItem.Enabled = True
            AboutToolStripMenuItem.Enabled = True
        End If
    End Sub

    Private Sub ConnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormMonitor.Show()
    End Sub
    '-------------------------------------------------
    ' A B O U T   F O R M
    '-------------------------------------------------
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click

        FormAbout.Show()

    End Sub

    '--------------------------------
    ' Change # ign setup points for MAP 1
    '--------------------------------
    Private Sub NrIgnPoints1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NrIgnPointsMap1.ValueChanged
        ' Disables the points above the chosen count and enables points 1 to the count. For Value
        ' 10, max is 11. The first loop runs i from 16 down to 11, skips 16, and disables 15 down
        ' to 11. The second loop enables 1 to 10.
        Dim max As Integer = Convert.ToInt32(NrIgnPointsMap1.Value + 1)
        Dim i As Integer

        ' The loop starts one past the last control. The check below skips index 16, because the
        ' controls are indexed 1 to NrOfControls.
        For i = NrOfControls + 1 To max Step -1
            If i < NrOfControls + 1 Then
                Ign1Rpm.Rpm(i).Enabled = False
                Ign1Angle.Angle(i).Enabled = False
            End If
        Next i

        ' Re-enabling every point up to the count handles growing the count, such as 10 to 12,
        ' after the first loop has handled shrinking it.
        For i = 1 To CInt(NrIgnPointsMap1.Value)
            Ign1Rpm.Rpm(i).Enabled = True
            Ign1Angle.Angle(i).Enabled = True
        Next i

        ' The chart is redrawn so it shows only the points now enabled.
        DrawIgnChart()
    End Sub

    '--------------------------------
    ' Change # ign setup points for MAP 2
    '--------------------------------
    Private Sub NrIgnPointsMap2_ValueChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NrIgnPointsMap2.ValueChanged
        ' Same disable and enable logic as NrIgnPoints1_ValueChanged, applied to map #2's rows.
        Dim max As Integer = Convert.ToInt32(NrIgnPointsMap2.Value + 1)
        Dim i As Integer
        For i = NrOfControls + 1 To max Step -1
            If i < NrOfControls + 1 Then
                Ign2Rpm.Rpm(i).Enabled = False
                Ign2Angle.Angle(i).Enabled = False
            End If
        Next i

        For i = 1 To CInt(NrIgnPointsMap2.Value)
            Ign2Rpm.Rpm(i).Enabled = True
            Ign2Angle.Angle(i).Enabled = True
        Next i
        DrawIgnChart()
    End Sub

    ''' <summary>
    ''' The RPM row is copied first and the angles last. Setting NrIgnPointsMap2.Value raises its
    ''' ValueChanged handler when the value differs, which enables the matching points and redraws
    ''' the chart before the angles arrive.
    ''' </summary>
    Private Sub CopyMap1ToMap2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyMap1ToMap2.Click

        ' rpm
        MapControlMod.RpmLineCopy(Ign1Rpm, Ign2Rpm, NrOfControls)
        ' number of points
        NrIgnPointsMap2.Value = NrIgnPointsMap1.Value
        ' angles
        MapControlMod.AngleLineCopy(Ign1Angle, Ign2Angle, NrOfControls)
    End Sub

    ''' <summary>
    ''' Mirror of CopyMap1ToMap2_Click, copying in the other direction in the same order.
    ''' </summary>
    Private Sub CopyMap2ToMap1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyMap2ToMap1.Click
        ' rpm
        MapControlMod.RpmLineCopy(Ign2Rpm, Ign1Rpm, NrOfControls)
        ' number of points
        NrIgnPointsMap1.Value = NrIgnPointsMap2.Value
        ' angles
        MapControlMod.AngleLineCopy(Ign2Angle, Ign1Angle, NrOfControls)
    End Sub

    ''' <summary>
    ''' 85 and 0 are the bounds passed for increasing and decreasing every angle of a map's angle
    ''' row.
    ''' </summary>
    Private Sub ButtonIgn1Plus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonIgn1Plus.Click
        MapControlMod.AngleLineInc(Ign1Angle, NrOfControls, 85)
    End Sub
    Private Sub ButtonIgn1Minus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonIgn1Minus.Click
        MapControlMod.AngleLineDec(Ign1Angle, NrOfControls, 0)
    End Sub

    Private Sub ButtonIgn2Plus_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonIgn2Plus.Click
        MapControlMod.AngleLineInc(Ign2Angle, NrOfControls, 85)
    End Sub

    Private Sub ButtonIgn2Minus_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonIgn2Minus.Click
        MapControlMod.AngleLineDec(Ign2Angle, NrOfControls, 0)
    End Sub

    '-------------------------------------------------------------
    '
    '  Handler: F I L E - N E W
    '
    '-------------------------------------------------------------
    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        ' File New only opens FormDescription. It does not reset any map values.
        FormDescription.Show()
    End Sub

    Private Sub MonitorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MonitorToolStripMenuItem.Click
        FormMonitor.Show()
    End Sub

    ''' <summary>
    ''' Swaps the colours and ON/OFF labels of the three GPO1 panels, so the centre panel reads ON
    ''' when not inverted and OFF when inverted.
    ''' </summary>
    Private Sub GpoOnOff_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gpo1Invert.CheckedChanged
        ' normal ON/OFF text
        If Gpo1Invert.Checked = False Then
            PanelGpo1Left.BackColor = Color.SkyBlue
            PanelGpo1Center.BackColor = Color.Salmon
            PanelGpo1Righ.BackColor = Color.SkyBlue

            LabelGpo1Left.Text = "OFF"
            LabelGpo1Center.Text = "ON"
            LabelGpo1Right.Text = "OFF"
        Else ' invert ON-OFF-text
            PanelGpo1Left.BackColor = Color.Salmon
            PanelGpo1Center.BackColor = Color.SkyBlue
            PanelGpo1Righ.BackColor = Color.Salmon

            LabelGpo1Left.Text = "ON"
            LabelGpo1Center.Text = "OFF"
            LabelGpo1Right.Text = "ON"
        End If
    End Sub

    ''' <summary>
    ''' Same swap for the GPO2 panels.
    ''' </summary>
    Private Sub Gpo2Invert_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Gpo2Invert.CheckedChanged
        ' normal ON/OFF text
        If Gpo2Invert.Checked = False Then
            PanelGpo2Left.BackColor = Color.SkyBlue
            PanelGpo2Center.BackColor = Color.Salmon
            PanelGpo2Righ.BackColor = Color.SkyBlue

            LabelGpo2Left.Text = "OFF"
            LabelGpo2Center.Text = "ON"
            LabelGpo2Right.Text = "OFF"
        Else ' invert ON-OFF-text
            PanelGpo2Left.BackColor = Color.Salmon
            PanelGpo2Center.BackColor = Color.SkyBlue
            PanelGpo2Righ.BackColor = Color.Salmon

            LabelGpo2Left.Text = "ON"
            LabelGpo2Center.Text = "OFF"
            LabelGpo2Right.Text = "ON"
        End If

    End Sub

    ''' <summary>
    ''' While MapSwitch is checked, the IgnitionMap control is disabled.
    ''' </summary>
    Private Sub MapSwitch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapSwitch.CheckedChanged
        If MapSwitch.Checked = True Then
            IgnitionMap.Enabled = False
        Else
            IgnitionMap.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The lobe length, minimum starting RPM and starting retard settings can be edited only while
    ''' kickback is enabled.
    ''' </summary>
    Private Sub KickbackEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KickbackEnable.CheckedChanged
        If KickbackEnable.Checked = True Then
            LobeLength.Enabled = True
            MinStartingRpm.Enabled = True
            StartingRetard.Enabled = True
        Else
            LobeLength.Enabled = False
            MinStartingRpm.Enabled = False
            StartingRetard.Enabled = False
        End If
    End Sub

    '-----------------------------------------------
    '
    ' G P O    1   S E T U P 
    '
    '-----------------------------------------------
    Private Sub ComboGPO1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboGPO1.SelectedIndexChanged
        ' PanelPJ2 is shown only for the second GPO1 entry, index 1.
        If ComboGPO1.SelectedIndex = 1 Then
            PanelPJ2.Visible = True
        Else
            PanelPJ2.Visible = False
        End If
    End Sub

#Region "Print form"

    '-------------------------------------------------------------
    '
    ' C A P T U R E   s c r e e n
    '
    '-------------------------------------------------------------
    Private Sub CaptureScreen()
        ' Copies the screen area under the form, at the form's location and size, into
        ' memoryImage. Any window lying over the form is also captured.
        Dim myGraphics As Graphics = Me.CreateGraphics()
        Dim s As Size = Me.Size
        ' The previous capture is disposed before it is replaced, so repeated prints do not keep
        ' old bitmaps alive.
        If memoryImage IsNot Nothing Then memoryImage.Dispose()
        memoryImage = New Bitmap(s.Width, s.Height, myGraphics)
        Dim memoryGraphics As Graphics = Graphics.FromImage(memoryImage)
        memoryGraphics.CopyFromScreen(Me.Location.X, Me.Location.Y, 0, 0, s)
        memoryGraphics.Dispose()
        myGraphics.Dispose()
    End Sub

    '-------------------------------------------------------------
    '
    ' printDocument1 printing event
    '
    '-------------------------------------------------------------
    Private Sub printDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles printDocument1.PrintPage
        ' The capture is stretched to fill the page inside the margins. Its aspect ratio is not
        ' kept, so it follows the page shape.
        e.Graphics.DrawImage(memoryImage, e.PageSettings.Margins.Left, e.PageSettings.Margins.Top, e.PageBounds.Width - e.PageSettings.Margins.Left - e.PageSettings.Margins.Right, e.PageBounds.Height - e.PageSettings.Margins.Top - e.PageSettings.Margins.Bottom)
    End Sub

    '-------------------------------------------------------------
    '
    ' i n i t P a g e S e t u p D i a l o g
    '
    '-------------------------------------------------------------
    Private Sub initPageSetupDialog()
        ' A fresh PageSettings here means printExecute starts with default margins.
        pageSetupDialog1.PageSettings = New PageSettings
    End Sub

    '-------------------------------------------------------------
    '
    ' p r i n t E x e c u t e
    '
    '-------------------------------------------------------------
    Private Sub printExecute()
        ' Refresh makes the newly selected tab show on screen before CaptureScreen copies it.
        Me.Refresh()  ' refresh the image on Form1
        CaptureScreen()
        ' The capture happens before the dialog opens. Cancelling the dialog leaves the capture
        ' unused and prints nothing.
        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            printDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            ' Pages are always printed in landscape, using the margins from the Page Setup dialog.
            printDocument1.DefaultPageSettings.Landscape = True
            printDocument1.DefaultPageSettings.Margins = pageSetupDialog1.PageSettings.Margins
            printDocument1.Print()
        End If
    End Sub

    Private Sub PageSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetupToolStripMenuItem.Click

        ' Each time the dialog opens it starts from new default settings, so earlier margin
        ' changes are not kept. Orientation is fixed to landscape.
        pageSetupDialog1.PageSettings = New PageSettings
        pageSetupDialog1.PageSettings.Landscape = True
        pageSetupDialog1.AllowOrientation = False
        pageSetupDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each print item selects its tab first, so the capture shows that tab.
    ''' </summary>
    Private Sub PrintIgnitionMap1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintIgnitionMap1ToolStripMenuItem.Click
        TabControl.SelectedTab = TabIgnMap1
        printExecute()
    End Sub

    Private Sub PrintIgnitionMap2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintIgnitionMap2ToolStripMenuItem.Click
        TabControl.SelectedTab = TabIgnMap2
        printExecute()
    End Sub

    Private Sub PrintMiscToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintMiscToolStripMenuItem.Click
        TabControl.SelectedTab = Misc
        printExecute()
    End Sub

#End Region

    ''' <summary>
    ''' Both compare checkboxes share EnableDisableChartLine to show or hide the other map's curve.
    ''' </summary>
    Private Sub CheckBoxCompareWithMap2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCompareWithMap2.CheckedChanged
        EnableDisableChartLine()
    End Sub

    Private Sub CheckBoxCompareWithMap1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCompareWithMap1.CheckedChanged
        EnableDisableChartLine()
    End Sub

    '--------------------------------
    '   MISC
    '--------------------------------
    Private Sub TriggerMode_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TriggerMode.ValueChanged
        ' The kickback group is disabled when TriggerMode is 1 and enabled for any other value.
        If TriggerMode.Value = 1 Then
            GroupBoxKickback.Enabled = False
        Else
            GroupBoxKickback.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Disposes the component container first. MyBase.Dispose still runs if that throws.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Designer-style control fields for map #2's point count, the GPO2 indicator panels and
    ''' labels, and the trigger mode selector.
    ''' </summary>
    Friend WithEvents NrIgnPointsMap2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents PanelGpo2Left As System.Windows.Forms.Panel
    Friend WithEvents LabelGpo2Left As System.Windows.Forms.Label
    Friend WithEvents PanelGpo2Righ As System.Windows.Forms.Panel
    Friend WithEvents LabelGpo2Right As System.Windows.Forms.Label
    Friend WithEvents PanelGpo2Center As System.Windows.Forms.Panel
    Friend WithEvents LabelGpo2Center As System.Windows.Forms.Label
    Friend WithEvents Gpo2Invert As System.Windows.Forms.CheckBox
    Friend WithEvents TriggerMode As System.Windows.Forms.NumericUpDown

End Class
