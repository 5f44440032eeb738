' Shared helpers for a Windows Forms program. They read files embedded in the assembly and play
' them as sounds, pick words and remove array elements, read and write INI settings through the
' Win32 profile functions, and copy structures to and from bytes. Every INI helper except GetINI
' and WriteINI finds its file through AppProFileName from the module field iniFileName, so
' SetIniFile should run first to choose that file. LoadResData reports success as the string True,
' and its callers compare against that instead of catching exceptions.
Imports System.Runtime.InteropServices
Imports System.IO

Module Wordfunc
    '闪动任务栏
    Declare Function FlashWindow Lib "user32" (ByVal hwnd As Int32, ByVal bInvert As Int32) As Int32
    '读取Int值
    Declare Function GetPrivateProfileInt Lib "kernel32" Alias "GetPrivateProfileIntA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
    '读取INI文件中的一个字符串
    Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String,
                   ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    '写入INI文件中的一个字符串
    Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    Public PlaySound As Boolean = True
    ''' <summary>
    ''' Bare name of the INI file, without folder or extension. Until SetIniFile runs it is Nothing,
    ''' and AppProFileName then yields just .ini in the application folder.
    ''' </summary>
    Dim iniFileName As String 'Ini文件名


    '从程序的资源文件读取外部嵌入到资源文件中的文件
    '返回值为string,Nbytes中包含资源文件的内容、如果FileName<> "" 写入该文件
    Function LoadResData(ByVal ResFile As String, Optional ByRef nByte As Byte() = Nothing, Optional ByVal FileName As String = "") As String
        Try
            Dim executingAssembly As System.Reflection.Assembly
            executingAssembly = System.Reflection.Assembly.GetExecutingAssembly()
            ' The first manifest resource name is used only to learn the namespace prefix. InStr
            ' is 1-based, so Substring keeps the first dot: App.Res.resources with ResFile
            ' beep.wav gives App.beep.wav.
            Dim resourceNameWithPath As String = executingAssembly.GetManifestResourceNames()(0)
            resourceNameWithPath = resourceNameWithPath.Substring(0, InStr(resourceNameWithPath, ".")) + ResFile
            Dim st As System.IO.Stream
            ' A missing resource returns Nothing here, and reading its Length then throws. The
            ' Catch turns that into the error string and leaves nByte unchanged.
            st = executingAssembly.GetManifestResourceStream(resourceNameWithPath)
            ' Replaces the caller's array, so a ByRef nByte receives the whole resource in one
            ' read.
            ReDim nByte(CInt(st.Length - 1))
            st.Read(nByte, 0, nByte.Length)
            st.Close()
            ' When FileName is given, the bytes are also written to disk, replacing any existing
            ' file.
            If FileName <> "" Then My.Computer.FileSystem.WriteAllBytes(FileName, nByte, False)
            Return "True"
        Catch ex As Exception
            ' Callers only check whether the result differs from True, so the message text matters
            ' only for display.
            Return "读嵌入的资源文件失败! " + ex.Message
        End Try
    End Function
    '播放报警声音 
    Sub play(ByVal file As String)
        Dim sound As Byte() = Nothing
        ' A load failure simply skips the sound.
        If LoadResData(file, sound, "") <> "True" Then Exit Sub
        My.Computer.Audio.Stop()
        ' Stops whatever is playing, then plays the bytes as a wave and blocks the caller until
        ' playback ends.
        My.Computer.Audio.Play(sound, AudioPlayMode.WaitToComplete)
    End Sub
    '取分解的数据
    'n为取第几个数据 
    Public Function Word(ByVal sSource As String, ByRef n As Integer) As String
        Dim sTemp() As String

        If n < 1 Then n = 1

        sTemp = Split(sSource, " ")

        Return (sTemp(n - 1))
    End Function

    '一维数组中删除指定值的元素，
    '第一维的元素是连续排列的，如果值不唯一仅删除第一个
    '返回删除后数组第一维元素数
    Function CutArray(ByRef A() As Object, ByVal x As Object) As Integer
        Dim i As Integer, n As Integer
        Dim k As Integer
        ' Matching uses Object.Equals, so equal boxed values match. After the first match, every
        ' later element is shifted down one place. For example {p, x, q, x, r} becomes
        ' {p, q, x, r, r} and the function returns 4. The array keeps its length, and the slot
        ' after the count holds a leftover. With no match the full length is returned.
        For k = 0 To A.Length - 1

            If (Object.Equals(A(k), x)) Then
                For i = k + 1 To A.Length - 1
                    A(k + n) = A(i)
                    n = n + 1
                Next i
                Return k + n
            End If
        Next k
        Return A.Length
    End Function

    '设置读取Ini的文件
    '参数为打开的文件
    '不含路径和后缀名
    Public Sub SetIniFile(Optional ByVal File As String = "local")
        ' Only stores the name; nothing is opened or checked until a later call. Called without an
        ' argument it selects local.ini.
        iniFileName = File
    End Sub

    '读取Ini文件中的一个字符串
    '参数为 键名，键值, 默认值，Ini文件名
    Public Function GetINI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As String
        On Error Resume Next
        Dim iniStr As String
        iniStr = New String(Chr(0), 256)
        GetPrivateProfileString(Section, AppName, lpDefault, iniStr, Len(iniStr), FileName)
        GetINI = Left(iniStr, InStr(iniStr, Chr(0)) - 1)
    End Function
    '写入Ini文件中的一个字符串'
    'appName,键名  lpDefault,键值  '
    Public Function WriteINI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As Integer
        Dim IniNum As Integer
        IniNum = WritePrivateProfileString(Section, AppName, lpDefault, FileName)
        WriteINI = IniNum
    End Function
    '读取INI值
    Public Function GetIniS(ByVal SectionName As String, ByVal KeyWord As String, Optional ByVal DefString As String = "") As String
        Dim ReadBuffer As String
        Dim i As Short, l As Integer
        ReadBuffer = Space$(4096)
        Dim strSection As String, BufferSize As Integer, strAppFile As String
        Dim Readstring As String
        strSection = SectionName
        BufferSize = Len(ReadBuffer)
        Readstring = ""
        strAppFile = AppProFileName(iniFileName)
        l = GetPrivateProfileString(strSection, KeyWord, Readstring, ReadBuffer, BufferSize, strAppFile)
        ' A zero length means the key is missing or its value is empty. The default is then
        ' written into the file and returned, so the key exists on the next read. Values over 4095
        ' characters are truncated.
        If l > 0 Then
            Readstring = ""
            ' Copies characters up to the terminating null that the API writes after the value.
            For i = 1 To BufferSize
                If Asc(Mid$(ReadBuffer, i, 1)) = 0 Then Exit For
                Readstring = Readstring & Mid$(ReadBuffer, i, 1)
            Next
        Else
            strAppFile = AppProFileName(iniFileName)
            l = WritePrivateProfileString(strSection, KeyWord, DefString, strAppFile)
            Readstring = DefString
        End If
        GetIniS = Readstring
    End Function
    '读取INI值
    Public Function GetIniN(ByVal SectionName As String, ByVal KeyWord As String, Optional ByVal DefValue As Integer = 0) As Integer
        Dim intValue As Integer, strSection As String, strAppFile As String, KeyValue As Integer
        Dim ReadValue As Integer
        Dim DefString As String

        ReadValue = DefValue
        KeyValue = DefValue
        strSection = SectionName
        strAppFile = AppProFileName(iniFileName)
        intValue = GetPrivateProfileInt(strSection, KeyWord, KeyValue, strAppFile)
        If ReadValue <> DefValue Then
            DefString = "" + CStr(ReadValue)
            strAppFile = AppProFileName(iniFileName)
            ReadValue = WritePrivateProfileString(strSection, KeyWord, DefString, strAppFile)
        End If

        Return intValue
    End Function
    '写入INI值
    Public Sub SetIniS(ByVal SectionName As String, ByVal KeyWord As String, ByVal ValStr As String)
        Dim strSection As String, strAppFile As String, l As Integer
        strSection = SectionName
        strAppFile = AppProFileName(iniFileName)
        l = WritePrivateProfileString(strSection, KeyWord, ValStr, strAppFile)
    End Sub
    '写入INI值
    Public Sub SetIniN(ByVal SectionName As String, ByVal KeyWord As String, ByVal ValInt As Integer)
        Dim strSection As String, strAppFile As String, l As Integer
        Dim Ex As Exception
        ' Str puts a leading space before a non-negative number, so 5 is stored as a space
        ' followed by 5.
        Dim Valstr As String = Str(ValInt)
        Try
            strSection = SectionName
            strAppFile = AppProFileName(iniFileName)
            l = WritePrivateProfileString(strSection, KeyWord, Valstr, strAppFile)
        Catch Ex
        End Try
    End Sub
    '删除INI值
    Public Sub DelIniKey(ByVal SectionName As String, ByVal KeyWord As String)
        Dim strSection As String, strAppFile As String, l As Integer, s As String
        s = vbNullString
        strSection = SectionName
        strAppFile = AppProFileName(iniFileName)
        l = WritePrivateProfileString(strSection, KeyWord, s, strAppFile)
    End Sub
    '删除INI小节
    Public Sub DelIniSec(ByVal SectionName As String)
        Dim strSection As String, strAppFile As String, l As Integer, s As String, strValue As String
        s = vbNullString
        strSection = SectionName
        strValue = ""
        strAppFile = AppProFileName(iniFileName)
        l = WritePrivateProfileString(strSection, s, strValue, strAppFile)
    End Sub
    '取Ini文件路径及文件名
    Function AppProFileName(ByVal iniFileName As String) As String
        Dim FileName As String
        FileName = My.Application.Info.DirectoryPath + "\"
        Return FileName + iniFileName + ".ini"
    End Function
    'Ini文件中的计算节内计算节数目'
    'ini文件节的名称
    Function GetIniInfo(ByVal iniSection As String) As Short
        Dim keySections As String()
        Dim IniRead As StreamReader
        IniRead = New StreamReader(AppProFileName(iniFileName))
        Dim ttt As String = ""
        Try
            ttt = IniRead.ReadToEnd()
        Catch ex As Exception
        End Try
        IniRead.Close()
        IniRead.Dispose()
        Dim T As Integer
        Dim K As Short
        Dim i As Integer, j As Short
        Dim Passed As Boolean
        Passed = False
        K = 0
        ' Splits on CR only, so each line keeps its LF; the InStr tests below are unaffected by
        ' it.
        keySections = ttt.Split(Chr(13))
        T = UBound(keySections)
        For i = 0 To T
            If InStr(keySections(i), "[" & iniSection & "]") > 0 Then '查找节名
                Exit For
            End If
        Next i
        ' A section that is not found leaves i at T+1 and returns 0. A header on the very last
        ' line also returns 0.
        If i >= T Then Return 0
        For j = i + 1 To T
            If InStr(keySections(j), "[") > 0 And InStr(keySections(j), "]") > 0 Then '查找节名
                Exit For
            End If
        Next
        ' When no later header exists, the loop leaves j at T+1, and the clamp makes the count run
        ' to the last line.
        If j >= T Then j = T
        ' Counts from the header line through the next header. For the lines [A], x=1, y=2, [B],
        ' z=3 this gives i=0, j=3 and a count of 2.
        For a As Integer = i To j
            If InStr(keySections(a), "=") > 0 Then
                K = K + 1
            End If
        Next a
        Return K
    End Function

    '将结构转换为字节(byte)数组。
    '参数：要转换的结构体
    '返回值： 包括指定结构的数据的 Byte 数组。
    '异常： System.ArgumentNullException： 在执行过程中，oStructure 为空引用
    Public Function StructureToByteArray(ByVal oStructure As Object) As Byte()
        ' Allocates unmanaged memory of the marshalled size, lays the structure out there and
        ' copies it back as bytes. The size follows the marshalling layout, not the managed one.
        Dim i As Integer = Marshal.SizeOf(oStructure)
        Dim arrByte(i - 1) As Byte
        Dim ipoint As IntPtr = Marshal.AllocHGlobal(i)
        Marshal.StructureToPtr(oStructure, ipoint, False)
        Marshal.Copy(ipoint, arrByte, 0, i)
        Marshal.FreeHGlobal(ipoint)
        Return arrByte
    End Function
    '将字节(byte)数组转换为结构。'
    '参数：arrByte: 包含结构数据的 Byte 数组。  oType:表示结构类型的 Type。'
    'System.NullReferenceException:  arrByte 为空引用或 Type 为空引用。。          '
    Public Function ByteArrayToStructure(ByVal arrByte As Byte(), ByVal oType As Type) As Object
        ' Returns Nothing when the array is shorter than the structure. Extra trailing bytes are
        ' ignored, so a 6-byte structure reads only the first 6 bytes of a 10-byte array.
        Dim i As Integer = Marshal.SizeOf(oType)
        If i > arrByte.Length Then Return Nothing
        Dim oStruc As Object
        Dim ipoint As IntPtr = Marshal.AllocHGlobal(i)
        Marshal.Copy(arrByte, 0, ipoint, i)
        oStruc = Marshal.PtrToStructure(ipoint, oType)
        Marshal.FreeHGlobal(ipoint)
        Return oStruc
    End Function

End Module
