''' <summary>
''' Event data carrying one read-only flag that tells handlers whether to enable a mode.
''' </summary>
Public Class ModeChangeEventArgs
       Private m_Enable As Boolean

       Public Sub New(ByVal Enable As Boolean)
           m_Enable = Enable
       End Sub

       Public ReadOnly Property Enable() As Boolean
           Get
               Return m_Enable
           End Get
       End Property
   End Class
