''' <summary>
''' Event data with a writable Cancel flag that starts False and can be set by handlers.
''' </summary>
Public Class ValidationEventArgs
       Private m_Cancel As Boolean = False
       Public Property Cancel() As Boolean
           Get
               Return m_Cancel
           End Get
           Set(ByVal Value As Boolean)
               m_Cancel = Value
           End Set
       End Property
   End Class
