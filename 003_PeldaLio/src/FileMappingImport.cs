/*
 * Declares the kernel32 file-mapping functions and their flag enums through P/Invoke;
 * FileMappingHVACS uses them to create, map, unmap and close its shared section.
 */
using System;
using System.Runtime.InteropServices;

/// <summary>
/// Page protection and section attribute values for CreateFileMapping's flProtect. Being flags, a
/// protection value and SEC_ values can be combined with |.
/// </summary>
[Flags]
public enum FileProtection : uint
{
    PAGE_NOACCESS = 0x0001,
    PAGE_READONLY = 0x0002,
    PAGE_READWRITE = 0x0004,
    PAGE_WRITECOPY = 0x0008,
    PAGE_EXECUTE = 0x00010,
    PAGE_EXECUTE_READ = 0x00020,
    PAGE_EXECUTE_READWRITE = 0x00040,
    PAGE_EXECUTE_WRITECOPY = 0x00080,
    PAGE_GUARD = 0x00100,
    PAGE_NOCACHE = 0x00200,
    PAGE_WRITECOMBINE = 0x00400,
    PAGE_TARGETS_INVALID = 0x40000000,
    PAGE_TARGETS_NO_UPDATE = 0x40000000, // same as PAGE_TARGETS_INVALID
    SEC_COMMIT = 0x8000000,
    SEC_IMAGE = 0x1000000,
    SEC_IMAGE_NO_EXECUTE = 0x11000000,
    SEC_LARGE_PAGES = 0x80000000,
    SEC_NOCACHE = 0x10000000,
    SEC_RESERVE = 0x4000000,
    SEC_WRITECOMBINE = 0x40000000
}

/// <summary>
/// Access rights for MapViewOfFile and OpenFileMapping. FILE_MAP_ALL_ACCESS is the combined value
/// that FileMappingHVACS passes for every view.
/// </summary>
[Flags]
public enum FileMapAccess : uint
{
    FILE_MAP_WRITE = 0x0002,
    FILE_MAP_COPY = 0x0001,
    FILE_MAP_READ = 0x0004,
    FILE_MAP_EXECUTE = 0x0020,
    FILE_MAP_ALL_ACCESS = 0x000f001f
}

public class FileMappingImport
{
    /// <summary>
    /// Passed as the file handle to CreateFileMapping so that the section is backed by the system
    /// paging file instead of a file on disk.
    /// </summary>
    public const int INVALID_HANDLE_VALUE = -1;

    /// <summary>
    /// SetLastError = true keeps each call's Win32 error code available to
    /// Marshal.GetLastWin32Error after a null or false return.
    /// </summary>
    [DllImport("Kernel32.dll", SetLastError = true)]
    public static extern IntPtr CreateFileMapping(IntPtr hFile, IntPtr lpAttributes,
        FileProtection flProtect, uint dwMaximumSizeHigh,
        uint dwMaximumSizeLow, string lpName);

    [DllImport("kernel32.dll", SetLastError = true)]
    public static extern IntPtr OpenFileMapping(FileMapAccess dwDesiredAccess,
        bool bInheritHandle, string lpName);
 
    [DllImport("Kernel32.dll", SetLastError = true)]
    public static extern IntPtr MapViewOfFile(IntPtr hFileMappingObject,
        FileMapAccess dwDesiredAccess, uint dwFileOffsetHigh,
        uint dwFileOffsetLow, uint dwNumberOfBytesToMap);
 
    [DllImport("Kernel32.dll", SetLastError = true)]
    public static extern bool UnmapViewOfFile(IntPtr lpBaseAddress);

    [DllImport("kernel32.dll", SetLastError = true)]
    public static extern bool CloseHandle(IntPtr hHandle);

    [DllImport("kernel32.dll", SetLastError = true)]
    public static extern uint GetLastError();
}
