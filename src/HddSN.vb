' Reads the model number, serial number or firmware revision of a physical disk by sending an ATA
' identify command through DeviceIoControl. All three public getters go through CmnGetHDData. It
' picks a byte range of the 512-byte reply, opens \\.\PhysicalDriveN for the drive held in
' CurrentDrive, fills SENDCMDINPARAMS and decodes that range into text. CurrentDrive starts at 0,
' and if the device cannot be opened the getters return an empty string.
Imports System.Runtime.InteropServices

Public Class HddSN

    'Hard Disk Serial Number Reading Code

    Private Const INVALID_HANDLE_VALUE = -1
    ''' <summary>
    ''' This control code is passed to DeviceIoControl to run the command in SENDCMDINPARAMS and
    ''' return its data in SENDCMDOUTPARAMS.
    ''' </summary>
    Private Const DFP_RECEIVE_DRIVE_DATA = &H7C088
    Private Const FILE_SHARE_READ = &H1
    Private Const FILE_SHARE_WRITE = &H2
    Private Const GENERIC_READ = &H80000000
    Private Const GENERIC_WRITE = &H40000000
    Private Const OPEN_EXISTING = 3
    Private Const CREATE_NEW = 1

    Private Declare Auto Function CreateFile Lib "kernel32.dll" Alias "CreateFile" (lpFileName As String, _
                             dwDesiredAccess As Integer, dwShareMode As Integer, lpSecurityAttributes As IntPtr, _
                             dwCreationDisposition As Integer, dwFlagsAndAttributes As Integer, _
                             hTemplateFile As IntPtr) As IntPtr
    Private Declare Function CloseHandle Lib "kernel32.dll" (hObject As Integer) As Integer

    Private Declare Function DeviceIoControl Lib "kernel32.dll" Alias "DeviceIoControl" (ByVal hDevice As Integer, ByVal dwIoControlCode As Integer, _
                        <[In]()> ByRef lpInBuffer As SENDCMDINPARAMS, ByVal nInBufferSize As Integer, _
                        <[In](), Out()> ByRef lpOutBuffer As SENDCMDOUTPARAMS, ByVal nOutBufferSize As Integer, _
                        ByRef lpBytesReturned As Integer, ByVal lpOverlapped As Integer) As Integer

    Private Structure DRIVERSTATUS
        Dim bDriverError As Byte
        Dim bIDEError As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> Dim bReserved() As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> Dim dwReserved() As Integer
    End Structure

    Private Structure IDEREGS
        Dim bFeaturesReg As Byte
        Dim bSectorCountReg As Byte
        Dim bSectorNumberReg As Byte
        Dim bCylLowReg As Byte
        Dim bCylHighReg As Byte
        Dim bDriveHeadReg As Byte
        Dim bCommandReg As Byte
        Dim bReserved As Byte
    End Structure

    ''' <summary>
    ''' Request block in native layout. The SizeConst arrays give it a fixed size, so Marshal.SizeOf
    ''' reports the byte count that DeviceIoControl is told.
    ''' </summary>
    Private Structure SENDCMDINPARAMS
        Dim cBufferSize As Integer
        Dim irDriveRegs As IDEREGS
        Dim bDriveNumber As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=25)> Dim bReserved() As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=4)> Dim dwReserved() As Integer
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=1)> Dim bBuffer() As Byte
    End Structure

    ''' <summary>
    ''' Reply block: bBuffer receives the 512 bytes of identify data, which CmnGetHDData slices by
    ''' offset.
    ''' </summary>
    Private Structure SENDCMDOUTPARAMS
        Dim cBufferSize As Integer
        Dim DriverStatus As DRIVERSTATUS
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=512)> Dim bBuffer() As Byte
    End Structure

    Public Enum HDINFO
        HD_MODEL_NUMBER
        HD_SERIAL_NUMBER
        HD_FIRMWARE_REVISION
    End Enum

    <DllImport("kernel32.dll")> Public Shared Sub ZeroMemory(ByRef addr As Object, ByVal size As Integer)
    End Sub

    <DllImport("kernel32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
        Public Shared Sub CopyMemory _
    (ByVal destination As IntPtr, ByVal source As IntPtr, _
    ByVal length As UInteger)
    End Sub

    Public Function GetModelNumber() As String

        GetModelNumber = CmnGetHDData(HDINFO.HD_MODEL_NUMBER)

    End Function

    Public Function GetSerialNumber() As String

        GetSerialNumber = CmnGetHDData(HDINFO.HD_SERIAL_NUMBER)

    End Function
    Public Function GetFirmwareRevision() As String

        GetFirmwareRevision = CmnGetHDData(HDINFO.HD_FIRMWARE_REVISION)

    End Function

    Private mvarCurrentDrive As Integer
    ''' <summary>
    ''' Drive number that is appended to the device path and copied into bDriveNumber; its lowest
    ''' bit also chooses the drive-head register value.
    ''' </summary>
    Public Property CurrentDrive() As Integer
        Get
            CurrentDrive = mvarCurrentDrive
        End Get
        Set(ByVal value As Integer)
            If value < 0 Or value > 25 Then
            End If
            mvarCurrentDrive = value
        End Set
    End Property

    Private Sub Class_Initialize()
    End Sub

    Private Function CmnGetHDData(ByVal hdi As HDINFO) As String
        Dim sci As New SENDCMDINPARAMS
        Dim sco As New SENDCMDOUTPARAMS
        Dim BytesReturned As Integer
        Dim i As Integer
        Dim StartIndex As Integer
        Dim NumBytes As Integer
        Dim hDev As Integer
        Dim sResp As String

        ' Byte offsets into the 512-byte reply: serial at 20 to 39, firmware at 46 to 53 and model
        ' at 54 to 93. Each range holds two characters per 16-bit word.
        Select Case hdi
            Case HDINFO.HD_MODEL_NUMBER
                StartIndex = 54
                NumBytes = 40
            Case HDINFO.HD_SERIAL_NUMBER
                StartIndex = 20
                NumBytes = 20
            Case HDINFO.HD_FIRMWARE_REVISION
                StartIndex = 46
                NumBytes = 8
        End Select

        ' The device is opened for read and write with shared access. On failure the handle
        ' compares equal to -1 below, and the function returns an empty string.
        hDev = CreateFile("\\.\PhysicalDrive" & mvarCurrentDrive, _
                         GENERIC_READ Or GENERIC_WRITE, _
                         FILE_SHARE_READ Or FILE_SHARE_WRITE, _
                         Nothing, OPEN_EXISTING, 0, Nothing)

        sResp = ""

        If hDev <> -1 Then

            sci.bDriveNumber = mvarCurrentDrive
            sci.cBufferSize = 512
            With sci.irDriveRegs
                ' Odd drive numbers use &HB0 and even ones use &HA0. For example, drive 3 gives 3
                ' And 1 = 1, so &HB0.
                If (mvarCurrentDrive And 1) Then
                    .bDriveHeadReg = &HB0
                Else
                    .bDriveHeadReg = &HA0
                End If
                ' &HEC is the ATA identify command, whose 512-byte reply matches cBufferSize and
                ' the size of bBuffer.
                .bCommandReg = &HEC
                .bSectorCountReg = 1
                .bSectorNumberReg = 1
            End With
            DeviceIoControl(hDev, DFP_RECEIVE_DRIVE_DATA, sci, Marshal.SizeOf(sci), _
                            sco, Marshal.SizeOf(sco), BytesReturned, 0)
            ' Characters are byte-swapped within each word, so the odd byte is appended before the
            ' even one. For the serial, i = 20 appends byte 21 and then byte 20. A zero byte ends
            ' the text early.
            For i = StartIndex To StartIndex + NumBytes - 1 Step 2
                If sco.bBuffer(i + 1) = Nothing Then Exit For
                sResp = sResp & Chr(sco.bBuffer(i + 1))
                If sco.bBuffer(i) = Nothing Then Exit For
                sResp = sResp & Chr(sco.bBuffer(i))
            Next

            CloseHandle(hDev)

        End If
        ' Trim strips the leading and trailing spaces that pad the fixed-width field.
        CmnGetHDData = Trim(sResp)

    End Function

End Class
