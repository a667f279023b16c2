''' <summary>
''' Item object for list controls whose displayed text is Value, returned by ToString, while
''' ItemData and Tag carry an integer and any object alongside it. Each constructor sets a subset of
''' these; an unset ItemData stays 0 and an unset Tag stays Nothing.
''' </summary>
Public Class ComboItem

    Private m_Tag As Object
    Private m_Value As String
    Private m_ItemData As Integer

    Sub New(ByVal sValue As String)
        m_Value = sValue
    End Sub

    Sub New(ByVal sValue As String, ByVal lItemData As Integer)
        m_Value = sValue
        m_ItemData = lItemData
    End Sub

    ''' <summary>
    ''' These Tag overloads take a String, though the property itself accepts any Object.
    ''' </summary>
    Sub New(ByVal sValue As String, ByVal sTag As String)
        m_Value = sValue
        m_Tag = sTag
    End Sub

    Sub New(ByVal sValue As String, ByVal lItemData As Integer, ByVal sTag As String)
        m_Value = sValue
        m_ItemData = lItemData
        m_Tag = sTag
    End Sub

    Overrides Function ToString() As String
        Return m_Value
    End Function

    Public Property Tag() As Object
        Get
            Return m_Tag
        End Get
        Set(ByVal Value As Object)
            m_Tag = Value
        End Set
    End Property
    Public Property Value() As String
        Get
            Return m_Value
        End Get
        Set(ByVal ueValue As String)
            m_Value = ueValue
        End Set
    End Property

    Public Property ItemData() As Integer
        Get
            Return m_ItemData
        End Get
        Set(ByVal ueItemData As Integer)
            m_ItemData = ueItemData
        End Set
    End Property

End Class
