' Holds tab buttons in a 1-based Collection, lays them out left to right, and tracks the active
' tab by the number embedded in each button's "tb" name. The collection is created in Load, so
' Load must run before AddTab or RemoveTab. AddTab, clicks, resizes, RemoveTab and Activate all
' end in SetTabs, which restores the active flags and positions.
Imports System.Windows.Forms
Public Class UTabStrip
  Private col As Collection = Nothing
  Private m_Active As Integer
  Private m_Count As Integer
  Private m_CurBtn As UTabBtn

  Private Sub UTabStrip_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    col = New Collection
  End Sub

  ''' <summary>
  ''' The tab's number is the running m_Count, stored as its name "tb" plus that number, and is the
  ''' index that Activate, RemoveTab and Index use. The new tab becomes active, and its number is
  ''' returned.
  ''' </summary>
  Function AddTab(ByVal sText As String, ByVal fForm As Form) As Integer
    Dim btn As New UTabBtn

    m_Count += 1

    btn.Name = "tb" & m_Count

    btn.Parent = Me
    btn.Top = 5
    btn.Width = 100
    btn.Height = Me.Height - 5
    btn.Text = sText

    btn.Form = fForm

    btn.Visible = True

    col.Add(btn)

    AddHandler btn.Click, AddressOf Me.BtnClick
    AddHandler btn.SizeChanged, AddressOf Me.BtnSizeChanged

    m_Active = m_Count
    SetTabs()

    Return m_Count
  End Function

  ''' <summary>
  ''' Tabs start at x = 1 with a 1-pixel gap, in collection order; e.g. widths 80 and 95 give lefts
  ''' of 1 and 82. If no name matches, m_CurBtn stays Nothing.
  ''' </summary>
  Private Sub SetTabs()
    Dim int As Integer
    Dim lft As Integer
    Dim btn As UTabBtn

    m_CurBtn = Nothing

    lft = 1

    For int = 1 To col.Count
      btn = col.Item(int)

      If btn.Name = "tb" & m_Active Then
        btn.Active = True
        m_CurBtn = btn
      Else
        btn.Active = False
      End If

      btn.Left = lft

      lft += btn.Width + 1
    Next
  End Sub

  ''' <summary>
  ''' A button resizes itself when it paints, so the layout runs again to shift the following tabs.
  ''' </summary>
  Private Sub BtnSizeChanged(ByVal Sender As Object, ByVal e As EventArgs)
    SetTabs()
  End Sub

  Private Sub BtnClick(ByVal Sender As Object, ByVal e As EventArgs)
    ' Takes the number after the two-character "tb" prefix; e.g. "tb12" becomes 12.
    m_Active = Val(Sender.name.ToString.Substring(2))
    SetTabs()
  End Sub
  Sub RemoveTab(ByVal Index As Integer)
    Dim int As Integer
    Dim btn As UTabBtn

    For int = 1 To col.Count
      btn = col.Item(int)

      ' The loop exits right after removal, so collection positions never shift under it. An
      ' unknown index removes nothing but still runs the layout.
      If btn.Name = "tb" & Index Then
        Controls.Remove(btn)
        RemoveHandler btn.Click, AddressOf Me.BtnClick
        RemoveHandler btn.SizeChanged, AddressOf Me.BtnSizeChanged
        col.Remove(int)
        btn.Dispose()
        Exit For
      End If
    Next

    SetTabs()
  End Sub
  Sub Activate(ByVal Index As Integer)
    m_Active = Index
    SetTabs()
  End Sub
  Property Index() As Integer
    Get
      Return m_Active
    End Get
    Set(ByVal value As Integer)
      ' Values of 0 or less are ignored, and the form comes forward only for a matching tab that
      ' has a form, on a visible strip.
      If value > 0 Then
        Activate(value)
        If m_CurBtn IsNot Nothing AndAlso m_CurBtn.Form IsNot Nothing AndAlso Visible Then
          m_CurBtn.Form.Activate()
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' This is the highest number issued, since RemoveTab does not decrement m_Count.
  ''' </summary>
  ReadOnly Property Count() As Integer
    Get
      Return m_Count
    End Get
  End Property
End Class
