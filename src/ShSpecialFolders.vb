' Resolves a CSIDL number to a file-system path through shell32, returning an empty string when
' the call fails. The enum holds the folder IDs that the form lists.
Imports System.Runtime.InteropServices

Module ShSpecialFolders
    Declare Function SHGetSpecialFolderPath Lib "shell32.dll" Alias "SHGetSpecialFolderPathA" (ByVal hwnd As Int32, _
        <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pszPath As String, ByVal csidl As Int32, _
        ByVal fCreate As Int32) As Int32
    Declare Function GetLastError Lib "kernel32.dll" () As Long

    Public Function GetSpecialFolderPath(ByVal h As Integer, ByVal id As Integer) As String
        ' This pre-filled 260-character buffer is written in place by the API, which the
        ' VBByRefStr marshalling allows.
        Dim path As String = Space(260)
        Dim result As Integer
        ' Two flag values are added to the ID before the call, so for example ID &H5 is passed as
        ' &H6005.
        result = SHGetSpecialFolderPath(h, path, id + &H2000 + &H4000, False)
        If result = &H0 Then
            Return ""
        End If
        ' The buffer comes back at its full length: the path ends at its NUL.
        Return path.Split(Chr(0))(0)
    End Function
End Module

Enum CSIDL
    CSIDL_DESKTOP = &H0
    CSIDL_PROGRAMS = &H2
    CSIDL_CONTROLS = &H3
    CSIDL_PRINTERS = &H4
    CSIDL_FAVORITES = &H6
    CSIDL_STARTUP = &H7
    CSIDL_RECENT = &H8
    CSIDL_SENDTO = &H9
    CSIDL_DESKTOPDIRECTORY = &H10
    CSIDL_DRIVES = &H11
    CSIDL_NETHOOD = &H13
    CSIDL_FONTS = &H14
    CSIDL_COMMON_DOCUMENTS = &H2E
    CSIDL_COMMON_FAVORITES = &H1F
    CSIDL_BITBUCKET = &HA
    CSIDL_STARTMENU = &HB
    CSIDL_MYMUSIC = &HD
    CSIDL_COMMON_STARTMENU = &H16
    CSIDL_COMMON_PROGRAMS = &H17
    CSIDL_COMMON_STARTUP = &H18
    CSIDL_COMMON_DESKTOPDIRECTORY = &H19
    CSIDL_ALTSTARTUP = &H1D
    CSIDL_COMMON_ALTSTARTUP = &H1E
    CSIDL_COOKIES = &H21
    CSIDL_HISTORY = &H22
    CSIDL_COMMON_TEMPLATES = &H2D
    CSIDL_COMPUTERSNEARME = &H3D
    CSIDL_CONNECTIONS = &H31
    CSIDL_PRINTHOOD = &H1B
    CSIDL_TEMPLATES = &H15
    CSIDL_APPDATA = &H1A
    CSIDL_INTERNET_CACHE = &H20
    CSIDL_LOCAL_APPDATA = &H1C
    CSIDL_COMMON_ADMINTOOLS = &H2F
    CSIDL_ADMINTOOLS = &H30
    CSIDL_COMMON_APPDATA = &H23
    CSIDL_WINDOWS = &H24
    CSIDL_SYSTEM = &H25
    CSIDL_PROGRAM_FILES = &H26
    CSIDL_MYPICTURES = &H27
    CSIDL_PROFILE = &H28
    CSIDL_PROGRAM_FILES_COMMON = &H2B
    CSIDL_MYVIDEO = &HE
    CSIDL_PERSONAL = &H5
    CSIDL_COMMON_MUSIC = &H35
    CSIDL_COMMON_PICTURES = &H36
    CSIDL_COMMON_VIDEO = &H37
    CSIDL_CDBURN_AREA = &H3B
End Enum
