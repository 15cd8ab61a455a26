Imports System.Runtime.InteropServices
Public Class SystemImgList
    ''' <summary>
    ''' The ANSI entry point. Declare marshals strings as ANSI, matching the ByValTStr fields, whose
    ''' order and sizes must follow the native layout.
    ''' </summary>
    Public Declare Function SHGetFileInfo Lib "shell32.dll" Alias "SHGetFileInfoA" _
                        (ByVal pszPath As String, _
                        ByVal dwFileAttributes As Integer, _
                        ByRef psfi As SHFILEINFO, _
                        ByVal cbFileInfo As Integer, _
                        ByVal uFlags As Integer) As Integer

    Public Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Integer

    Public Structure SHFILEINFO
        Public Const NAMESIZE = 80
        Public hIcon As IntPtr            ' : icon 
        Public iIcon As Int32             ' : icoIndex 
        Public dwAttributes As UInteger   ' : SFGAO_ flags 
        <MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=256)> Public szDisplayName As String
        <MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=NAMESIZE)> Public szTypeName As String
    End Structure

    Const SHGFI_ICON = &H100  '아이콘 가져오기                              
    Const SHGFI_DISPLAYNAME = &H200  '폴더 및 파일 이름 가져오기             
    Const SHGFI_TYPENAME = &H400  '파일의 타입 가져오기                    
    Const SHGFI_ATTRIBUTES = &H800  '파일의 속성 값 가져오기          
    Const SHGFI_ICONLOCATION = &H1000  '아이콘 경로와 인덱스 가져오기          
    Const SHGFI_EXETYPE = &H2000  '실행 파일의 정보 가져오기      
    Const SHGFI_SYSICONINDEX = &H4000  '시스템 리스트의 아이콘 인덱스 가져오기       
    Const SHGFI_LINKOVERLAY = &H8000  '링크 오버레이 표시             
    Const SHGFI_SELECTED = &H10000 '인수와는 달리 반전된 아이콘 가져오기
    Const SHGFI_LARGEICON = &H0   '큰 사이즈의 아이콘 가져오기             
    Const SHGFI_SMALLICON = &H1   '작은 사이즈의 아이콘 가져오기
    Const SHGFI_OPENICON = &H2   '아이콘이 열려 있는 상태 그려오기 열린폴더       
    Const SHGFI_SHELLICONSIZE = &H4     '사이즈 가졍오기 일반 사이즈 아이콘
    Const SHGFI_PIDL = &H8              '인수인 pszPath가 ID리스트  PIDL 값이라고 알려준다. 
    Const SHGFI_USEFILEATTRIBUTES = &H10      ' 인수인dwFileAttributes 로부터 정보를 가져온다. 

    ''' <summary>
    ''' SHGFI_LARGEICON is 0, so leaving out SHGFI_SMALLICON gives the large icon. Without
    ''' SHGFI_USEFILEATTRIBUTES the shell reads strPath itself. A path the shell cannot read gives
    ''' Nothing. The shell's icon handle is the caller's to destroy, so a copy of it is returned.
    ''' </summary>
    Public Function GetIcon(ByVal strPath As String, ByVal bSmall As Boolean, ByVal bOpen As Boolean) As Icon
        Dim udtFI As SHFILEINFO
        Dim uFlags As Integer
        Dim lSize As Integer

        ' Passed as cbFileInfo, so the shell knows how many bytes it may write into udtFI.
        lSize = Marshal.SizeOf(udtFI)

        If bSmall Then
            uFlags = SHGFI_SMALLICON Or SHGFI_ICON
        Else
            uFlags = SHGFI_ICON
        End If
        If bOpen Then
            uFlags = uFlags Or SHGFI_OPENICON
        End If

        If SHGetFileInfo(strPath, 0, udtFI, lSize, uFlags) = 0 OrElse udtFI.hIcon = IntPtr.Zero Then Return Nothing
        GetIcon = CType(Icon.FromHandle(udtFI.hIcon).Clone(), Icon)
        DestroyIcon(udtFI.hIcon)
    End Function


End Class
