Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Core
Imports stdole

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read-only and Overridable, so code outside the class cannot swap the Word application
    ''' through this property, while a derived form may supply its own getter.
    ''' </summary>
    Friend Overridable ReadOnly Property wdObj() As Word.Application
        Get
            Return _wdObj
        End Get
    End Property
    ''' <summary>
    ''' Plain pass-through with no validation; Registered, TryIt and RegWhileTryIt are set
    ''' independently, so no combination of the three is ruled out here.
    ''' </summary>
    Friend Property Registered() As Boolean
        Get
            Return _Registered
        End Get
        Set(ByVal value As Boolean)
            _Registered = value
        End Set
    End Property
    Friend Property TryIt() As Boolean
        Get
            Return _TryIt
        End Get
        Set(ByVal value As Boolean)
            _TryIt = value
        End Set
    End Property
    Friend Property RegWhileTryIt() As Boolean
        Get
            Return _RegWhileTryIt
        End Get
        Set(ByVal value As Boolean)
            _RegWhileTryIt = value
        End Set
    End Property
    '存储大小图标使用的全局变量
    ''' <summary>
    ''' Any Integer is stored unchecked, and it reads 0 until assigned.
    ''' </summary>
    Public Property SizeLvl() As Integer
        Get
            Return _SizeLvl
        End Get
        Set(ByVal value As Integer)
            _SizeLvl = value
        End Set
    End Property
    '存储图片位置图标使用的全局变量
    ''' <summary>
    ''' No range check; reads 0 until assigned.
    ''' </summary>
    Public Property PhotoFrmPos() As Integer
        Get
            Return _PhotoFrmPos
        End Get
        Set(ByVal value As Integer)
            _PhotoFrmPos = value
        End Set
    End Property
    '存储图片方向图标使用的全局变量
    ''' <summary>
    ''' Reads False until assigned.
    ''' </summary>
    Public Property PhotoFrmPortrait() As Boolean
        Get
            Return _PhotoFrmPortrait
        End Get
        Set(ByVal value As Boolean)
            _PhotoFrmPortrait = value
        End Set
    End Property
    '存储实现抽屉式窗体时的起始位置全局变量
    ''' <summary>
    ''' No range check; reads 0 until assigned.
    ''' </summary>
    Public Property DrawerStartPos() As Integer
        Get
            Return _DrawerStartPos
        End Get
        Set(ByVal value As Integer)
            _DrawerStartPos = value
        End Set
    End Property
    '存储自动添加尾随字符
    ''' <summary>
    ''' The backing field starts as Nothing, not an empty string, so callers using String members on
    ''' it must handle Nothing; the &amp; operator treats Nothing as empty.
    ''' </summary>
    Public Property TrailingChar() As String
        Get
            Return _TrailingChar
        End Get
        Set(ByVal value As String)
            _TrailingChar = value
        End Set
    End Property
    '存储为题注编号添加尾随字符
    ''' <summary>
    ''' Like TrailingChar, this reads Nothing until assigned.
    ''' </summary>
    Public Property TrailingChar4CapLbl() As String
        Get
            Return _TrailingChar4CapLbl
        End Get
        Set(ByVal value As String)
            _TrailingChar4CapLbl = value
        End Set
    End Property
    Public Property FormatSettings() As Integer
        Get
            Return _FormatSettings
        End Get
        Set(ByVal value As Integer)
            _FormatSettings = value
        End Set
    End Property
    Public Property Miscellaneous() As String
        Get
            Return _Miscellaneous
        End Get
        Set(ByVal value As String)
            _Miscellaneous = value
        End Set
    End Property
    Public Property RefStyleNormal() As Boolean
        Get
            Return _RefStyleNormal
        End Get
        Set(ByVal value As Boolean)
            _RefStyleNormal = value
        End Set
    End Property
    ''' <summary>
    ''' Reads False until assigned.
    ''' </summary>
    Dim _RefListPara As Boolean
    Public Property RefListPara() As Boolean
        Get
            Return _RefListPara
        End Get
        Set(ByVal value As Boolean)
            _RefListPara = value
        End Set
    End Property
End Class
