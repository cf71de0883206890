''' <summary>
''' Icons for directory objects. Where Windows' dsuiext.dll exists they are read from it through
''' WindowsApi.ExtractIconEx; elsewhere every type gets the blank embedded icon.
''' </summary>
Public Class ActiveDirectoryIcon

    ''' <summary>
    ''' Each value is passed to ExtractIconEx as the icon index in dsuiext.dll.
    ''' </summary>
    Public Enum ActiveDirectoryIconType
        Domain = 0
        OU = 1
        Container = 2
        User = 3
        Group = 4
    End Enum

    Public Shared Function GetIcon(ByVal IconType As ActiveDirectoryIconType) As Icon
        Dim Library As String = IO.Path.Combine(Environment.SystemDirectory, "dsuiext.dll")
        If Not IO.File.Exists(Library) Then Return frmMain.GetEmbeddedIcon("ADUserTool.blank.ico")
        Dim Large, Small As IntPtr
        WindowsApi.ExtractIconEx(Library, IconType, Large, Small, 1)
        ' Cloned so the handles can be freed at once.
        GetIcon = CType(Icon.FromHandle(Small).Clone(), Icon)
        WindowsApi.DestroyIcon(Large)
        WindowsApi.DestroyIcon(Small)
    End Function

End Class
