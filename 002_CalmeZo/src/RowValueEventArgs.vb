' Event data handing one DataRow to handlers; the row is fixed at construction and exposed
' read-only.
Imports FirebirdSql.Data.FirebirdClient
Public Class RowValueEventArgs
       Private m_DataRow As DataRow
       Private m_trn As FbTransaction
       Public Sub New(ByVal DataRow As DataRow)
           m_DataRow = DataRow
       End Sub

       Public ReadOnly Property DataRow() As DataRow
           Get
               Return m_DataRow
           End Get
       End Property
   End Class
