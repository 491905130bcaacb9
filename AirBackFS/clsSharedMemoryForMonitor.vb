' Opens a named shared-memory section that another process has already created, maps a view of it,
' and copies its bytes into managed structures. A caller first calls MakeFileMap to get the
' section handle and view pointer, then passes that pointer to GetFileMapDataParent to read the
' typABTaskMemmapInfo header, or to GetFileMapDataChild to read a typMonitorLogInfo record.
' Finally it calls CloseFileMap to release both. The class holds no handle itself, so the caller
' owns both values between calls.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices
Imports System.Threading

Public Class clsSharedMemoryForMonitor
    Private Const MAX_CHILD As Integer = 500

    <DllImport("kernel32.dll", CharSet:=CharSet.Ansi, SetLastError:=True)> Private Shared Function _
     CreateFileMapping(ByVal hFile As IntPtr, ByVal lpFileMappingAttributes As IntPtr, ByVal flProtect As FileMapProtection, ByVal dwMaximumSizeHigh As UInt32, ByVal dwMaximumSizeLow As UInt32, ByVal lpName As String) As IntPtr
    End Function

    <DllImport("kernel32.dll", CharSet:=CharSet.Ansi, SetLastError:=True)> Private Shared Function _
     OpenFileMapping(ByVal dwDesiredAccess As Uint32, ByVal bInheritHandle As Boolean, ByVal lpName As String) As IntPtr
    End Function

    <DllImport("kernel32.dll", CharSet:=CharSet.Ansi, SetLastError:=True)> Private Shared Function _
     MapViewOfFile(ByVal hFileMappingObject As IntPtr, ByVal flProtect As UInt32, ByVal dwFileOffsetHigh As UInt32, ByVal dwFileOffsetLow As UInt32, ByVal dwNumberOfBytesToMap As UInt32) As IntPtr
    End Function

    <DllImport("kernel32.dll", CharSet:=CharSet.Ansi, SetLastError:=True)> Private Shared Function _
     UnmapViewOfFile(ByVal lpBaseAddress As IntPtr) As Boolean
    End Function

    <DllImport("kernel32.dll", CharSet:=CharSet.Ansi, SetLastError:=True)> Private Shared Function _
     FlushViewOfFile(ByVal lpBaseAddress As IntPtr, ByVal dwNumberOfBytesToFlush As UInt32) As Boolean
    End Function

    <DllImport("kernel32.dll", EntryPoint:="RtlMoveMemory", CharSet:=CharSet.Ansi, SetLastError:=True)> Private Shared Sub _
     CopyMemory(ByVal destination As IntPtr, ByVal source As IntPtr, ByVal length As UInt32)
    End Sub

    <DllImport("kernel32.dll", CharSet:=CharSet.Ansi, SetLastError:=True)> Private Shared Function _
     CloseHandle(ByVal handle As IntPtr) As Boolean
    End Function

    Const PAGE_READWRITE As UInt32 = 4
    Const STANDARD_RIGHTS_REQUIRED As UInt32 = &HF0000
    Const SECTION_QUERY As UInt32 = &H1
    Const SECTION_MAP_WRITE As UInt32 = &H2
    Const SECTION_MAP_READ As UInt32 = &H4
    Const SECTION_MAP_EXECUTE As UInt32 = &H8
    Const SECTION_EXTEND_SIZE As UInt32 = &H10
    Const SECTION_ALL_ACCESS As UInt32 = _
     (STANDARD_RIGHTS_REQUIRED Or SECTION_QUERY Or SECTION_MAP_WRITE Or _
      SECTION_MAP_READ Or SECTION_MAP_EXECUTE Or SECTION_EXTEND_SIZE)
    Const FILE_MAP_ALL_ACCESS As UInt32 = SECTION_ALL_ACCESS
    ''' <summary>
    ''' Win32 page-protection values for the flProtect argument of CreateFileMapping.
    ''' </summary>
    Public Enum FileMapProtection As UInt32
        PageReadOnly = 2
        PageReadWrite = 4
        PageWriteCopy = 8
        PageExecuteRead = 32
        PageExecuteReadWrite = 64
        SectionCommit = &H8000000
        SectionImage = &H1000000
        SectionNoCache = &H10000000
        SectionReserve = &H4000000
    End Enum

    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Private Structure SECURITY_ATTRIBUTES
        Public nLength As Integer
        Public lpSecurityDescriptor As IntPtr
        Public bInheritHandle As Integer
    End Structure

    ''' <summary>
    ''' With Unicode ByValTStr, each field takes two bytes per character, including the terminator.
    ''' The strings therefore take 1024, 1040, 1040 and 520 bytes. The 4-byte errorCode, isRealtime
    ''' (a 4-byte BOOL by default) and loglevel follow, for 3636 bytes in all with Pack=1.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1, CharSet:=CharSet.Unicode)> _
    Public Structure typMonitorMsg
        <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=512)> Public message As String
        <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=520)> Public sourceFile As String
        <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=520)> Public destFile As String
        <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=260)> Public additional As String
        Public errorCode As UInt32
        Public isRealtime As Boolean
        Public loglevel As Integer

        Public Sub Initialize()
            message = ""
            sourceFile = ""
            destFile = ""
            additional = ""
            errorCode = 0
            isRealtime = False
            loglevel = 0
        End Sub
    End Structure

    <StructLayout(LayoutKind.Sequential, Pack:=1)> Public Structure typMonitorLogCount
        Public succeedCnt As Integer
        Public failedCnt As Integer
        Public skipCnt As Integer
        Public exceptCnt As Integer
        Public totalCnt As Integer

        Public Sub Initialize()
            succeedCnt = 0
            failedCnt = 0
            skipCnt = 0
            exceptCnt = 0
            totalCnt = 0
        End Sub
    End Structure

    ''' <summary>
    ''' The marshalled layout is 4 (idx) + 3636 (Message) + 20 (logCount) + 8 (lastWrite) = 3668
    ''' bytes. This is how many bytes GetFileMapDataChild copies from the view.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)> Public Structure typMonitorLogInfo
        Public idx As Integer
        <MarshalAs(UnmanagedType.ByValArray, sizeconst:=1)> Public Message() As typMonitorMsg
        <MarshalAs(UnmanagedType.ByValArray, sizeconst:=1)> Public logCount() As typMonitorLogCount
        <MarshalAs(UnmanagedType.ByValArray, sizeconst:=8)> Public lastWrite() As Byte

        ''' <summary>
        ''' ReDims the arrays to the lengths their sizeconst attributes declare, so the structure
        ''' matches its marshalled layout before it is passed to StructureToPtr.
        ''' </summary>
        Public Sub Initialize()
            idx = 0
            ReDim lastWrite(7)
            ReDim Message(0)
            ReDim logCount(0)
            Message(0).Initialize()
            logCount(0).Initialize()
        End Sub
    End Structure

    ''' <summary>
    ''' No CharSet is given, so each ByValTStr is 16 ANSI bytes holding at most 15 characters. The
    ''' block is 16 + 16 + 4 = 36 bytes.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)> Public Structure typABTaskMemmapInfo
        <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=16)> Public monitorMapFixedName As String
        <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=16)> Public monitorMapFixeExt As String
        Public maxTaskNumber As Integer

        Public Sub Initialize()
            monitorMapFixedName = ""
            monitorMapFixeExt = ""
            maxTaskNumber = 0
        End Sub
    End Structure

    ''' <summary>
    ''' Returns True with hFileMap and lpFileMap set, or False with errMsg set on timeout or
    ''' exception. If the mapping opens but the view fails, it returns False with errMsg left
    ''' unchanged.
    ''' </summary>
    Friend Function MakeFileMap(ByVal fileMapName As String, ByRef hFileMap As IntPtr, ByRef lpFileMap As IntPtr, Optional ByRef errMsg As String = "") As Boolean
        Try
            Dim lpMapInfo As New typABTaskMemmapInfo
            Dim leftCount As Integer = 0
            ' Each round tries the plain name, then the same name in the Global\ namespace, then
            ' sleeps one second. leftCount reaches 11 after the eleventh failed round, so the wait
            ' gives up after about 11 seconds.
            While True
                hFileMap = OpenFileMapping(FILE_MAP_ALL_ACCESS, False, fileMapName)
                If hFileMap <> IntPtr.Zero Then Exit While
                hFileMap = OpenFileMapping(FILE_MAP_ALL_ACCESS, False, "Global\" & fileMapName)
                If hFileMap <> IntPtr.Zero Then Exit While
                Thread.Sleep(1000)
                leftCount += 1
                If leftCount > 10 Then
                    errMsg = "AGENT モニター用共有メモリが存在しないか、アクセス不可"
                    Return False
                End If
            End While
            'assign a pointer to shared memroy
            lpFileMap = MapViewOfFile(hFileMap, FILE_MAP_ALL_ACCESS, 0, 0, 0)
            If lpFileMap = IntPtr.Zero Then Return False
            Return True
        Catch ex As Exception
            errMsg = ex.Message()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Closes the section handle, then unmaps the view. The view remains valid after the handle is
    ''' closed, so this order still works. hFileMap is zeroed only if CloseHandle succeeds, and
    ''' lpFileMap only if UnmapViewOfFile succeeds, so a failed step leaves its value for a retry.
    ''' </summary>
    Friend Function CloseFileMap(ByRef hFileMap As IntPtr, ByRef lpFileMap As IntPtr, Optional ByRef errMsg As String = "") As Boolean
        Try
            If hFileMap <> IntPtr.Zero Then
                If CloseHandle(hFileMap) Then hFileMap = IntPtr.Zero
            End If
            If Not UnmapViewOfFile(lpFileMap) Then
                Return False
            End If
            lpFileMap = IntPtr.Zero
            Return True
        Catch ex As Exception
            errMsg = ex.Message()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the first 36 bytes of the view into lpData and returns that byte count, or -1 on a
    ''' null pointer or exception. The bytes are staged through a temporary unmanaged buffer,
    ''' because the structure's strings must be unmarshalled by PtrToStructure rather than copied
    ''' directly.
    ''' </summary>
    Friend Function GetFileMapDataParent(ByRef lpData As typABTaskMemmapInfo, ByVal lpFileMap As IntPtr, Optional ByRef errMsg As String = "") As Integer
        Try
            If lpFileMap = IntPtr.Zero Then Return -1
            Dim tmpPtr As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(lpData))
            ' Fills the buffer with the current lpData so it has a valid layout. The following
            ' CopyMemory then overwrites all of it with the bytes from shared memory.
            Marshal.StructureToPtr(lpData, tmpPtr, True)
            CopyMemory(tmpPtr, lpFileMap, CType(Marshal.SizeOf(lpData), UInt32))
            lpData = CType(Marshal.PtrToStructure(tmpPtr, GetType(typABTaskMemmapInfo)), typABTaskMemmapInfo)
            If tmpPtr <> IntPtr.Zero Then Marshal.FreeHGlobal(tmpPtr)
            Return Marshal.SizeOf(lpData)
        Catch ex As Exception
            errMsg = ex.Message
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Works like GetFileMapDataParent, but for the 3668-byte typMonitorLogInfo, read from the
    ''' start of the view. lpData should have been through Initialize, so that its arrays match the
    ''' declared sizeconst lengths before StructureToPtr marshals them.
    ''' </summary>
    Friend Function GetFileMapDataChild(ByRef lpData As typMonitorLogInfo, ByVal lpFileMap As IntPtr, Optional ByRef errMsg As String = "") As Integer
        Try
            If lpFileMap = IntPtr.Zero Then Return -1
            Dim tmpPtr As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(lpData))
            Marshal.StructureToPtr(lpData, tmpPtr, True)
            CopyMemory(tmpPtr, lpFileMap, CType(Marshal.SizeOf(lpData), UInt32))
            ' PtrToStructure builds new arrays and strings from the copied bytes. The caller
            ' therefore gets independent values that later writes to the shared memory do not
            ' change.
            lpData = CType(Marshal.PtrToStructure(tmpPtr, GetType(typMonitorLogInfo)), typMonitorLogInfo)
            If tmpPtr <> IntPtr.Zero Then Marshal.FreeHGlobal(tmpPtr)
            Return Marshal.SizeOf(lpData)
        Catch ex As Exception
            errMsg = ex.Message()
            Return -1
        End Try
    End Function
End Class
