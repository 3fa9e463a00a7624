' Sends text test pages to the printer port LPT1 in two ways. Button1 opens the port with the
' Win32 CreateFile, wraps the handle in a FileStream and a StreamWriter, writes lines through
' printline, and then closes the writer before the stream. Button2 calls MyPrint, which writes a
' receipt-style page through a late-bound Scripting.FileSystemObject text file named "LPT1:". The
' fields fs and sw are shared state: OpenPort sets them, printline writes through sw, and Button1
' closes both.
Imports System.IO
Imports System.Net.WebRequestMethods
Imports System.IO.Ports


Public Class PrintForm5
    ''' <summary>
    ''' These constants hold the Win32 values that CreateFile expects; OR-ing GENERIC_READ and
    ''' GENERIC_WRITE requests read and write access together.
    ''' </summary>
    Public Const GENERIC_READ As Integer = &H80000000  '通用读取方式
    Public Const GENERIC_WRITE As Integer = &H40000000  '通用写入方式
    Public Const OPEN_EXISTING As Integer = 3   '打开已存在文件
    Public Const FILE_ATTRIBUTE_NORMAL As Integer = &H80     '普通文件属性
    Public Const NOPARITY As Integer = 0     ' 无奇偶检验
    Public Const ONESTOPBIT As Integer = 0   ' 1 个停止位
    ''' <summary>
    ''' This device name is passed to CreateFile by OpenPort; MyPrint uses its own literal "LPT1:"
    ''' and does not read this constant.
    ''' </summary>
    Private Const prnPort As String = "LPT1"

    '串口给它声明几个全局变量的 
    Private fs As FileStream    '端口文件流
    Private sw As StreamWriter  '写文件流
    ''' <summary>
    ''' Both structures are passed ByRef to kernel32, so their field order and field sizes must stay
    ''' as they are for the native layout to line up.
    ''' </summary>
    Public Structure COMMTIMEOUTS
        Public ReadIntervalTimeout As Integer
        Public ReadTotalTimeoutMultiplier As Integer
        Public ReadTotalTimeoutConstant As Integer
        Public WriteTotalTimeoutMultiplier As Integer
        Public WriteTotalTimeoutConstant As Integer
    End Structure

    Public Structure DCB
        Public DCBlength As Integer                  '结构体大小
        Public BaudRate As Integer                   '波特率
        ''' <summary>
        ''' All the Win32 DCB bit flags are packed into this single Integer, so each flag has to be
        ''' set with a bit mask.
        ''' </summary>
        Public fBitFields As Integer                 '各种标识，从fBinary到fDummy2，共32位
        Public wReserved As Short                    '尚未使用，须置为0
        Public XonLim As Short                       'XON字符发送之前接收缓冲可用的最小字节数。
        Public XoffLim As Short                      'XOFF字符发送之前接收缓冲可用的最小字节数。
        Public ByteSize As Byte                      '端口当前使用的数据位(4~8位)
        Public Parity As Byte                        '校验方式，可使用枚举类型进行赋值
        Public StopBits As Byte                      '停止位，可用枚举类型进行赋值
        Public XonChar As Byte                       'XON的字符(交付十六进制)，通常为(双字节结构为&H11)
        Public XoffChar As Byte                      'XOFF的字符(交付十六进制)，通常为(双字节结构为&H13)
        Public ErrorChar As Byte                     '发生奇偶错误时，取代接收字符的占位符。
        Public EofChar As Byte                       '表示数据的结束
        Public EvtChar As Byte                       '事件字符，当接收到这个字符时，引发一个事件(双字节结构为&H19)
        Public wReserved1 As Short                   ' 未使用，须置为0
    End Structure


    '由 DCB 结构体分配的16个局部变量又分为如下三类
    ' 控制参数设置
    Public Declare Auto Function GetCommState Lib "kernel32.dll" (ByVal nCid As IntPtr, ByRef lpDCB As DCB) As Boolean
    Public Declare Auto Function SetCommState Lib "kernel32.dll" (ByVal nCid As IntPtr, ByRef lpDCB As DCB) As Boolean
    ' 时间设置
    Public Declare Auto Function GetCommTimeouts Lib "kernel32.dll" (ByVal hFile As IntPtr, ByRef lpCommTimeouts As COMMTIMEOUTS) As Boolean
    Public Declare Auto Function SetCommTimeouts Lib "kernel32.dll" (ByVal hFile As IntPtr, ByRef lpCommTimeouts As COMMTIMEOUTS) As Boolean
    ' 打开串口
    Public Declare Auto Function CreateFile Lib "kernel32.dll" (ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByVal lpSecurityAttributes As IntPtr, ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As IntPtr) As IntPtr


    Private Sub PrintForm5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    '写数据
    Public Declare Auto Function WriteFile Lib "kernel32.dll" (ByVal hFile As IntPtr, ByVal lpBuffer() As Byte, ByVal nNumberOfBytesToWrite As Integer, ByRef lpNumberOfBytesWritten As Integer, ByVal lpOverlapped As IntPtr) As Boolean
    '读数据
    Public Declare Auto Function ReadFile Lib "kernel32.dll" (ByVal hFile As IntPtr, ByVal lpBuffer() As Byte, ByVal nNumberOfBytesToRead As Integer, ByRef lpNumberOfBytesRead As Integer, ByVal lpOverlapped As IntPtr) As Boolean
    ' 关闭串口
    Public Declare Auto Function CloseHandle Lib "kernel32.dll" (ByVal hObject As IntPtr) As Boolean

    '创建串口文件流.
    Public Function OpenPort() As Boolean
        Dim hdl As IntPtr
        Try
            ' A share mode of 0 asks for exclusive access, and OPEN_EXISTING makes the call fail
            ' rather than create anything if the device is absent.
            hdl = CreateFile(prnPort, GENERIC_READ Or GENERIC_WRITE, 0, IntPtr.Zero, OPEN_EXISTING, FILE_ATTRIBUTE_NORMAL, IntPtr.Zero)
            ' CreateFile returns -1 (INVALID_HANDLE_VALUE) on failure.
            If hdl.ToInt32 = -1 Then
                ' The same Try catches this exception, so the caller only sees a message box and a
                ' False result.
                Throw New CommException("创建文件失败！")
            End If
            MsgBox("1")
            fs = New FileStream(hdl, FileAccess.ReadWrite)
            MsgBox("2")
            ' Encoding.Default is the system ANSI code page, so the Chinese text is converted to
            ' that code page's bytes before it reaches the port.
            sw = New StreamWriter(fs, System.Text.Encoding.Default)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' This needs an earlier OpenPort that set sw. OpenPort catches its own errors and then returns
    ''' False.
    ''' </summary>
    Public Sub printline(ByVal str As String)
        ' WriteLine adds Environment.NewLine after the string. A caller string that already ends
        ' with Chr(10) therefore produces a line feed followed by CR LF.
        sw.WriteLine(str)
    End Sub
    ''' <summary>
    ''' Returns at once if OpenPort fails, so sw and fs are touched only after they were created.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        MsgBox("star Print")
        If Not OpenPort() Then Exit Sub
        MsgBox("s")
        printline(Chr(28) & "&")
        printline("            打印测试表" & Chr(10))
        MsgBox("4")
        printline("--------------------------------" & Chr(10))
        printline("企  业：    示范公司" & Chr(10))
        printline("部  门：     技 术 开 发 部 " & Chr(10))
        printline("工程师：       ssss     " & Chr(10))
        printline("--------------------------------" & Chr(10))
        ' DateTime.Now is turned into text using the current culture's default date and time
        ' format.
        printline("打印日期：  " & System.DateTime.Now() & Chr(10))
        printline(Chr(10))
        printline(Chr(10))
        MsgBox("5")
        ' Closing the writer flushes its buffered text into fs; closing fs first could leave the
        ' report unsent.
        sw.Close()
        MsgBox("6")
        fs.Close()
        MsgBox("End Print")
    End Sub
    ''' <summary>
    ''' FileSystemObject is created late-bound through COM. CreateTextFile opens the port device as
    ''' a text file, and its True argument allows overwriting. Errors are not caught here, so they
    ''' propagate out to Button2_Click.
    ''' </summary>
    Public Sub MyPrint()
        Dim fso
        Dim TextLine

        fso = CreateObject("Scripting.FileSystemObject")
        TextLine = fso.CreateTextFile("LPT1:", True)

        TextLine.Writeline("           sssss          " & Chr(10))
        TextLine.Writeline("--------------------------------" & Chr(10))
        TextLine.Writeline("编号    名称      单价   数量" & Chr(10))
        TextLine.Writeline("                                 " & Chr(10))
        TextLine.Writeline("--------------------------------" & Chr(10))
        TextLine.Writeline("--------------------------------" & Chr(10))
        TextLine.Writeline("打印日期：    " & System.DateTime.Now() & Chr(10))
        TextLine.Writeline("--------------------------------" & Chr(10))
        TextLine.Writeline("欢迎您再次光临，谢谢。请慢走！" & Chr(10))
        TextLine.Writeline(Chr(10))
        TextLine.Writeline(Chr(10))
        TextLine.Writeline(Chr(10))
        ' Closing the text file pushes the written lines out. Setting both variables to Nothing
        ' afterwards drops the COM references.
        TextLine.close
        TextLine = Nothing
        fso = Nothing
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call MyPrint()
    End Sub
End Class

''' <summary>
''' OpenPort raises this exception and also catches it, turning it into a message and a False
''' result.
''' </summary>
Friend Class CommException
    Inherits ApplicationException
    Public Sub New(ByVal Reason As String)
        MyBase.New(Reason)
    End Sub
End Class
