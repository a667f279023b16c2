''' <summary>
''' User control showing a rate and a size in two labels. Rate changes are marked by turning the
''' background light yellow until ResetColor restores the colour saved at the first change.
''' </summary>
Public Class RateCtrl
    Dim m_Rate As String
    Dim m_Size As String
    Dim m_BColor As Color
    Dim m_Hightlight As Boolean

    Public Sub ResetColor()
        If m_Hightlight Then
            BackColor = m_BColor
            m_Hightlight = False
        End If
    End Sub

    Public Property Rate() As String
        Get
            Return m_Rate
        End Get
        Set(ByVal value As String)
            ' No highlight on the first value (previous rate empty), in the designer, for an
            ' unchanged value, or while a highlight is already showing.
            If value <> m_Rate And _
                Not String.IsNullOrEmpty(m_Rate) AndAlso _
                (Not m_Hightlight And _
                Not Me.DesignMode) Then
                m_Hightlight = True
                m_BColor = Me.BackColor
                Me.BackColor = Color.LightYellow
            End If
            m_Rate = value
            lblRate.Text = value
        End Set
    End Property

    Public Property RateSize() As String
        Get
            Return m_Size
        End Get
        Set(ByVal value As String)
            m_Size = value
            lblSize.Text = value
        End Set
    End Property

End Class
