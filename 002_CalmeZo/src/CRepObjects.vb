' Models a report layout as bands, each owning a list of positioned text and line objects, plus
' small argument classes that hand a band, an object, an image or loop flags to event handlers.
' CRepObjects is a list whose AddText overloads all lead to the seven-argument form, and NewObj
' gives back the object just appended so a caller can adjust it after adding.
Imports System.Drawing
Public Class CRepBand
    Public Property Index As Integer
    Public Property Height As Integer
    Public Property GrownHt As Integer
    Public Property Objects As New CRepObjects
End Class
Public Class CRepObject
    Public Enum repObjectType
        Text = 1
        Line = 2
    End Enum
    ''' <summary>
    ''' Type holds a repObjectType value as a plain Integer and starts at 1 (Text), so a new object
    ''' counts as text until set otherwise.
    ''' </summary>
    Public Property Type As Integer = 1
    Public Property X As Integer
    Public Property Y As Integer
    Public Property Width As Integer
    Public Property Height As Integer
    Public Property LineWidth As Integer
    Public Property Text As String
    ''' <summary>
    ''' "L" is also the alignment the shorter AddText overloads fall back to.
    ''' </summary>
    Public Property Align As String = "L"
    Public Property Font As Font
End Class
Public Class BandEventArgs
    Public Band As CRepBand
    Public Cancel As Boolean
End Class
Public Class ObjEventArgs
    Public Obj As CRepObject
    Public Cancel As Boolean
End Class
Public Class DetailsEventArgs
    Public StopLoop As Boolean
    Public MoveNext As Boolean
End Class
Public Class ImgEventArgs
    Public Name As String
    Public Img As Image
End Class
Public Class CRepObjects
    Inherits List(Of CRepObject)
    Public Sub New()
        MyBase.New
    End Sub
    ''' <summary>
    ''' Every other AddText overload ends here; it fixes Type at 1 and appends the object to the end
    ''' of the list.
    ''' </summary>
    Public Sub AddText(ByVal sText As String, ByVal iX As Integer, ByVal iY As Integer, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal sAlign As String, ByVal fFont As Font)
        Dim CR As New CRepObject
        With CR
            .Type = 1
            .Text = sText
            .X = iX
            .Y = iY
            .Width = iWidth
            .Height = iHeight
            .Align = sAlign
            .Font = fFont
        End With
        Me.Add(CR)
    End Sub
    ''' <summary>
    ''' When not given, width and height are passed as -1, alignment as "L" and the font as Nothing.
    ''' </summary>
    Public Sub AddText(ByVal sText As String, ByVal iX As Integer, ByVal iY As Integer)
        AddText(sText, iX, iY, -1, -1, "L", Nothing)
    End Sub
    Public Sub AddText(ByVal sText As String, ByVal iX As Integer, ByVal iY As Integer, ByVal fFont As Font)
        AddText(sText, iX, iY, -1, -1, "L", fFont)
    End Sub
    Public Sub AddText(ByVal sText As String, ByVal iX As Integer, ByVal iY As Integer, ByVal fFont As Font, ByVal sAlign As String)
        AddText(sText, iX, iY, -1, -1, sAlign, fFont)
    End Sub
    Public Sub AddText(ByVal sText As String, ByVal iX As Integer, ByVal iY As Integer, ByVal iWidth As Integer, ByVal sAlign As String)
        AddText(sText, iX, iY, iWidth, -1, sAlign, Nothing)
    End Sub
    Public Sub AddText(ByVal sText As String, ByVal iX As Integer, ByVal iY As Integer, ByVal iWidth As Integer, ByVal sAlign As String, ByVal fFont As Font)
        AddText(sText, iX, iY, iWidth, -1, sAlign, fFont)
    End Sub
    Public Sub AddLine(ByVal iX As Integer, ByVal iY As Integer, ByVal iWidth As Integer, ByVal iHeight As Integer, Optional ByVal LineWidth As Single = 1)
        Dim CR As New CRepObject
        With CR
            .Type = 2
            .X = iX
            .Y = iY
            .Width = iWidth
            .Height = iHeight
            ' CInt rounds half to even, so a LineWidth of 1.5 or 2.5 is stored as 2.
            .LineWidth = CInt(LineWidth)
        End With
        Me.Add(CR)
    End Sub
    ''' <summary>
    ''' On an empty list Count - 1 is -1, so the indexer throws ArgumentOutOfRangeException.
    ''' </summary>
    Public ReadOnly Property NewObj() As CRepObject
        Get
            Return (Me(Count - 1))
        End Get
    End Property
End Class
