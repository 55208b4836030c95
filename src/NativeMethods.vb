' Declares the Win32 kernel32 functions and matching structures used to open, configure, read,
' write and close a serial port. The usual Win32 flow is to open the port with CreateFile, size
' its queues with SetupComm, and set line settings through a DCB with GetCommState and
' SetCommState. SetCommTimeouts sets the timeouts, then ReadFile and WriteFile move data,
' ClearCommError reports errors and queue counts, and CloseHandle releases the handle. Structures
' are passed ByRef so the native side can fill them in place.
Imports System.Runtime.InteropServices
Imports System.Threading


''' <summary>
''' Friend limits these declarations to this assembly, and NotInheritable stops other classes from
''' extending the holder.
''' </summary>
Friend NotInheritable Class NativeMethods
    Public Sub New()
    End Sub
    ' Win32 declarations for serial port communication and control
    <StructLayout(LayoutKind.Sequential, Pack:=1)> Structure COM_BUFFER
        ''' <summary>
        ''' SizeConst makes the array marshal inline as exactly 1024 bytes, so a ReadFile call
        ''' through this buffer should request no more than 1024 bytes.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=1024)> Public bytData() As Byte
    End Structure

    ' Declaration for DCB Device Control Block structure
    Structure DCB
        ''' <summary>
        ''' Win32 expects DCBlength to hold the structure size before the DCB is passed in, and the
        ''' field order here must follow the native DCB layout.
        ''' </summary>
        Dim DCBlength As Integer
        Dim BaudRate As Integer
        ''' <summary>
        ''' Flags are combined by OR-ing bit values, and the two-bit DTR field is shifted left by 4.
        ''' For example, fBinary set with a DTR field value of 2 gives 1 + (2 &lt;&lt; 4) = 33.
        ''' </summary>
        Dim fBitFields As Integer   ' See Comments for bit assgnments
        Dim wReserved As Short
        Dim XonLim As Short
        Dim XoffLim As Short
        Dim ByteSize As Byte
        Dim Parity As Byte
        Dim StopBits As Byte
        Dim XOnChar As Byte
        Dim XOffChar As Byte
        Dim ErrorChar As Byte
        Dim EOFChar As Byte
        Dim EvtChar As Byte
        Dim wReserved1 As Short
        'fBitFields bit fields
        '             bit 0    - fBinary,
        '             bit 1    - fParity,
        '             bit 2    - fOutxCtsFlow,
        '             bit 3    - fOutxDsrFlow,
        '             bit 4-5  - fDtrControl,
        '             bit 6    - fDsrSensitivity,
        '             bit 7    - fTXContinueOnXoff,
        '             bit 8    - fOutX,
        '             bit 9    - fInX,
        '             bit 10-31 - fReserved
    End Structure

    Structure COMMCONFIG
        Dim dwSize As Integer
        Dim wVersion As Short
        Dim wReserved As Short
        ''' <summary>
        ''' The DCB is embedded inline, so GetDefaultCommConfig fills the line settings directly
        ''' inside this structure.
        ''' </summary>
        Dim dcbx As DCB
        Dim dwProviderSubType As Integer
        Dim dwProviderOffset As Integer
        Dim dwProviderSize As Integer
        Dim wcProviderData1 As Short
        Dim wcProviderData2 As Short
    End Structure

    ''' <summary>
    ''' Values are in milliseconds, and a read's total timeout is multiplier times bytes requested
    ''' plus the constant. For example, a multiplier of 10 and a constant of 100 give 600 ms for a
    ''' 50-byte read.
    ''' </summary>
    Structure COMMTIMEOUTS
        Dim ReadIntervalTimeout As Integer
        Dim ReadTotalTimeoutMultiplier As Integer
        Dim ReadTotalTimeoutConstant As Integer
        Dim WriteTotalTimeoutMultiplier As Integer
        Dim WriteTotalTimeoutConstant As Integer
    End Structure

    Structure COMSTAT
        Dim fBitFields As Integer ' See Comments in Win32API.Txt
        ''' <summary>
        ''' ClearCommError writes the number of bytes still waiting in the input queue here, and
        ''' cbOutQue gets the bytes not yet sent.
        ''' </summary>
        Dim cbInQue As Integer
        Dim cbOutQue As Integer
    End Structure

    Declare Function CloseHandle Lib "kernel32.dll" (ByVal hObject As IntPtr) As Integer
    Declare Function ClearCommError Lib "kernel32.dll" (ByVal hFile As IntPtr, ByRef lpErrors As Integer, ByRef lpStat As COMSTAT) As Integer
    ''' <summary>
    ''' The handle comes back as an Integer, while most calls below take an IntPtr, so callers must
    ''' convert it; GetCommState and SetCommState take it as Integer.
    ''' </summary>
    Declare Function CreateFile Lib "kernel32.dll" Alias "CreateFileA" (ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByRef lpSecurityAttributes As SECURITY_ATTRIBUTES, ByVal dwCreationDisposition As Integer, _
        ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As Integer) As Integer
    Declare Function EscapeCommFunction Lib "kernel32.dll" (ByVal nCid As IntPtr, ByVal nFunc As Integer) As Integer
    ''' <summary>
    ''' lpBuffer must be a string already allocated to at least nSize characters, because the
    ''' message is written into it.
    ''' </summary>
    Declare Function FormatMessage Lib "kernel32.dll" Alias "FormatMessageA" (ByVal dwFlags As Integer, ByVal lpSource As Integer, ByVal dwMessageId As Integer, ByVal dwLanguageId As Integer, ByVal lpBuffer As String, ByVal nSize As Integer, ByRef Arguments As Integer) As Integer
    Declare Function GetDefaultCommConfig Lib "kernel32.dll" Alias "GetDefaultCommConfigA" (ByVal lpszName As String, ByRef lpCC As COMMCONFIG, ByRef lpdwSize As Integer) As Integer
    Declare Function GetCommMask Lib "kernel32.dll" (ByVal hFile As IntPtr, ByRef lpEvtMask As Integer) As Integer
    Declare Function GetCommModemStatus Lib "kernel32.dll" (ByVal hFile As IntPtr, ByRef lpModemStat As Integer) As Integer
    Declare Function GetCommState Lib "kernel32.dll" (ByVal nCid As Integer, ByRef lpDCB As DCB) As Integer
    Declare Function GetLastError Lib "kernel32.dll" () As Integer
    ''' <summary>
    ''' A nonzero bWait blocks until the overlapped operation finishes.
    ''' </summary>
    Declare Function GetOverlappedResult Lib "kernel32.dll" (ByVal hFile As IntPtr, ByRef lpOverlapped As NativeOverlapped, ByRef lpNumberOfBytesTransferred As Integer, ByVal bWait As Integer) As Integer
    Declare Function PurgeComm Lib "kernel32.dll" (ByVal hFile As IntPtr, ByVal dwFlags As Integer) As Integer
    ''' <summary>
    ''' Two ReadFile overloads exist, one reading into a String and one into the fixed 1024-byte
    ''' COM_BUFFER; VB picks the overload from the argument type.
    ''' </summary>
    Declare Function ReadFile Lib "kernel32.dll" (ByVal hFile As IntPtr, ByVal lpBuffer As String, ByVal nNumberOfBytesToRead As Integer, ByRef lpNumberOfBytesRead As Integer, ByRef lpOverlapped As NativeOverlapped) As Integer
    Declare Function ReadFile Lib "kernel32.dll" (ByVal hFile As IntPtr, ByRef lpBuffer As COM_BUFFER, ByVal nNumberOfBytesToRead As Integer, ByRef lpNumberOfBytesRead As Integer, ByRef lpOverlapped As NativeOverlapped) As Integer
    Declare Function SetCommState Lib "kernel32.dll" (ByVal hCommDev As Integer, ByRef lpDCB As DCB) As Integer
    Declare Function SetCommTimeouts Lib "kernel32.dll" (ByVal hFile As IntPtr, ByRef lpCommTimeouts As COMMTIMEOUTS) As Integer
    Declare Function SetupComm Lib "kernel32.dll" (ByVal hFile As IntPtr, ByVal dwInQueue As Integer, ByVal dwOutQueue As Integer) As Integer
    Declare Function WriteFile Lib "kernel32.dll" (ByVal hFile As IntPtr, ByVal lpBuffer As String, ByVal nNumberOfBytesToWrite As Integer, ByRef lpNumberOfBytesWritten As Integer, ByRef lpOverlapped As NativeOverlapped) As Integer
    ''' <summary>
    ''' Parses a mode string into the DCB's fields, and the result can then be applied with
    ''' SetCommState.
    ''' </summary>
    Public Declare Function BuildCommDCB Lib "kernel32.dll" Alias "BuildCommDCBA" (ByVal lpDef As String, ByRef lpDCB As DCB) As Integer
    'End of Win32 Declarations for Serial Port Control and Communication
    Structure OVERLAPPED ' as defined in winbase.h
        Dim Internal As Integer
        Dim InternalHigh As Integer
        Dim offset As Integer
        Dim OffsetHigh As Integer
        Dim hEvent As Integer
    End Structure


    Structure SECURITY_ATTRIBUTES
        ''' <summary>
        ''' nLength should hold the size of this structure for CreateFile to accept it.
        ''' </summary>
        Dim nLength As Integer
        Dim lpSecurityDescriptor As Integer
        Dim bInheritHandle As Integer
    End Structure
End Class
