' Holds application-wide state shared by the forms: a few global flags, one record of
' vaccination-use fields, and two accessors returning the connection strings stored in the project
' settings.
Option Explicit On
Module ModulePublic
    Public strUrla As String = ""
    Public g_Bill As Boolean = False
    ''' <summary>
    ''' Declared without a type, so it is an Object holding a Boolean.
    ''' </summary>
    Public g_Gunsik_changed = False

    Public Structure _SVacUse
        Public useDate As Date '예방접종일
        Public useChtNum As String '접종차트번호
        Public userName As String '접종환자이름
        Public userPersonalNum As String '접종환자주민번호
        Public vacType As String '백신차수
        Public vacName As String '백신명
        Public vacLot As String '백신LOT
        Public useInputTime As Date '입력일'
        Public useType As Boolean '접종상태
    End Structure
    Public g_VacUse As _SVacUse

    Public Function GetConnectionString() As String
        Return My.Settings.ConnectionString
    End Function

    Public Function GetConnectionString2() As String
        Return My.Settings.ConnectionString2
    End Function

End Module
