' Wraps a native skinning library as a Windows Forms component whose properties drive it. Each
' property setter clamps its value to a fixed range and stores it in a field. It then passes a
' keyword to StatChang, in most setters only when the value changed, and StatChang sends the
' matching group of fields to one native call. StatChang first detaches the skin when the chosen
' skin is None, or when the component is in a designer with TGDesignMode off. Setting TGSkin or
' TGDesignMode instead reattaches the skin file from the startup folder through ChangSKIN, and
' disposal detaches the skin.
Imports System.ComponentModel
Imports System.Windows.Forms
Namespace QuaviVik
Public Class TFskin
    Inherits Component


    ''' <summary>
    ''' Skin choices. Only None is tested by the code here, and it makes StatChang detach the skin
    ''' instead of applying a setting.
    ''' </summary>
    Enum SKIN As Integer
        None = 0
        WindowsXP = 1
        WindowsVISTA = 2
        Windows7 = 3
        QQ2009 = 4
        QQAudio = 5
        MSN = 6
        SilverGray = 7
        White = 8
        Golden = 9
        GrayBlue = 10
        Bright = 11
        Black = 12
        Dream = 13
    End Enum
    ''' <summary>
    ''' Entry points of the native library. Each returns an Integer status, and no call in this
    ''' class reads it.
    ''' </summary>
    Private Declare Function SkinH_SetAero Lib "skin.dll" (ByVal hwnd As Integer) As Integer
    Private Declare Function SkinH_Attach Lib "skin.dll" () As Integer
    Private Declare Function SkinH_AttachEx Lib "skin.dll" (ByVal lpSkinFile As String, ByVal lpPasswd As String) As Integer

    Private Declare Function SkinH_AttachExt Lib "skin.dll" (ByVal lpSkinFile As String, ByVal lpPasswd As String, ByVal nHue As Integer, ByVal nSat As Integer, ByVal nBri As Integer) As Integer
    Private Declare Function SkinH_AttachRes Lib "skin.dll" (ByRef lpRes As Integer, ByVal nSize As Integer, ByVal lpPasswd As String, ByVal nHue As Integer, ByVal nSat As Integer, ByVal nBri As Integer) As Integer
    Private Declare Function SkinH_AdjustHSV Lib "skin.dll" (ByVal nHue As Integer, ByVal nSat As Integer, ByVal nBri As Integer) As Integer
    Private Declare Function SkinH_Detach Lib "skin.dll" () As Integer
    Private Declare Function SkinH_DetachEx Lib "skin.dll" (ByVal hwnd As Integer) As Integer
    Private Declare Function SkinH_SetMenuAlpha Lib "skin.dll" (ByVal nAlpha As Integer) As Integer
    ''' <summary>
    ''' Takes the window alpha, the shadow darkness, sharpness and size, an X and Y offset, then the
    ''' shadow colour as red, green and blue.
    ''' </summary>
    Private Declare Function SkinH_AdjustAero Lib "skin.dll" (ByVal nAlpha As Integer, ByVal nShwDark As Integer, ByVal nShwSharp As Integer, ByVal nShwSize As Integer, ByVal nX As Integer, ByVal nY As Integer, ByVal nRed As Integer, ByVal nGreen As Integer, ByVal nBlue As Integer) As Integer
    ''' <summary>
    ''' Aero switch. It stays False until the Aero property sets it.
    ''' </summary>
    Private m_Aero As Boolean

    ''' <summary>
    ''' Current settings, kept so that each StatChang call can resend a whole group: hue, saturation
    ''' and brightness together, or the window alpha with all shadow values.
    ''' </summary>
    Dim m_TGSkin As SKIN
    Dim m_TGHue As Integer
    Dim m_TGSaturation As Integer
    Dim m_TGBrightNess As Integer
    Dim m_TGMenuAlpha As Integer
    Dim m_TGAlpha As Integer
    Dim m_TGShaDowSize As Integer
    Dim m_TGShaDowSharpNess As Integer
    Dim m_TGShaDowDarkNess As Integer
    Dim m_TGShaDowR As Integer
    Dim m_TGShaDowG As Integer
    Dim m_TGShaDowB As Integer
    ''' <summary>
    ''' Startup folder with a trailing backslash, rebuilt on each ChangSKIN call.
    ''' </summary>
    Dim AppPath As String
    ''' <summary>
    ''' True by default, so the skin stays active inside a designer unless this is turned off.
    ''' </summary>
    Dim m_TGDesignMode As Boolean = True
    ''' <summary>
    ''' Sets defaults without calling any native function: GrayBlue skin, fully opaque menus at 255,
    ''' window alpha 245, no shadow and a neutral hue. Saturation and Aero keep their zero defaults.
    ''' </summary>
    Public Sub New()
        m_TGHue = 0
        m_TGMenuAlpha = 255
        m_TGAlpha = 245
        m_TGShaDowSize = 0
        m_TGShaDowSharpNess = 0
        m_TGShaDowDarkNess = 0
        m_TGShaDowR = 0
        m_TGShaDowG = 0
        m_TGShaDowB = 0
        m_TGBrightNess = 0
        m_TGSkin = SKIN.GrayBlue


    End Sub
    ''' <summary>
    ''' 阴影大小 0<= x <=18
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TGShaDowSize() As Integer
        Get
            Return m_TGShaDowSize
        End Get
        Set(ByVal value As Integer)
            ' Clamp, then notify only on a real change. Setting 25 stores 18, and if 18 was
            ' already stored no native call is made.
            If value < 0 Then value = 0
            If value > 18 Then value = 18
            If m_TGShaDowSize <> value Then
                m_TGShaDowSize = value
                Me.StatChang("TGAdjustAero")
            End If
        End Set
    End Property

    ''' <summary>
    ''' 控件设计模式下是否启用
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TGDesignMode() As Boolean
        Get
            Return m_TGDesignMode
        End Get
        Set(ByVal value As Boolean)
            ' Reattaches the skin file at once. StatChang reads the new flag on the next setting
            ' change.
            m_TGDesignMode = value
            ChangSKIN()
        End Set
    End Property

    ''' <summary>
    ''' 尖锐 尖锐为 0-12
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TGShaDowSharpNess() As Integer
        Get
            Return m_TGShaDowSharpNess
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            If value > 12 Then value = 12
            If m_TGShaDowSharpNess <> value Then
                m_TGShaDowSharpNess = value
                Me.StatChang("TGAdjustAero")
            End If
        End Set
    End Property

    ''' <summary>
    ''' 黑暗 0-255
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TGShaDowDarkNess() As Integer
        Get
            Return m_TGShaDowDarkNess
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            If value > 255 Then value = 255
            If m_TGShaDowDarkNess <> value Then
                m_TGShaDowDarkNess = value
                Me.StatChang("TGAdjustAero")
            End If
        End Set
    End Property
    ''' <summary>
    ''' 阴影颜色 R
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TGShaDowR() As Integer
        Get
            Return m_TGShaDowR
        End Get
        Set(ByVal value As Integer)
            ' Unlike the size, sharpness and darkness setters, the colour setters notify even when
            ' the value is unchanged, so every assignment resends all shadow settings.
            If value < 0 Then value = 0
            If value > 255 Then value = 255
            m_TGShaDowR = value
            Me.StatChang("TGAdjustAero")
        End Set
    End Property

    ''' <summary>
    ''' 阴影颜色 G
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TGShaDowG() As Integer
        Get
            Return m_TGShaDowG
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            If value > 255 Then value = 255
            m_TGShaDowG = value
            Me.StatChang("TGAdjustAero")
        End Set
    End Property

    ''' <summary>
    ''' 阴影颜色 B
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TGShaDowB() As Integer
        Get
            Return m_TGShaDowB
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            If value > 255 Then value = 255
            m_TGShaDowB = value
            Me.StatChang("TGAdjustAero")
        End Set
    End Property
    ''' <summary>
    ''' 透明度 0-255
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TGAlpha() As Integer
        Get
            Return m_TGAlpha
        End Get
        Set(ByVal value As Integer)
            ' Window alpha goes out in the same TGAdjustAero call as the shadow values, so
            ' changing it also resends the current shadow.
            If value < 0 Then value = 0
            If value > 255 Then value = 255
            If value <> m_TGAlpha Then
                m_TGAlpha = value
                Me.StatChang("TGAdjustAero")
            End If
        End Set
    End Property
    ''' <summary>
    ''' 右键菜单透明度 0-255
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TGMenuAlpha() As Integer
        Get
            Return m_TGMenuAlpha
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            If value > 255 Then value = 255
            If m_TGMenuAlpha <> value Then
                m_TGMenuAlpha = value
                ' Menu alpha has its own native call and resends nothing else.
                Me.StatChang("TGMenuAlpha")
            End If
        End Set
    End Property

    ''' <summary>
    ''' 色调 值-180到180
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TGHue() As Integer
        Get
            Return m_TGHue
        End Get
        Set(ByVal value As Integer)
            ' Hue, saturation and brightness always go out as one triple, so changing one of them
            ' resends the other two unchanged values.
            If value < -180 Then value = -180
            If value > 180 Then value = 180
            If m_TGHue <> value Then
                m_TGHue = value
                Me.StatChang("TGHsv")
            End If
        End Set
    End Property
    ''' <summary>
    ''' 饱和度 值 -100到100
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TGSaturation() As Integer
        Get
            Return m_TGSaturation
        End Get
        Set(ByVal value As Integer)
            If value < -100 Then value = -100
            If value > 100 Then value = 100
            If m_TGSaturation <> value Then
                m_TGSaturation = value
                Me.StatChang("TGHsv")
            End If
        End Set
    End Property


    ''' <summary>
    ''' 亮度 值-100到100
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TGBrightNess() As Integer
        Get
            Return m_TGBrightNess
        End Get
        Set(ByVal value As Integer)
            If value < -100 Then value = -100
            If value > 100 Then value = 100
            If m_TGBrightNess <> value Then
                m_TGBrightNess = value
                Me.StatChang("TGHsv")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Attaches the skin file SkinH.tg from the startup folder with an empty password. Errors are
    ''' skipped and the native result is ignored, so a failed attach raises nothing.
    ''' </summary>
    Private Sub ChangSKIN()
        On Error Resume Next
        AppPath = Application.StartupPath
        ' Appends a backslash only when it is missing, because a root folder already ends with
        ' one.
        If AppPath.Substring(AppPath.Length - 1) <> "\" Then AppPath &= "\"
        SkinH_AttachEx(AppPath + "SkinH.tg", "")
    End Sub

    ''' <summary>
    ''' Loads the embedded resource named file through LoadResData and writes its bytes to fName,
    ''' replacing any existing file. When loading fails it returns without writing.
    ''' </summary>
    Private Sub ReleaseRES(ByVal fName As String)
        Dim b() As Byte
        ReDim b(0)
        If LoadResData("file", b, "") <> "True" Then Exit Sub
        My.Computer.FileSystem.WriteAllBytes(fName, b, False)
        b = Nothing
    End Sub

    ''' <summary>
    ''' Aero flag. A change is sent to the native library through StatChang, and an unchanged value
    ''' does nothing.
    ''' </summary>
    Property Aero() As Boolean
        Get
            Return (m_Aero)
        End Get

        Set(ByVal NewValue As Boolean)
            If m_Aero <> NewValue Then
                m_Aero = NewValue
                Call StatChang("Aero")
            End If
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置皮肤
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TGSkin() As SKIN
        Get
            Return m_TGSkin
        End Get
        Set(ByVal value As SKIN)
            ' Stores the skin and reattaches the skin file even when the value is unchanged. With
            ' None selected, the next setting change detaches the skin.
            m_TGSkin = value
            ChangSKIN()
        End Set
    End Property

    ''' <summary>
    ''' Applies one named group of settings to the native library. Value must be Aero, TGHsv,
    ''' TGMenuAlpha or TGAdjustAero, and any other string does nothing. Errors are skipped, so a
    ''' failing native call never raises out of a property setter.
    ''' </summary>
    Private Sub StatChang(ByVal Value As String)
        On Error Resume Next
        ' And binds tighter than Or, so this reads None Or (DesignMode And Not TGDesignMode). In
        ' either case the skin is detached and no setting is applied.
        If m_TGSkin = SKIN.None Or DesignMode And TGDesignMode = False Then
            SkinH_Detach()
            Exit Sub
        End If
        Select Case Value
            Case "Aero"
                SkinH_SetAero(m_Aero)
            Case "TGHsv"
                SkinH_AdjustHSV(m_TGHue, m_TGSaturation, m_TGBrightNess)

            Case "TGMenuAlpha"
                SkinH_SetMenuAlpha(m_TGMenuAlpha)

            Case "TGAdjustAero"
                ' The two zeros are the X and Y offsets, which no property exposes.
                SkinH_AdjustAero(m_TGAlpha, m_TGShaDowDarkNess, m_TGShaDowSharpNess, m_TGShaDowSize, 0, 0, m_TGShaDowR, m_TGShaDowG, m_TGShaDowB)
        End Select

    End Sub
    ''' <summary>
    ''' 卸载窗体皮肤,当窗体关闭时Controls会自动调用
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CloseSk()
        SkinH_Detach()
    End Sub
    ''' <summary>
    ''' Detaches the skin when this component is disposed.
    ''' </summary>
    Private Sub TFskin_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        CloseSk()
    End Sub
End Class
End Namespace
