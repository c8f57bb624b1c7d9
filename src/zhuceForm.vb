' Shows a machine code on a registration form and accepts a typed registration entry. The nested
' PhysicalDrive class opens a physical disk through kernel32 and asks the driver which IDE devices
' are present. It then sends an IDENTIFY command and returns the serial number text from the
' reply. On load, if not yet registered, the form asks PhysicalDrive for drive 0's serial and runs
' a string through toapin1. It keeps at most eight characters of the result and shows them after
' "PZ". The other handlers update labels, reject an empty entry, close the form or open a web
' page.
Imports System.Runtime.InteropServices
Imports System.Text
Public Class zhuceForm

   Public Class PhysicalDrive
        Const GENERIC_READ As Integer = &H80000000
        Const GENERIC_WRITE As Integer = &H40000000
        Const FILE_SHARE_READ As Integer = &H1
        Const FILE_SHARE_WRITE As Integer = &H2
        Const OPEN_EXISTING As Integer = &H3
        Const INVALID_HANDLE_VALUE As Integer = -1
        ''' <summary>
        ''' DFP_GET_VERSION and DFP_RECEIVE_DRIVE_DATA are the control codes passed to
        ''' DeviceIoControl. The two IDENTIFY values are ATA command bytes: 0xEC is IDENTIFY DEVICE
        ''' and 0xA1 is IDENTIFY PACKET DEVICE.
        ''' </summary>
        Const DFP_GET_VERSION As Integer = &H74080
        Const IDE_ATAPI_IDENTIFY As Integer = &HA1
        Const IDE_ATA_IDENTIFY As Integer = &HEC
        Const IDENTIFY_BUFFER_SIZE As Integer = 512
        Const DFP_RECEIVE_DRIVE_DATA As Integer = &H7C088

        ''' <summary>
        ''' Handles are marshalled as Integer throughout, and callers ignore CloseHandle's result.
        ''' </summary>
        <DllImport("kernel32.dll", EntryPoint:="CloseHandle", SetLastError:=True)> _
        Private Shared Function CloseHandle(ByVal hObject As Integer) As Integer
        End Function
        ''' <summary>
        ''' Two overloads bind the same DeviceIoControl entry point. This one passes the command
        ''' structures by reference for the identify request. The next passes 0 as the input pointer
        ''' and receives the version structure.
        ''' </summary>
        <DllImport("kernel32.dll", EntryPoint:="DeviceIoControl")> _
        Private Shared Function DeviceIoControl(ByVal hDevice As Integer, ByVal dwIoControlCode As Integer, ByRef lpInBuffer As SENDCMDINPARAMS, ByVal nInBufferSize As Integer, ByRef lpOutBuffer As SENDCMDOUTPARAMS, ByVal nOutBufferSize As Integer, ByRef lpbytesReturned As Integer, ByVal lpOverlapped As Integer) As Integer
        End Function
        <DllImport("kernel32.dll", EntryPoint:="DeviceIoControl")> _
        Private Shared Function DeviceIoControl(ByVal hDevice As Integer, ByVal dwIoControlCode As Integer, ByVal lpInBuffer As Integer, ByVal nInBufferSize As Integer, ByRef lpOutBuffer As GETVERSIONOUTPARAMS, ByVal nOutBufferSize As Integer, ByRef lpbytesReturned As Integer, ByVal lpOverlapped As Integer) As Integer
        End Function
        <DllImport("kernel32.dll", EntryPoint:="CreateFile")> _
        Private Shared Function CreateFile(ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByVal lpSecurityAttributes As Integer, ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As Integer) As Integer
        End Function

        ''' <summary>
        ''' Eight task-file register bytes, in hardware order, that the driver loads before issuing
        ''' the command.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)> Friend Structure IDEREGS
            Public bFeaturesReg As Byte
            Public bSectorCountReg As Byte
            Public bSectorNumberReg As Byte
            Public bCylLowReg As Byte
            Public bCylHighReg As Byte
            Public bDriveHeadReg As Byte
            Public bCommandReg As Byte
            Public bReserved As Byte
        End Structure

        ''' <summary>
        ''' Input for the receive-drive-data request. bBuffer is a one-byte placeholder because
        ''' IDENTIFY sends no data, and cBufferSize tells the driver how much data it may return.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)> Friend Structure SENDCMDINPARAMS
            Public cBufferSize As Integer
            Public irDriveRegs As IDEREGS
            Public bDriveNumber As Byte
            <MarshalAs(UnmanagedType.ByValArray, SizeConst:=3)> Public bReserved As Byte()
            <MarshalAs(UnmanagedType.ByValArray, SizeConst:=4)> Public dwReserved As Integer()
            Public bBuffer As Byte
        End Structure

        <StructLayout(LayoutKind.Sequential)> Friend Structure DRIVERSTATUS
            Public bDriverError As Byte
            Public bIDEStatus As Byte
            <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> Public bReserved As Byte()
            <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> Public dwReserved As Integer()
        End Structure

        ''' <summary>
        ''' bBuffer is one byte longer than the 512-byte identify block, which starts at its offset
        ''' 0.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)> Friend Structure SENDCMDOUTPARAMS
            Public cBufferSize As Integer
            Public DriverStatus As DRIVERSTATUS
            <MarshalAs(UnmanagedType.ByValArray, SizeConst:=IDENTIFY_BUFFER_SIZE + 1)> Public bBuffer As Byte()
        End Structure

        ''' <summary>
        ''' bIDEDeviceMap is a bit mask of the IDE devices the driver reports. Read tests it for
        ''' zero and for the ATAPI bit of the requested drive.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)> Friend Structure GETVERSIONOUTPARAMS
            Public bVersion As Byte
            Public bRevision As Byte
            Public bReserved As Byte
            Public bIDEDeviceMap As Byte
            Public fCapabilities As Integer
            <MarshalAs(UnmanagedType.ByValArray, SizeConst:=4)> Public dwReserved As Integer()
        End Structure

        <StructLayout(LayoutKind.Sequential)> Friend Structure SRB_IO_CONTROL
            Public HeaderLength As Integer
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Public Signature As String
            Public Timeout As Integer
            Public ControlCode As Integer
            Public ReturnCode As Integer
            Public Length As Integer
        End Structure

        <StructLayout(LayoutKind.Sequential)> Friend Structure IDSECTOR
            Public wGenConfig As Short
            Public wNumCyls As Short
            Public wReserved As Short
            Public wNumHeads As Short
            Public wBytesPerTrack As Short
            Public wBytesPerSector As Short
            Public wSectorsPerTrack As Short
            <MarshalAs(UnmanagedType.ByValArray, SizeConst:=3)> Public wVendorUnique As Short()
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=20)> Public sSerialNumber As String
            Public wBufferType As Short
            Public wBufferSize As Short
            Public wECCSize As Short
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Public sFirmwareRev As String
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=40)> Public sModelNumber As String
            Public wMoreVendorUnique As Short
            Public wDoubleWordIO As Short
            Public wCapabilities As Short
            Public wReserved1 As Short
            Public wPIOTiming As Short
            Public wDMATiming As Short
            Public wBS As Short
            Public wNumCurrentCyls As Short
            Public wNumCurrentHeads As Short
            Public wNumCurrentSectorsPerTrack As Short
            Public ulCurrentSectorCapacity As Integer
            Public wMultSectorStuff As Short
            Public ulTotalAddressableSectors As Integer
            Public wSingleWordDMA As Short
            Public wMultiWordDMA As Short
            <MarshalAs(UnmanagedType.ByValArray, SizeConst:=128)> Public bReserved As Byte()
        End Structure

        ''' <summary>
        ''' Rejects non-NT platforms and NT versions below 5 with NotSupportedException before
        ''' touching the device. Read reports any device failure as an empty string rather than
        ''' throwing.
        ''' </summary>
        Public Shared Function GetSerialNumber(id As Byte) As String
            Dim os As OperatingSystem = Environment.OSVersion

            If (os.Platform <> PlatformID.Win32NT) Then
                Throw New NotSupportedException("仅支持2000/XP/2003")
            End If

            If (os.Version.Major < 5) Then
                Throw New NotSupportedException("仅支持2000/XP/2003")
            End If
            Return Read(id)
        End Function

        Private Shared Function Read(drive As Byte) As String
            ' If the open fails there is no handle to release, so the method returns at once.
            Dim hFile As Integer = CreateFile("\\.\PhysicalDrive" + drive.ToString(), GENERIC_READ Or GENERIC_WRITE, FILE_SHARE_READ Or FILE_SHARE_WRITE, 0, OPEN_EXISTING, 0, 0)
            If (hFile = INVALID_HANDLE_VALUE) Then
                Return ""
            End If
            Dim cbBytesReturned As Integer = 0
            Dim info As New GETVERSIONOUTPARAMS
            ' DeviceIoControl returns nonzero on success, which VB treats as True. A zero device
            ' map means no IDE device is reported, so control falls through to the empty result.
            If DeviceIoControl(hFile, DFP_GET_VERSION, 0, 0, info, Marshal.SizeOf(info), cbBytesReturned, 0) Then
                If info.bIDEDeviceMap > 0 Then
                    ' Shift binds tighter than And, so this tests bit 4 of the map for drive 0 and
                    ' bit 5 for drive 1. A set bit selects ATAPI identify, otherwise ATA identify.
                    ' Example: map 0x10 with drive 0 gives 0xA1.
                    Dim bIDCmd As Byte = IIf((info.bIDEDeviceMap >> (drive And &H1) And &H10) <> 0, IDE_ATAPI_IDENTIFY, IDE_ATA_IDENTIFY)

                    Dim InParams As SENDCMDINPARAMS = New SENDCMDINPARAMS()
                    Dim OutParams As SENDCMDOUTPARAMS = New SENDCMDOUTPARAMS()
                    InParams.cBufferSize = IDENTIFY_BUFFER_SIZE
                    InParams.bDriveNumber = drive
                    InParams.irDriveRegs.bFeaturesReg = 0
                    ' A sector count of 1 requests the single 512-byte identify block.
                    InParams.irDriveRegs.bSectorCountReg = 1
                    InParams.irDriveRegs.bCylLowReg = 0
                    InParams.irDriveRegs.bCylHighReg = 0
                    ' 0xA0 sets the fixed bits of the drive/head register, and bit 4 selects
                    ' master or slave from the drive number's low bit. Drive 0 gives 0xA0 and
                    ' drive 1 gives 0xB0.
                    InParams.irDriveRegs.bDriveHeadReg = &HA0 Or (((drive And &H1) << 4))
                    InParams.irDriveRegs.bCommandReg = bIDCmd

                    If DeviceIoControl(hFile, DFP_RECEIVE_DRIVE_DATA, InParams, Marshal.SizeOf(InParams), OutParams, Marshal.SizeOf(OutParams), cbBytesReturned, 0) Then
                        Dim sb As StringBuilder = New StringBuilder()
                        ' Identify words 10–19 hold the 20-character serial, with the two bytes of
                        ' each word stored swapped. Each word's odd-offset byte is therefore
                        ' appended first: bytes "B","A" at offsets 20 and 21 become "AB". Trim
                        ' then strips the space padding.
                        For index As Integer = 10 To 19
                            sb.Append(ChrW(OutParams.bBuffer(index * 2 + 1)))
                            sb.Append(ChrW(OutParams.bBuffer((index * 2))))
                        Next index
                        CloseHandle(hFile)
                        Return sb.ToString().Trim()
                    End If
                End If
            End If
            ' Every failure after a successful open reaches this point, so the handle is released
            ' on each path.
            CloseHandle(hFile)
            Return ""
        End Function
    End Class
    Private Sub zhuceForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim s As String = ""
        ' When zcyn is set, the code box is cleared and the entry box disabled, so nothing new can
        ' be typed.
        If zcyn Then
            '已经注册了
            Texjq.Text = ""
            Texzc.Enabled = False
        Else
            ' Only NotSupportedException is caught. Read signals failure with an empty string,
            ' which the next line replaces with a fixed fallback.
            Try
                s = PhysicalDrive.GetSerialNumber(0)
            Catch ex As NotSupportedException
            End Try
            If s = "" Then s = "AGT2KUY6JGVB8R"
            s = "AGT2KUY6JGVB8R"
            Dim ma As String
            ' The transformed string is cut to eight characters and prefixed with "PZ", so the
            ' shown code is at most ten characters long. Labcop displays that length.
            ma = toapin1(s)
            If Len(ma) > 8 Then ma = Mid(ma, 1, 8)
            Texjq.Text = "PZ" & ma
            Labcop.Text = "可复制(" & Len(Texjq.Text) & ")"
        End If

    End Sub

    Private Sub Butzc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butzc.Click
        ' An empty entry only shows a prompt and leaves the handler.
        If Texzc.Text = "" Then
            '空注册
            MsgBox("请输入注册！")
            Exit Sub
        End If

    End Sub

    Private Sub Butex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butex.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Shifts each character by its code and its 1-based position i. Digits get 20+i added,
    ''' uppercase letters 3+i, and lowercase letters 6+i. Codes below "0" get i added, and codes
    ''' above "z" get i subtracted. Example: "A" at position 1 becomes 65+3+1 = 69 "E", and "5" at
    ''' position 3 becomes 53+20+3 = 76 "L".
    ''' </summary>
    Private Function toapin1(ByVal s As String) As String
        Dim ss As Integer
        Dim sa, sb, aa, bb As Integer
        sa = 48
        sb = 57
        aa = 65
        bb = 90
        Dim a, b, c, d As Integer
        b = 97
        c = 122
        d = Len(s)
        Dim sc As String
        For i As Integer = 1 To d
            a = Asc(Mid(s, i, 1))
            ' Codes 58–64 and 91–96 match no branch, so ss keeps the previous character's value,
            ' or 0 for the first character.
            If a >= sa And a <= sb Then
                ss = a + 20 + i
            Else
                If a >= aa And a <= bb Then
                    ss = a + 3 + i
                    ' An uppercase result falling in 91–96 is moved up by 10. Example: "Z" at
                    ' position 2 gives 95, which becomes 105 "i".
                    If ss < 97 And ss > 90 Then ss = ss + 10
                Else
                    If a >= b And a <= c Then
                        ss = a + i + 6
                        If ss < 97 And ss > 90 Then ss = ss - 10
                    Else
                        If a < sa Then
                            ss = a + i
                        Else
                            If a > c Then
                                ss = a - i
                            End If
                        End If
                    End If
                End If
            End If
            ' One output character is produced per input character, so the result is as long as s.
            sc = sc & Chr(ss)
        Next
        toapin1 = sc
    End Function

    Private Sub Texzc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Texzc.TextChanged
        ' Shows the live character count of the registration entry.
        Labcop1.Text = "字符数(" & Len(Texzc.Text) & ")"
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Process.Start hands the address to the shell, which opens it in the default browser.
        System.Diagnostics.Process.Start("http://www.studio-site.example")
    End Sub


End Class
