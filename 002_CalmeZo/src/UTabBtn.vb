' A tab-shaped button control that draws its own face: it sizes itself to its text, and shows a
' gold fill when active, a gold-to-white gradient on hover, or a green fill otherwise. Click,
' mouse-enter and mouse-leave only update the active or hover flags and invalidate, so all drawing
' and resizing happens in Repaint during Paint. The Form property links the tab to a window, which
' is brought forward when the tab is clicked.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.ComponentModel.Design
Public Class UTabBtn
  Private m_Active As Boolean
  Private m_MouseOver As Boolean
  Private m_Text As String

  Private m_Form As Form
  Sub New()
    MyBase.new()
    InitializeComponent()
  End Sub
  ''' <summary>
  ''' The tab marks itself active and brings its linked form forward, if one is set; the strip's own
  ''' click handler can later reset Active across all tabs.
  ''' </summary>
  Private Sub UTabBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
    m_Active = True
    If Not m_Form Is Nothing Then m_Form.Activate()
    Me.Invalidate()
  End Sub

  Private Sub UTabBtn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
    m_MouseOver = True
    Me.Invalidate()
  End Sub

  Private Sub UTabBtn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
    m_MouseOver = False
    Me.Invalidate()
  End Sub

  Private Sub UTabBtn_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    Repaint(e.Graphics())
  End Sub

  ''' <summary>
  ''' Width is the measured text width, wrapped at 200, plus 20 pixels, with a minimum of 80; e.g.
  ''' text measuring 45 gives 65, raised to 80, while 120 gives 140. Setting Width here raises
  ''' SizeChanged while painting.
  ''' </summary>
  Private Sub Repaint(ByVal g As Graphics)
    Dim c1, c2 As Color
    Dim br, brt As Brush
    Dim ft As New Font("Verdana", 8, FontStyle.Bold)
    Dim sz As SizeF

    sz = g.MeasureString(m_Text, ft, 200)
    sz.Width = sz.Width + 20

    If sz.Width < 80 Then sz.Width = 80

    Me.Width = CInt(sz.Width)

    ' The active state takes precedence over hover.
    If m_Active = True Then
      br = New SolidBrush(Color.FromArgb(255, 215, 0))
      brt = Brushes.Black
    ElseIf m_MouseOver = True Then


      c1 = Color.FromArgb(255, 215, 0)
      c2 = Color.White

      brt = Brushes.White

      br = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), c1, c2, LinearGradientMode.Vertical)

    Else
      brt = Brushes.Black
      br = New SolidBrush(Color.FromArgb(114, 224, 187))
    End If

    g.FillRectangle(br, New Rectangle(0, 0, Me.Width, Me.Height))


    g.DrawString(m_Text, ft, brt, New Rectangle(2, 5, Me.Width, Me.Height))
    ' Only the brushes created here are disposed; brt is always a shared system brush.
    br.Dispose()
    ft.Dispose()
  End Sub

  <Browsable(True), _
  DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
Overrides Property Text() As String
    Get
      Return MyBase.Text
    End Get
    Set(ByVal value As String)
      MyBase.Text = value
      ' m_Text keeps its own copy of the text, and that copy is what Repaint measures and draws.
      m_Text = value
      Me.Invalidate()
    End Set
  End Property
  Property Active() As Boolean
    Set(ByVal value As Boolean)
      m_Active = value
      Me.Invalidate()
    End Set
    Get
      Return m_Active
    End Get
  End Property

  ''' <summary>
  ''' Setting the form only stores the reference and does not activate it.
  ''' </summary>
  Property Form() As Form
    Set(ByVal value As Form)
      m_Form = value
    End Set
    Get
      Return m_Form
    End Get
  End Property
End Class
