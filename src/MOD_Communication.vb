' Drives a USB measurement device through the FTD2XX driver and turns its text replies into state
' on the main and info forms. OpenDevice runs a retry loop that opens and configures the port,
' sends the start-up queries, and reopens the port whenever a failed write or CloseDevice sets
' ERR_Status back to True. Read_Device polls the receive queue in its own loop, builds each reply
' up to a carriage return, and passes it to the main form through Invoke so the form's code runs
' on its own thread. The Return_ routines each take one such reply and update menus, labels, gain,
' correction factor or the displayed reading. Both loops run until the shared termination flag is
' set, and they share FT_Handle and FT_Status.
Imports System.Runtime.InteropServices

Module MOD_Communication

    ' Variables for FTDI Driver communications
    ' These codes are documented in the Programmers Guide
    Public termination As Boolean
    ''' <summary>
    ''' Set by Return_LambdaCorrection from the device's correction reply, parsed with the main
    ''' form's double_parser.
    ''' </summary>
    Public Correction_factor As Double
    ''' <summary>
    ''' Shared by OpenDevice, CloseDevice and Read_Device. CloseDevice forces it to FT_IO_ERROR, so
    ''' the rest of the setup chain is skipped and OpenDevice's inner loop tries again.
    ''' </summary>
    Private FT_Status As Integer
    ''' <summary>
    ''' Driver handle shared by every call in this module. IntPtr.Zero means no port is open;
    ''' CloseDevice resets it to that value after closing.
    ''' </summary>
    Public FT_Handle As IntPtr
    ''' <summary>
    ''' Filled by FT_GetQueueStatus on each Read_Device pass with the count of bytes waiting, then
    ''' compared against the main form's buffer thresholds.
    ''' </summary>
    Private FT_RxQ_Bytes As Integer
    Public buffer As String

    ' Cyclic Buffer Definitions
    Private Const FT_In_Buffer_Size As Integer = 1048576
    Private Const FT_In_Buffer_Index As Integer = 1048575

    Public Declare Function FT_OpenByDescription Lib "FTD2XX.DLL" Alias "FT_OpenEx" (ByVal Description As String, ByVal lngFlags As Integer, ByRef lngHandle As IntPtr) As Integer
    Public Declare Function FT_SetBaudRate Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr, ByVal lngBaudRate As Integer) As Integer
    Public Declare Function FT_SetDataCharacteristics Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr, ByVal byWordLength As Byte, ByVal byStopBits As Byte, ByVal byParity As Byte) As Integer
    Public Declare Function FT_SetFlowControl Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr, ByVal intFlowControl As Integer, ByVal byXonChar As Byte, ByVal byXoffChar As Byte) As Integer
    Public Declare Function FT_SetTimeouts Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr, ByVal lngReadTimeout As Integer, ByVal lngWriteTimeout As Integer) As Integer
    Public Declare Function FT_SetChars Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr, ByVal byEventChar As Byte, ByVal byEventCharEnabled As Byte, ByVal byErrorChar As Byte, ByVal byErrorCharEnabled As Byte) As Integer
    Public Declare Function FT_ResetDevice Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr) As Integer
    Public Declare Function FT_Purge Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr, ByVal lngMask As Integer) As Integer
    Public Declare Function FT_Close Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr) As Integer
    Public Declare Function FT_Write_String Lib "FTD2XX.DLL" Alias "FT_Write" (ByVal lngHandle As IntPtr, ByVal lpvBuffer As String, ByVal lngBufferSize As Integer, ByRef lngBytesWritten As Integer) As Integer
    Public Declare Function FT_GetQueueStatus Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr, ByRef lngRxBytes As Integer) As Integer
    Public Declare Function FT_Read_String Lib "FTD2XX.DLL" Alias "FT_Read" (ByVal lngHandle As IntPtr, ByVal lpvBuffer As String, ByVal lngBufferSize As Integer, ByRef lngBytesReturned As Integer) As Integer
    Public Declare Function FT_Read_Bytes Lib "FTD2XX.DLL" Alias "FT_Read" (ByVal lngHandle As IntPtr, ByRef lpvBuffer As Byte, ByVal lngBufferSize As Integer, ByRef lngBytesReturned As Integer) As Integer
    Public Declare Function FT_SetEventNotification Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr, ByVal lngEventMask As Integer, ByVal lngEvent As Integer) As Integer

    ' Kernel declaration
    Public Declare Function Sleep Lib "kernel32.dll" (ByVal lngMilliseconds As Integer) As Integer

    ' Memory reference overlay declaration
    Private Declare Sub CopyMemoryPtr Lib "kernel32" Alias "RtlMoveMemory" (ByVal Destination As Long, ByVal Source As Long, ByVal Length As Long)

    ' Global Variables
    Private ERR_Status As Boolean = True
    ''' <summary>
    ''' True while the device reports a detector error. CloseDevice reports status 7 instead of its
    ''' normal code while this is set, and Return_Detektor_Error shows the error message only when
    ''' this changes from False to True.
    ''' </summary>
    Public DET_ERR As Boolean = False

    ' Return codes from FTDI Driver.
    ' These codes are documented in the Programmers Guide
    Private FT_OK As Integer = 0
    ''' <summary>
    ''' CloseDevice stores this code in FT_Status so that every following "If FT_Status = FT_OK"
    ''' setup step in OpenDevice is skipped.
    ''' </summary>
    Private FT_IO_ERROR As Integer = 4

    ' Codes for FT certain operations
    ' These codes are documented in the Programmers Guide
    Private FT_PURGE_RX As Integer = 1
    ''' <summary>
    ''' Purge masks are bit flags, so FT_PURGE_RX Or FT_PURGE_TX (1 Or 2 = 3) clears both driver
    ''' queues in one call.
    ''' </summary>
    Private FT_PURGE_TX As Integer = 2

    Public FT_In_Buffer(FT_In_Buffer_Size - 1) As Byte

    ' Averaging Variables
    Private acquisition_break As Boolean = False
    ''' <summary>
    ''' Counts the samples in the running average. While it is below the main form's
    ''' average_samples, Return_Measure takes a plain cumulative mean; after that it switches to a
    ''' weighted moving average.
    ''' </summary>
    Public acquisition_init As Integer = 0
    ''' <summary>
    ''' Previous averaged reading, fed back into the next averaging step.
    ''' </summary>
    Private average_old As Double = 0

    ''' <summary>
    ''' Outer loop wakes about once a second and only acts while ERR_Status is True, which is the
    ''' case at start-up, after a failed write, and after CloseDevice. The inner loop repeats the
    ''' whole open-and-configure sequence until FT_Status ends as FT_OK, reporting each attempt to
    ''' the form. It then sends the start-up queries. termination stops both loops and closes the
    ''' port.
    ''' </summary>
    Public Sub OpenDevice()
        Dim statusLED As Integer
        Dim Status As Integer

        Do
            If ERR_Status = True Then
                Do
                    ERR_Status = True
                    Dim Device_Name As String = "TZA500"
                    ' A handle still open after a failed write is closed before the new open.
                    If FT_Handle <> IntPtr.Zero Then FT_Close(FT_Handle)

                    ' The status codes reported to the form mark how far setup got: 0 means the
                    ' open failed, 1 to 5 mean the matching configuration step failed, and 6 means
                    ' every step passed.
                    FT_Status = FT_OpenByDescription(Device_Name, 2, FT_Handle)
                    If FT_Status <> FT_OK Then
                        statusLED = 1 ' Port is busy
                        Status = 0
                    End If

                    If FT_Status = FT_OK Then
                        ' Each configuration step runs only if all earlier steps returned FT_OK. A
                        ' failure calls CloseDevice, which sets FT_Status to FT_IO_ERROR, so the
                        ' steps after it fall through to the sleep and the report.
                        If FT_SetBaudRate(FT_Handle, 115200) <> FT_OK Then
                            ' Error
                            Status = 1
                            statusLED = 1 ' Port is busy
                            CloseDevice()
                        End If
                    End If

                    If FT_Status = FT_OK Then
                        ' Word length 8 is passed together with the driver's stop-bit and parity
                        ' codes.
                        If FT_SetDataCharacteristics(FT_Handle, 8, 0, 0) <> FT_OK Then
                            ' Error
                            Status = 2
                            statusLED = 1 ' Port is busy
                            CloseDevice()
                        End If
                    End If

                    If FT_Status = FT_OK Then
                        If FT_SetFlowControl(FT_Handle, 0, 0, 0) <> FT_OK Then
                            ' Error
                            Status = 3
                            statusLED = 1 ' Port is busy
                            CloseDevice()
                        End If
                    End If

                    If FT_Status = FT_OK Then
                        ' The 1000 ms read timeout caps each one-byte FT_Read in Read_Device. A
                        ' read that times out returns zero bytes, and that ends the current reply.
                        If FT_SetTimeouts(FT_Handle, 1000, 0) <> FT_OK Then
                            ' Error
                            Status = 4
                            statusLED = 1 ' Port is busy
                            CloseDevice()
                        End If
                    End If

                    If FT_Status = FT_OK Then
                        If FT_SetChars(FT_Handle, 126, 1, 0, 0) <> FT_OK Then
                            ' Error
                            Status = 5
                            statusLED = 1 ' Port is busy
                            CloseDevice()
                        End If
                    End If

                    ' ERR_Status is cleared only here. FT_Status then takes the results of the
                    ' reset and the purge, so the inner loop also repeats if either of those calls
                    ' does not return FT_OK.
                    If FT_Status = FT_OK Then
                        Status = 6
                        statusLED = 2 ' communication is ok
                        ERR_Status = False
                        FT_Status = FT_ResetDevice(FT_Handle)
                        FT_Status = FT_Purge(FT_Handle, FT_PURGE_RX Or FT_PURGE_TX)
                    End If

                    ' Pauses 100 ms between attempts so a busy or missing device is retried at a
                    ' steady pace while the form shows the current LED and status.
                    System.Threading.Thread.Sleep(100)
                    Status_return(statusLED, Status)
                    ' Checked after every attempt so that a shutdown request is honoured even
                    ' while the device never opens.
                    If termination = True Then
                        CloseDevice()
                        Exit Sub
                    End If
                Loop While FT_Status <> FT_OK

                ' Start-up command sequence, sent 100 ms apart. Replies arrive through Read_Device
                ' and are handled by the form's measurement callback.
                Send_Device("$U")
                Sleep(100)
                Send_Device("V?")
                Sleep(100)
                Send_Device("B?")
                Sleep(100)
                Send_Device("$F")
                Sleep(100)
                Send_Device("$I")
                Sleep(100)
                Send_Device("$R")
            End If

            ' Insert delay to preserve processing time
            System.Threading.Thread.Sleep(1000)
        Loop Until termination
        ' Reached only when termination ends the outer loop. The port is closed and the final
        ' status is reported.
        CloseDevice()
    End Sub
    ''' <summary>
    ''' Looks up the open main form by name and marshals the LED and status values onto its thread
    ''' with Invoke. On Error Resume Next makes the call a no-op if the form is not open or the
    ''' invoke fails.
    ''' </summary>
    Private Sub Status_return(ByVal LED As Integer, ByVal Status As Integer)
        ' Function to communicate with the application itself
        On Error Resume Next
        Dim frm As FRM_Main = CType(My.Application.OpenForms.Item("FRM_Main"), FRM_Main)
        frm.Invoke(New FRM_Main.setcallback_Conn(AddressOf frm.updateframe), LED, Status)
    End Sub
    ''' <summary>
    ''' Sends "$T" while the handle is still valid, then closes it and reports the result. It always
    ''' leaves FT_Status as FT_IO_ERROR, FT_Handle as zero and ERR_Status as True, so OpenDevice's
    ''' next outer pass reopens the port unless termination is set.
    ''' </summary>
    Public Sub CloseDevice()
        Dim statusLED As Integer
        Dim Status As Integer
        Send_Device("$T")
        ' statusLED is 1 in both branches, so the form shows the port as not connected after any
        ' close.
        If FT_Close(FT_Handle) <> FT_OK Then
            Status = 8 ' Close Handle Error
            statusLED = 1
        Else
            Status = 6 ' Communication Ok
            statusLED = 1
        End If
        ' The handle is gone: a setup step that failed stops the steps after it, and the next
        ' open starts from no handle.
        FT_Status = FT_IO_ERROR
        FT_Handle = IntPtr.Zero


        ' A pending detector error replaces the close status with 7.
        If DET_ERR = True Then
            Status = 7
            statusLED = 1
        End If
        ERR_Status = True
        Status_return(statusLED, Status)
    End Sub
    ''' <summary>
    ''' Writes the string through the ANSI-marshalled FT_Write alias, so Len gives the byte count,
    ''' one byte per character. An empty string writes nothing.
    ''' </summary>
    Public Sub Send_Device(ByVal string_to_send As String)
        ' Function Writes to the Comm Port the data according to the subroutine variable
        ' Function for communication with the device
        On Error Resume Next
        Dim Status As Integer
        Dim statusLED As Integer
        Dim BytesWritten As Integer

        ' Send Packed Data
        If FT_Write_String(FT_Handle, string_to_send, Len(string_to_send), BytesWritten) <> FT_OK Then
            Status = 8
            statusLED = 1
            ' A failed write sets ERR_Status, which makes OpenDevice's next outer pass close and
            ' reopen the port. It also reports status 8 to the form right away.
            ERR_Status = True
            Status_return(statusLED, Status)
        End If
    End Sub

    ''' <summary>
    ''' Sends "L" and then the wavelength one character at a time, 10 ms apart. It sets break to
    ''' True, and Return_LambdaCorrection clears it again when the correction reply arrives.
    ''' </summary>
    Public Sub Send_Wavelength(ByVal Wavelength As String)

        ' Function Writes to the Comm Port the data according to the subroutine variable
        ' Function for communication with the device
        ' Since the Wavelength protocol from OPM
        ' has different structure, here it is addressed
        ' separately.
        break = True
        Send_Device("L")
        ' special function for numbers with less than 4 digits
        If Len(Wavelength) = 3 Then
            ' A three-digit value is padded to four, e.g. "850" becomes "0850". Only the first
            ' four characters are ever sent. A shorter string makes Mid return "" for the missing
            ' positions, so those writes send no bytes.
            Wavelength = "0" + Wavelength
        End If

        ' delay before sending wavelength
        Sleep(10)
        ' send wavelength vialue
        For i = 1 To 4
            Sleep(10)
            Send_Device(Mid(Wavelength, i, 1))
        Next
    End Sub

    ''' <summary>
    ''' Polling loop that runs about every millisecond until termination. On each pass it classifies
    ''' how full the driver's receive queue is, reports changes in that level, and then reads one
    ''' reply byte by byte. Every pass that found bytes waiting hands the collected text to the
    ''' form's updatemeasure callback, even when the read stopped early.
    ''' </summary>
    Public Sub Read_Device()
        ' Read Device when data is available
        ' Function for communication with the device
        On Error Resume Next
        Dim FT_RxBuffer As String
        Dim FT_RxData As String
        Dim flagEndRead As Boolean
        Dim flagReadError As Boolean
        Dim Usage_ib As Integer
        ' Declared outside the loop so the previous level survives between passes. The state is
        ' sent only when the level changes.
        Dim Usage_ib_old As Integer
        Dim Usage_ib_state As Integer
        Dim Res As Integer

        ' frm_main has to be called
        Dim frm As FRM_Main = CType(My.Application.OpenForms.Item("FRM_Main"), FRM_Main)

        ' loop
        Do
            ' Per-reply state is reset at the start of each pass, so a reply cut short by a
            ' timeout or error is still delivered once, and the next pass starts a new reply.
            flagEndRead = False
            flagReadError = False
            FT_RxData = ""

            ' Get Number of Bytes in Device Receive Queue
            FT_Status = FT_GetQueueStatus(FT_Handle, FT_RxQ_Bytes)

            ' If there is anything in the Rx Queue...
            If FT_RxQ_Bytes > 0 Then

                ' Maps the queue size to a level: 0 below the disarm threshold, 1 between disarm
                ' and alert, 2 between alert and max, and 3 above max. A count exactly equal to a
                ' threshold matches no band and leaves the previous level in place.
                If FT_RxQ_Bytes < FRM_Main.threshold_inputbuffer_disarm Then
                    Usage_ib = 0
                End If

                If (FT_RxQ_Bytes > FRM_Main.threshold_inputbuffer_disarm) And (FT_RxQ_Bytes < FRM_Main.threshold_inputbuffer_alert) Then
                    Usage_ib = 1
                End If

                If (FT_RxQ_Bytes > FRM_Main.threshold_inputbuffer_alert) And (FT_RxQ_Bytes < FRM_Main.max_inputbuffer) Then
                    Usage_ib = 2
                End If

                ' At level 3 both driver queues are purged, which drops the waiting data.
                If FT_RxQ_Bytes > FRM_Main.max_inputbuffer Then
                    Usage_ib = 3
                    FT_Status = FT_Purge(FT_Handle, FT_PURGE_RX Or FT_PURGE_TX)
                End If

                ' A state code is set only for the changes 1 to 2 (1), 1 to 0 (2) and 2 to 3 (3).
                ' Any other change, such as 0 to 1, still calls buffer_error but passes the last
                ' code that was set.
                If Usage_ib <> Usage_ib_old Then
                    If (Usage_ib_old = 1 And Usage_ib = 2) = True Then
                        Usage_ib_state = 1
                    End If

                    If (Usage_ib_old = 1 And Usage_ib = 0) = True Then
                        Usage_ib_state = 2
                    End If
                    If (Usage_ib_old = 2 And Usage_ib = 3) = True Then
                        Usage_ib_state = 3
                    End If

                    Usage_ib_old = Usage_ib

                    frm.Invoke(New FRM_Main.setcallback_Buff_error(AddressOf frm.buffer_error), Usage_ib_state)

                End If


                ' Read all there to read
                ' incoming data is not converted in any case
                Do
                    ' The buffer is a one-character string that the driver fills in place through
                    ' the ByVal String alias. Reading stops at a carriage return (13, which is
                    ' kept in the text), at a zero-byte timeout, at a byte of 255, or at a driver
                    ' error.
                    FT_RxBuffer = Space$(1)
                    FT_Status = FT_Read_String(FT_Handle, FT_RxBuffer, 1, Res)

                    ' If fail or successfully read, but with not anticipated
                    ' characters, abandon function immediately
                    If FT_Status = FT_OK Then
                        ' Trim removes only spaces, so line feeds and carriage returns stay in the
                        ' reply. The Return_ matchers expect them, for example "V1" & vbLf & vbCr.
                        If (Res > 0) And (Asc(FT_RxBuffer) < 255) Then
                            FT_RxData = FT_RxData & Trim(FT_RxBuffer)
                        Else
                            flagEndRead = True
                        End If
                    Else
                        flagReadError = True
                    End If
                Loop Until (Asc(FT_RxBuffer) = 13) Or flagEndRead = True Or flagReadError = True
                ' pass the string to the FRM_Main callback
                frm.Invoke(New FRM_Main.setcallback_measure(AddressOf frm.updatemeasure), FT_RxData)
            End If
            ' Insert delay to preserve processing time
            System.Threading.Thread.Sleep(1)
        Loop Until termination
    End Sub
    ''' <summary>
    ''' Matches the device's gain reply exactly, including the trailing LF and CR. Each level
    ''' appears in two forms, "Vn" and "VnOK", and both have the same effect: only that level's menu
    ''' item is checked, the status label suffix is set, and FRM_Main.gain is set to n. Any other
    ''' text changes nothing.
    ''' </summary>
    Public Sub Return_Gain(ByVal Gain As String)

        Select Case Gain
            Case "V1" & vbLf & vbCr
                FRM_Main.Level1ToolStripMenuItem.Checked = True
                FRM_Main.Level2ToolStripMenuItem.Checked = False
                FRM_Main.Level3ToolStripMenuItem.Checked = False
                FRM_Main.Level4ToolStripMenuItem.Checked = False
                FRM_Main.Level5ToolStripMenuItem.Checked = False
                FRM_Main.Level6ToolStripMenuItem.Checked = False
                ' Keeps the label text up to and including its first space and appends the factor.
                ' If the label has no space, IndexOf returns -1, Left(text, 0) is "", and the
                ' label becomes just the factor text.
                FRM_Main.ToolStripStatusLabel2.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel2.Text, FRM_Main.ToolStripStatusLabel2.Text.IndexOf(" ") + 1) + " x 1"
                FRM_Main.gain = 1
                Exit Sub
            Case "V1OK" & vbLf & vbCr
                FRM_Main.Level1ToolStripMenuItem.Checked = True
                FRM_Main.Level2ToolStripMenuItem.Checked = False
                FRM_Main.Level3ToolStripMenuItem.Checked = False
                FRM_Main.Level4ToolStripMenuItem.Checked = False
                FRM_Main.Level5ToolStripMenuItem.Checked = False
                FRM_Main.Level6ToolStripMenuItem.Checked = False
                FRM_Main.ToolStripStatusLabel2.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel2.Text, FRM_Main.ToolStripStatusLabel2.Text.IndexOf(" ") + 1) + " x 1"
                FRM_Main.gain = 1
                Exit Sub
            Case "V2" & vbLf & vbCr
                FRM_Main.Level1ToolStripMenuItem.Checked = False
                FRM_Main.Level2ToolStripMenuItem.Checked = True
                FRM_Main.Level3ToolStripMenuItem.Checked = False
                FRM_Main.Level4ToolStripMenuItem.Checked = False
                FRM_Main.Level5ToolStripMenuItem.Checked = False
                FRM_Main.Level6ToolStripMenuItem.Checked = False
                FRM_Main.ToolStripStatusLabel2.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel2.Text, FRM_Main.ToolStripStatusLabel2.Text.IndexOf(" ") + 1) + " x 10"
                FRM_Main.gain = 2
                Exit Sub
            Case "V2OK" & vbLf & vbCr
                FRM_Main.Level1ToolStripMenuItem.Checked = False
                FRM_Main.Level2ToolStripMenuItem.Checked = True
                FRM_Main.Level3ToolStripMenuItem.Checked = False
                FRM_Main.Level4ToolStripMenuItem.Checked = False
                FRM_Main.Level5ToolStripMenuItem.Checked = False
                FRM_Main.Level6ToolStripMenuItem.Checked = False
                FRM_Main.ToolStripStatusLabel2.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel2.Text, FRM_Main.ToolStripStatusLabel2.Text.IndexOf(" ") + 1) + " x 10"
                FRM_Main.gain = 2
                Exit Sub
            Case "V3" & vbLf & vbCr
                FRM_Main.Level1ToolStripMenuItem.Checked = False
                FRM_Main.Level2ToolStripMenuItem.Checked = False
                FRM_Main.Level3ToolStripMenuItem.Checked = True
                FRM_Main.Level4ToolStripMenuItem.Checked = False
                FRM_Main.Level5ToolStripMenuItem.Checked = False
                FRM_Main.Level6ToolStripMenuItem.Checked = False
                FRM_Main.ToolStripStatusLabel2.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel2.Text, FRM_Main.ToolStripStatusLabel2.Text.IndexOf(" ") + 1) + " x 100"
                FRM_Main.gain = 3
                Exit Sub
            Case "V3OK" & vbLf & vbCr
                FRM_Main.Level1ToolStripMenuItem.Checked = False
                FRM_Main.Level2ToolStripMenuItem.Checked = False
                FRM_Main.Level3ToolStripMenuItem.Checked = True
                FRM_Main.Level4ToolStripMenuItem.Checked = False
                FRM_Main.Level5ToolStripMenuItem.Checked = False
                FRM_Main.Level6ToolStripMenuItem.Checked = False
                FRM_Main.ToolStripStatusLabel2.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel2.Text, FRM_Main.ToolStripStatusLabel2.Text.IndexOf(" ") + 1) + " x 100"
                FRM_Main.gain = 3
                Exit Sub
            Case "V4" & vbLf & vbCr
                FRM_Main.Level1ToolStripMenuItem.Checked = False
                FRM_Main.Level2ToolStripMenuItem.Checked = False
                FRM_Main.Level3ToolStripMenuItem.Checked = False
                FRM_Main.Level4ToolStripMenuItem.Checked = True
                FRM_Main.Level5ToolStripMenuItem.Checked = False
                FRM_Main.Level6ToolStripMenuItem.Checked = False
                FRM_Main.ToolStripStatusLabel2.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel2.Text, FRM_Main.ToolStripStatusLabel2.Text.IndexOf(" ") + 1) + " x 1000"
                FRM_Main.gain = 4
                Exit Sub
            Case "V4OK" & vbLf & vbCr
                FRM_Main.Level1ToolStripMenuItem.Checked = False
                FRM_Main.Level2ToolStripMenuItem.Checked = False
                FRM_Main.Level3ToolStripMenuItem.Checked = False
                FRM_Main.Level4ToolStripMenuItem.Checked = True
                FRM_Main.Level5ToolStripMenuItem.Checked = False
                FRM_Main.Level6ToolStripMenuItem.Checked = False
                FRM_Main.ToolStripStatusLabel2.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel2.Text, FRM_Main.ToolStripStatusLabel2.Text.IndexOf(" ") + 1) + " x 1000"
                FRM_Main.gain = 4
                Exit Sub
            Case "V5" & vbLf & vbCr
                FRM_Main.Level1ToolStripMenuItem.Checked = False
                FRM_Main.Level2ToolStripMenuItem.Checked = False
                FRM_Main.Level3ToolStripMenuItem.Checked = False
                FRM_Main.Level4ToolStripMenuItem.Checked = False
                FRM_Main.Level5ToolStripMenuItem.Checked = True
                FRM_Main.Level6ToolStripMenuItem.Checked = False
                FRM_Main.ToolStripStatusLabel2.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel2.Text, FRM_Main.ToolStripStatusLabel2.Text.IndexOf(" ") + 1) + " x 10.000"
                FRM_Main.gain = 5
                Exit Sub
            Case "V5OK" & vbLf & vbCr
                FRM_Main.Level1ToolStripMenuItem.Checked = False
                FRM_Main.Level2ToolStripMenuItem.Checked = False
                FRM_Main.Level3ToolStripMenuItem.Checked = False
                FRM_Main.Level4ToolStripMenuItem.Checked = False
                FRM_Main.Level5ToolStripMenuItem.Checked = True
                FRM_Main.Level6ToolStripMenuItem.Checked = False
                FRM_Main.ToolStripStatusLabel2.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel2.Text, FRM_Main.ToolStripStatusLabel2.Text.IndexOf(" ") + 1) + " x 10.000"
                FRM_Main.gain = 5
                Exit Sub
            Case "V6" & vbLf & vbCr
                FRM_Main.Level1ToolStripMenuItem.Checked = False
                FRM_Main.Level2ToolStripMenuItem.Checked = False
                FRM_Main.Level3ToolStripMenuItem.Checked = False
                FRM_Main.Level4ToolStripMenuItem.Checked = False
                FRM_Main.Level5ToolStripMenuItem.Checked = False
                FRM_Main.Level6ToolStripMenuItem.Checked = True
                FRM_Main.ToolStripStatusLabel2.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel2.Text, FRM_Main.ToolStripStatusLabel2.Text.IndexOf(" ") + 1) + " x 100.000"
                FRM_Main.gain = 6
                Exit Sub
            Case "V6OK" & vbLf & vbCr
                FRM_Main.Level1ToolStripMenuItem.Checked = False
                FRM_Main.Level2ToolStripMenuItem.Checked = False
                FRM_Main.Level3ToolStripMenuItem.Checked = False
                FRM_Main.Level4ToolStripMenuItem.Checked = False
                FRM_Main.Level5ToolStripMenuItem.Checked = False
                FRM_Main.Level6ToolStripMenuItem.Checked = True
                FRM_Main.ToolStripStatusLabel2.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel2.Text, FRM_Main.ToolStripStatusLabel2.Text.IndexOf(" ") + 1) + " x 100.000"
                FRM_Main.gain = 6
                Exit Sub
        End Select
    End Sub
    ''' <summary>
    ''' Parses one reading, shown here with its two trailing characters as LF and CR: one leading
    ''' character, the number, a two-letter unit, then LF and CR. For "X12.34nA" &amp; vbLf &amp;
    ''' vbCr (length 10), Mid(…, 7, 2) gives "nA" and Mid(…, 2, 5) gives "12.34". The reading then
    ''' sets the bar and may trigger autogain, is scaled to nano units, averaged, graphed, and shown
    ''' with an auto-chosen unit.
    ''' </summary>
    Public Sub Return_Measure(ByVal Amplitude As String)
        On Error Resume Next
        Dim Einheit As String
        Dim digits As Double
        Dim exponent As Double
        Dim scaling As Integer
        Dim Faktor As Double
        Dim Stromstring As String
        Dim negative As Boolean
        Dim measure_averaged As Double

        Stromstring = "nA"
        Einheit = Mid(Amplitude, Len(Amplitude) - 3, 2)
        ' The sign is stripped next, so the bar and the autogain checks use the magnitude. It is
        ' restored after the unit scaling.
        digits = FRM_Main.double_parser(Mid(Amplitude, 2, Len(Amplitude) - 5))

        ' check for minus values
        ' for mW measurements
        If digits < 0 Then
            negative = True
            digits = digits * (-1)
        Else
            negative = False
        End If

        ' Bargraph einbauen

        If FRM_Main.Level1ToolStripMenuItem.Checked = True Then
            ' Levels 1 and 4 share the divisor 122.85, levels 2 and 5 share 12.285, and levels 3
            ' and 6 share 1.2285. For example, 6142.5 at level 1 gives 50. A result outside the
            ' bar's range fails the assignment, On Error Resume Next skips it, and the bar keeps
            ' its old value.
            FRM_Main.ToolStripProgressBar1.Value = (digits / 122.85)
        End If

        If FRM_Main.Level2ToolStripMenuItem.Checked = True Then
            FRM_Main.ToolStripProgressBar1.Value = (digits / 12.285)
        End If

        If FRM_Main.Level3ToolStripMenuItem.Checked = True Then
            FRM_Main.ToolStripProgressBar1.Value = (digits / 1.2285)
        End If

        If FRM_Main.Level4ToolStripMenuItem.Checked = True Then
            FRM_Main.ToolStripProgressBar1.Value = (digits / 122.85)
        End If

        If FRM_Main.Level5ToolStripMenuItem.Checked = True Then
            FRM_Main.ToolStripProgressBar1.Value = (digits / 12.285)
        End If

        If FRM_Main.Level6ToolStripMenuItem.Checked = True Then
            FRM_Main.ToolStripProgressBar1.Value = (digits / 1.2285)
        End If

        ' Farb Schwelle des Balgraphen von Blau nach Rot ändern
        ' Autorange Funktion einbauen

        If FRM_Main.ToolStripProgressBar1.Value > FRM_Main.Autogain_up_threshold Then
            FRM_Main.ToolStripProgressBar1.ForeColor = System.Drawing.Color.Red
        End If

        ' With Autogain on, a bar value above the up threshold asks the device for the next lower
        ' level, V(gain-1), and a value below the down threshold asks for V(gain+1), up to
        ' LastAllowedGain. FRM_Main.gain itself changes only when a Vn reply is handled by
        ' Return_Gain.
        If FRM_Main.ToolStripProgressBar1.Value > FRM_Main.Autogain_up_threshold Then
            If FRM_Main.Autogain = True Then
                If FRM_Main.gain > 1 Then
                    Send_Device("V" & (FRM_Main.gain - 1))
                End If
            End If
        End If

        If FRM_Main.ToolStripProgressBar1.Value < FRM_Main.Autogain_down_threshold Then
            FRM_Main.ToolStripProgressBar1.ForeColor = System.Drawing.Color.Red
        End If

        If FRM_Main.ToolStripProgressBar1.Value < FRM_Main.Autogain_down_threshold Then
            If FRM_Main.Autogain = True Then
                If FRM_Main.gain < FRM_Main.LastAllowedGain Then
                    Send_Device("V" & (FRM_Main.gain + 1))
                End If
            End If
        End If

        ' Both comparisons are strict, so a value exactly on either threshold keeps whatever
        ' colour the bar already has.
        If FRM_Main.ToolStripProgressBar1.Value < FRM_Main.Autogain_up_threshold And FRM_Main.ToolStripProgressBar1.Value > FRM_Main.Autogain_down_threshold Then
            FRM_Main.ToolStripProgressBar1.ForeColor = System.Drawing.Color.DarkBlue
        End If

        ' Umrechung von W/A in nW/nA

        If (Einheit = "nW" Or Einheit = "nA") Then
            digits = digits / 1
        End If


        If (Einheit = "uW" Or Einheit = "uA") Then
            ' Converts to nano units: micro values are multiplied by 1000 and milli values by
            ' 1,000,000. For example, 1.5 uA becomes 1500 and 0.002 mA becomes 2000. Nano values
            ' pass through unchanged.
            digits = digits * 1000
        End If

        If (Einheit = "mW" Or Einheit = "mA") Then
            digits = digits * 1000000
        End If

        ' check for minus values
        ' for mW measurements
        If negative = True Then
            digits = digits * (-1)
        End If

        ' averaging here
        If FRM_Main.averaging_mode = True Then
            ' While fewer than average_samples samples have been taken, this is a cumulative mean:
            ' with acquisition_init = 2, old = 10 and new = 20, the result is (1*10 + 20)/2 = 15.
            ' After that it is a weighted moving average: with N = 10, old = 100 and new = 200,
            ' the result is 0.9*100 + 200/10 = 110.
            If acquisition_init < FRM_Main.average_samples Then
                measure_averaged = ((acquisition_init - 1) * average_old + digits) / acquisition_init
                acquisition_init = acquisition_init + 1
            Else
                measure_averaged = ((FRM_Main.average_samples - 1) / FRM_Main.average_samples) * average_old + digits / FRM_Main.average_samples

            End If
            digits = measure_averaged
            average_old = measure_averaged
        End If
        ' graph here
        If FRM_Main.zg1.Visible = True Then

            ' The graph receives the value after scaling and averaging, in nano units.
            FRM_Main.redraw_graph(digits)

        End If

        ' Umrechnung dynamische W/A oder A/W

        If FRM_Main.lbl_powerdisplay.Visible = True Then
            If digits > 0 Then
                ' scaling is the number of digits before the decimal point of |digits|. For 1500,
                ' log10 is about 3.18, the floor is 3, and scaling is 4, which selects µA and
                ' shows 1.5. For 250, scaling is 3, which shows 250nA.
                exponent = Math.Log10(digits)
            Else
                exponent = Math.Log10(digits * (-1))
            End If
            scaling = Math.Floor(exponent) + 1


            ' Only scaling values up to 9 pick a unit. For anything larger, Faktor keeps its
            ' initial 0 and Stromstring keeps "nA".
            Select Case scaling
                Case Is <= 3
                    Faktor = digits
                    Stromstring = "nA"
                Case 4 To 6
                    Faktor = digits / 1000
                    Stromstring = "µA"
                Case 7 To 9
                    Faktor = digits / 1000000
                    Stromstring = "mA"
            End Select
            ' The value is rounded to two decimals before the unit is appended. SetSize_LCD then
            ' runs on the main form.
            FRM_Main.lbl_powerdisplay.Text = Math.Round(Faktor, 2) & Stromstring

            FRM_Main.SetSize_LCD()
        End If
    End Sub

    ''' <summary>
    ''' Each prefix routes the reply to one label on the info form. Text matching no prefix is
    ''' ignored.
    ''' </summary>
    Public Sub Return_OPMInfo(ByVal Info As String)
        If Microsoft.VisualBasic.Left(Info, 3) = "TZA" Then
            FRM_Info.Lbl_Info_Device.Text = Info
        End If

        If Microsoft.VisualBasic.Left(Info, 3) = "OPM" Then
            FRM_Info.Lbl_Info_Device.Text = Info
        End If

        If Microsoft.VisualBasic.Left(Info, 7) = "Serial:" Then
            ' Takes the five characters that follow "Serial:".
            FRM_Info.Lbl_Info_Serial.Text = Mid(Info, 8, 5)
        End If

        If Microsoft.VisualBasic.Left(Info, 20) = "DateofManufacturing:" Then
            ' Takes the ten characters that follow the 20-character "DateofManufacturing:" prefix.
            FRM_Info.Lbl_Info_DOF.Text = Mid(Info, 21, 10)
        End If
    End Sub
    ''' <summary>
    ''' Works like Return_Gain for the four bandwidth settings. "Bn" and "BnOK" both check only the
    ''' matching menu item and replace the label text after its first space with the bandwidth. Any
    ''' other text changes nothing.
    ''' </summary>
    Public Sub Return_Bandwith(ByVal Bandwith As String)

        Select Case Bandwith
            Case "B1" & vbLf & vbCr
                FRM_Main.KHzToolStripMenuItem.Checked = True
                FRM_Main.KHzToolStripMenuItem1.Checked = False
                FRM_Main.HzToolStripMenuItem.Checked = False
                FRM_Main.HzToolStripMenuItem1.Checked = False
                FRM_Main.ToolStripStatusLabel3.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel3.Text, FRM_Main.ToolStripStatusLabel3.Text.IndexOf(" ") + 1) + "10KHz"
                Exit Sub
            Case "B1OK" & vbLf & vbCr
                FRM_Main.KHzToolStripMenuItem.Checked = True
                FRM_Main.KHzToolStripMenuItem1.Checked = False
                FRM_Main.HzToolStripMenuItem.Checked = False
                FRM_Main.HzToolStripMenuItem1.Checked = False
                FRM_Main.ToolStripStatusLabel3.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel3.Text, FRM_Main.ToolStripStatusLabel3.Text.IndexOf(" ") + 1) + "10KHz"
                Exit Sub
            Case "B2" & vbLf & vbCr
                FRM_Main.KHzToolStripMenuItem.Checked = False
                FRM_Main.KHzToolStripMenuItem1.Checked = True
                FRM_Main.HzToolStripMenuItem.Checked = False
                FRM_Main.HzToolStripMenuItem1.Checked = False
                FRM_Main.ToolStripStatusLabel3.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel3.Text, FRM_Main.ToolStripStatusLabel3.Text.IndexOf(" ") + 1) + "1KHz"
                Exit Sub
            Case "B2OK" & vbLf & vbCr
                FRM_Main.KHzToolStripMenuItem.Checked = False
                FRM_Main.KHzToolStripMenuItem1.Checked = True
                FRM_Main.HzToolStripMenuItem.Checked = False
                FRM_Main.HzToolStripMenuItem1.Checked = False
                FRM_Main.ToolStripStatusLabel3.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel3.Text, FRM_Main.ToolStripStatusLabel3.Text.IndexOf(" ") + 1) + "1KHz"
                Exit Sub
            Case "B3" & vbLf & vbCr
                FRM_Main.KHzToolStripMenuItem.Checked = False
                FRM_Main.KHzToolStripMenuItem1.Checked = False
                FRM_Main.HzToolStripMenuItem.Checked = True
                FRM_Main.HzToolStripMenuItem1.Checked = False
                FRM_Main.ToolStripStatusLabel3.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel3.Text, FRM_Main.ToolStripStatusLabel3.Text.IndexOf(" ") + 1) + "100Hz"
                Exit Sub
            Case "B3OK" & vbLf & vbCr
                FRM_Main.KHzToolStripMenuItem.Checked = False
                FRM_Main.KHzToolStripMenuItem1.Checked = False
                FRM_Main.HzToolStripMenuItem.Checked = True
                FRM_Main.HzToolStripMenuItem1.Checked = False
                FRM_Main.ToolStripStatusLabel3.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel3.Text, FRM_Main.ToolStripStatusLabel3.Text.IndexOf(" ") + 1) + "100Hz"
                Exit Sub
            Case "B4" & vbLf & vbCr
                FRM_Main.KHzToolStripMenuItem.Checked = False
                FRM_Main.KHzToolStripMenuItem1.Checked = False
                FRM_Main.HzToolStripMenuItem.Checked = False
                FRM_Main.HzToolStripMenuItem1.Checked = True
                FRM_Main.ToolStripStatusLabel3.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel3.Text, FRM_Main.ToolStripStatusLabel3.Text.IndexOf(" ") + 1) + "10Hz"
                Exit Sub
            Case "B4OK" & vbLf & vbCr
                FRM_Main.KHzToolStripMenuItem.Checked = False
                FRM_Main.KHzToolStripMenuItem1.Checked = False
                FRM_Main.HzToolStripMenuItem.Checked = False
                FRM_Main.HzToolStripMenuItem1.Checked = True
                FRM_Main.ToolStripStatusLabel3.Text = Microsoft.VisualBasic.Left(FRM_Main.ToolStripStatusLabel3.Text, FRM_Main.ToolStripStatusLabel3.Text.IndexOf(" ") + 1) + "10Hz"
                Exit Sub
        End Select
    End Sub
    Public Sub Return_Autozero(ByVal Status As String)
        If Status = "AOK" & vbLf & vbCr Then
            FRM_Main.AutonullToolStripMenuItem.Checked = True
            FRM_Main.AutonullResetToolStripMenuItem.Checked = False
        End If

        ' A reset reply enables all six levels again and sets LastAllowedGain to 6, undoing the
        ' limits that Return_UsableGains applies.
        If Status = "ROK" & vbLf & vbCr Then
            FRM_Main.AutonullToolStripMenuItem.Checked = False
            FRM_Main.AutonullResetToolStripMenuItem.Checked = True
            FRM_Main.Level1ToolStripMenuItem.Enabled = True
            FRM_Main.Level2ToolStripMenuItem.Enabled = True
            FRM_Main.Level3ToolStripMenuItem.Enabled = True
            FRM_Main.Level4ToolStripMenuItem.Enabled = True
            FRM_Main.Level5ToolStripMenuItem.Enabled = True
            FRM_Main.Level6ToolStripMenuItem.Enabled = True
            FRM_Main.LastAllowedGain = 6
        End If
    End Sub
    Public Sub Return_Invert(ByVal Status As String)
        ' Both the acknowledgement form and the F0/F1 query form set the menu. Only one of the two
        ' items ends up checked.
        If Status = "NOK" & vbLf & vbCr Or Status = "F0" & vbLf & vbCr Then
            FRM_Main.NoninvertingToolStripMenuItem.Checked = True
            FRM_Main.InvertingToolStripMenuItem.Checked = False
        End If

        If Status = "COK" & vbLf & vbCr Or Status = "F1" & vbLf & vbCr Then
            FRM_Main.InvertingToolStripMenuItem.Checked = True
            FRM_Main.NoninvertingToolStripMenuItem.Checked = False
        End If
    End Sub
    Public Sub Return_LambdaCorrection(ByVal Correction As String)
        'Position of data string is always the same for the lambda table value
        'so no if function needed
        Correction = Mid(Correction, 4, 5)
        ' The text is taken from fixed positions 4 to 8 of the reply before parsing. Clearing
        ' break ends the wait that Send_Wavelength started.
        Correction_factor = FRM_Main.double_parser(Correction)
        break = False
    End Sub
    Public Sub Return_Detektor_Error(ByVal Err As String)

        ' On a detector error the form is greyed out. The message appears only on the first error,
        ' because DET_ERR blocks any repeat.
        If Microsoft.VisualBasic.Left(Err, 6) = "DETERR" Then
            If DET_ERR = False Then
                ERROR_Messages(FRM_Main.language, 3)
            End If
            FRM_Main.grey_out(0)
            DET_ERR = True
        End If

        If Microsoft.VisualBasic.Left(Err, 5) = "DETOK" Then
            ' When the detector recovers, "$I" is resent and then the wavelength stored in the
            ' user registry (default "500") is sent again. After that the form is enabled and
            ' message 6 is shown.
            Send_Device("$I")
            Sleep(100)
            Send_Wavelength(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "Lambda", "500"))
            FRM_Main.grey_out(1)
            ERROR_Messages(FRM_Main.language, 6)
            DET_ERR = False
        End If

    End Sub
    ''' <summary>
    ''' Disables all six levels, then re-enables them in order while the digits "1", "2", … appear
    ''' anywhere in the reply. The first missing digit ends the scan.
    ''' </summary>
    Public Sub Return_UsableGains(ByVal Gains As String)
        FRM_Main.Level1ToolStripMenuItem.Enabled = False
        FRM_Main.Level2ToolStripMenuItem.Enabled = False
        FRM_Main.Level3ToolStripMenuItem.Enabled = False
        FRM_Main.Level4ToolStripMenuItem.Enabled = False
        FRM_Main.Level5ToolStripMenuItem.Enabled = False
        FRM_Main.Level6ToolStripMenuItem.Enabled = False

        For i = 0 To 5
            Try
                ' The first absent digit i+1 sets LastAllowedGain to i. For "1234", levels 1 to 4
                ' are enabled and LastAllowedGain is 4. For "1246" the scan stops at "3", so only
                ' levels 1 and 2 stay enabled.
                If Gains.IndexOf(CStr(i + 1)) < 0 Then
                    FRM_Main.LastAllowedGain = i
                    If FRM_Main.gain > FRM_Main.LastAllowedGain Then
                        ' If the current gain is above the new limit, the device is told to switch
                        ' to the highest allowed level.
                        Send_Device("V" & FRM_Main.LastAllowedGain)

                    End If
                    FRM_Main.AutonullToolStripMenuItem.Checked = True
                    FRM_Main.AutonullResetToolStripMenuItem.Checked = False
                    Exit Sub
                Else
                    Select Case i
                        Case 0
                            FRM_Main.Level1ToolStripMenuItem.Enabled = True
                        Case 1
                            FRM_Main.Level2ToolStripMenuItem.Enabled = True
                        Case 2
                            FRM_Main.Level3ToolStripMenuItem.Enabled = True
                        Case 3
                            FRM_Main.Level4ToolStripMenuItem.Enabled = True
                        Case 4
                            FRM_Main.Level5ToolStripMenuItem.Enabled = True
                        Case 5
                            FRM_Main.Level6ToolStripMenuItem.Enabled = True
                    End Select
                End If
            Catch ex As Exception
                ' do this to handle the out of range index error
            End Try
        Next
        ' Reached only when all six digits are present, so all six levels are allowed again.
        FRM_Main.LastAllowedGain = 6
        FRM_Main.AutonullToolStripMenuItem.Checked = True
        FRM_Main.AutonullResetToolStripMenuItem.Checked = False
    End Sub
End Module
