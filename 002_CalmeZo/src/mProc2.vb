' Shared helpers for a Firebird-backed Windows Forms program. Thin wrappers run a SQL string on a
' given connection and optional transaction, returning a table, a scalar or nothing. Scatter and
' Gather walk a form's controls, descending into panels and tab pages, and copy DataRow columns to
' and from text and combo boxes, using each control's Tag as the column name. Gather relies on
' IsNumericField and IsDateField to convert text back to the column's type. The rest normalise
' database nulls, fill combo boxes from queries, filter key presses, resize bitmaps and set grid
' fonts.
Imports FirebirdSql.Data.FirebirdClient
Module mProc2


   ''' <summary>
   ''' Fill adds rows to whatever Dt1 already holds without clearing it; a Nothing trn leaves the
   ''' command with no explicit transaction.
   ''' </summary>
   Public Sub FillTable(ByVal Cn As FbConnection, sQry As String, Dt1 As DataTable, Optional trn As FbTransaction = Nothing)
      Using Cmd = New FbDataAdapter(sQry, Cn)
         Cmd.SelectCommand.Transaction = trn
         Cmd.Fill(Dt1)
      End Using
   End Sub

#Region "GetResult"
   ''' <summary>
   ''' ExecuteScalar yields the first column of the first row. A DBNull value and an empty result
   ''' (Nothing) both become "", so callers cannot tell them apart from a stored empty string.
   ''' </summary>
   Public Function GetQryResult(ByVal Cn As FbConnection, ByVal sQry As String, Optional trn As FbTransaction = Nothing) As Object

      Using cmd = New FbCommand(sQry, Cn)
         cmd.Transaction = trn
         GetQryResult = cmd.ExecuteScalar
      End Using
      If IsDBNull(GetQryResult) Then GetQryResult = ""
      If GetQryResult Is Nothing Then GetQryResult = ""
   End Function

   ''' <summary>
   ''' Only DBNull is turned into 0 here; when the query returns no rows the result stays Nothing.
   ''' </summary>
   Public Function GetQryResultN(ByVal Cn As FbConnection, ByVal sQry As String, Optional ByVal Trn As FbTransaction = Nothing) As Object

      Using cmd As New FbCommand(sQry, Cn)
         cmd.Transaction = Trn
         GetQryResultN = cmd.ExecuteScalar
      End Using

      If IsDBNull(GetQryResultN) Then GetQryResultN = 0

   End Function
#End Region

   ''' <summary>
   ''' Used for statements whose affected-row count is not needed.
   ''' </summary>
   Public Sub ExecuteImmediate(ByVal Cn As FbConnection, ByVal sQry As String, Optional trn As FbTransaction = Nothing)
      Using cmd As New FbCommand(sQry, Cn)
         cmd.Transaction = trn
         cmd.ExecuteNonQuery()
      End Using
   End Sub

   ''' <summary>
   ''' Recursion follows Panel and TabControl pages only, so text and combo boxes inside other
   ''' containers keep their state. Obj is late bound and must expose Controls.
   ''' </summary>
   Public Sub EnableObject(Obj As Object, ByVal bEnable As Boolean)

      Dim ctrl As Object
      For Each ctrl In Obj.Controls
         If TypeOf ctrl Is TextBox Or TypeOf ctrl Is ComboBox Then
            ctrl.enabled = bEnable
         ElseIf TypeOf ctrl Is Panel Then
            EnableObject(ctrl, bEnable)
         ElseIf TypeOf ctrl Is TabControl Then
            Dim ts As TabControl = CType(ctrl, TabControl)
            For Each tp As TabPage In ts.TabPages
               EnableObject(tp, bEnable)
            Next
         End If
      Next
   End Sub

   ''' <summary>
   ''' Each tagged control must name a column of DRow's table, or the row lookup throws.
   ''' </summary>
   Public Sub Scatter(Obj As Object, ByVal DRow As DataRow)

      Dim ctrl As Object
      For Each ctrl In Obj.Controls
         If TypeOf ctrl Is TextBox Then
            ' A Tag of Nothing compares equal to "" here, so untagged controls are skipped.
            If ctrl.Tag <> "" Then
               If IsDBNull(DRow(ctrl.Tag)) Then
                  ctrl.text = ""
               Else
                  ctrl.text = DRow(ctrl.Tag)
               End If
            End If
         ElseIf TypeOf ctrl Is ComboBox Then
            If ctrl.tag <> "" Then
               If IsDBNull(DRow(ctrl.Tag)) Then
                  ctrl.selectedindex = 0
               Else
                  ' FindID is called late bound, so tagged combo boxes must be of a type that
                  ' provides it.
                  ctrl.FindID(DRow(ctrl.Tag))
               End If
            End If
         ElseIf TypeOf ctrl Is Panel Then
            Scatter(ctrl, DRow)
         ElseIf TypeOf ctrl Is TabControl Then
            Dim ts As TabControl = CType(ctrl, TabControl)
            For Each tp As TabPage In ts.TabPages
               Scatter(tp, DRow)
            Next
         End If
      Next

   End Sub


   ''' <summary>
   ''' Reverses Scatter, converting each tagged text box by its column's type.
   ''' </summary>
   Public Sub Gather(Obj As Object, ByVal DRow As DataRow)

      Dim ctrl As Object
      For Each ctrl In Obj.Controls

         If TypeOf ctrl Is TextBox Then
            If ctrl.Tag <> "" Then
               If IsNumericField(DRow.Table, ctrl.tag) Then
                  ' Val reads the leading number and ignores the rest: "12abc" stores 12, and an
                  ' empty box stores 0 rather than null.
                  DRow(ctrl.Tag) = Val(ctrl.text)
               Else
                  If IsDateField(DRow.Table, ctrl.tag) Then
                     If ctrl.text = "" Then
                        DRow(ctrl.Tag) = DBNull.Value
                     Else
                        ' Text must be exactly two-digit day, two-digit month and four-digit year
                        ' separated by slashes; any other shape throws FormatException.
                        DRow(ctrl.Tag) = Date.ParseExact(ctrl.text, "dd/MM/yyyy", Nothing)
                     End If
                  Else
                     DRow(ctrl.Tag) = ctrl.text
                  End If
               End If
            End If
         ElseIf TypeOf ctrl Is ComboBox Then
            If ctrl.Tag <> "" Then
               ' Needs a selected item exposing an id member; the value is read late bound.
               DRow(ctrl.Tag) = ctrl.SelectedItem.id
            End If
         ElseIf TypeOf ctrl Is Panel Then
            Gather(ctrl, DRow)
         ElseIf TypeOf ctrl Is TabControl Then
            Dim ts As TabControl = CType(ctrl, TabControl)
            For Each tp As TabPage In ts.TabPages
               Gather(tp, DRow)
            Next
         End If
      Next

   End Sub
   ''' <summary>
   ''' Any type other than String and DateTime counts as numeric, Boolean included.
   ''' </summary>
   Public Function IsNumericField(ByVal DTable As DataTable, sField As String) As Boolean

      Select Case DTable.Columns(sField).DataType.ToString
         Case "System.String", "System.DateTime"
            IsNumericField = False
         Case Else
            IsNumericField = True
      End Select

   End Function
   Public Function IsDateField(ByVal DTable As DataTable, sField As String) As Boolean

      Select Case DTable.Columns(sField).DataType.ToString
         Case "System.DateTime"
            IsDateField = True
         Case Else
            IsDateField = False
      End Select

   End Function
   ''' <summary>
   ''' A single-column result adds plain strings. With two or more columns, column 0 is the text and
   ''' column 1 the integer of a ComboItem; further columns are ignored. CInt throws on a null in
   ''' column 1. The result is always True.
   ''' </summary>
   Public Function FillListControl(ByVal cn As FbConnection, ByVal sQry As String, ByVal oCombo As Object) As Boolean
      Using cmd = New FbDataAdapter(sQry, cn)
         Using DTable As New DataTable
            cmd.Fill(DTable)
            oCombo.Items.Clear()
            If DTable.Columns.Count = 1 Then
               For i As Integer = 0 To DTable.Rows.Count - 1
                  oCombo.Items.Add(DTable.Rows(i)(0).ToString)
               Next
            Else
               For i As Integer = 0 To DTable.Rows.Count - 1
                  oCombo.Items.Add(New ComboItem(DTable.Rows(i)(0).ToString, CInt(DTable.Rows(i)(1))))
               Next
            End If
         End Using
      End Using
      Return True
   End Function
   ''' <summary>
   ''' Selects the first item whose late-bound itemdata equals Itemdata. When none matches, the
   ''' previous selection stays unless unselect is True.
   ''' </summary>
   Public Function FindComboItemData(ByVal oCombo As ComboBox, ByVal Itemdata As Integer, Optional unselect As Boolean = False) As Boolean

      For i As Integer = 0 To oCombo.Items.Count - 1
         If oCombo.Items(i).itemdata = Itemdata Then
            oCombo.SelectedIndex = i
            Return True
         End If
      Next
      If unselect = True Then
         oCombo.SelectedIndex = -1
      End If
      Return False

   End Function
   ''' <summary>
   ''' Non-null values go back through implicit conversion to String.
   ''' </summary>
   Public Function eNull(ByVal o1 As Object) As String
      If IsDBNull(o1) Then
         Return ""
      Else
         Return o1
      End If
   End Function
   ''' <summary>
   ''' Values that cannot convert also give 0, e.g. "abc" returns 0.
   ''' </summary>
   Public Function eNullN(ByVal o1 As Object) As Decimal
      If IsDBNull(o1) Then
         Return 0
      Else
         Try
            Return CDec(o1)
         Catch ex As Exception
            Return 0
         End Try
      End If
   End Function

   ''' <summary>
   ''' The name is upper-cased to match how Firebird stores unquoted identifiers, and quotes are
   ''' doubled before being placed in the literal.
   ''' </summary>
   Public Function TableExists(Conn As FbConnection, TableName As String) As Boolean
      'return true if the table is found
      If GetQryResultN(Conn, "SELECT RDB$RELATION_ID FROM RDB$RELATIONS WHERE RDB$RELATION_NAME='" + TableName.ToUpper().Replace("'", "''") + "' AND RDB$FLAGS=1") > 0 Then
         Return True
      Else
         Return False
      End If

   End Function
   ''' <summary>
   ''' Returns True for keys to suppress, as KeyPress's Handled expects: '7', '.', '-' and backspace
   ''' give False, 'a' gives True. Char.IsNumber also admits other Unicode numeric characters.
   ''' </summary>
   Public Function HandleNumKey(ByVal c As Char) As Boolean
      Dim bHandle As Boolean = False
      bHandle = True
      Select Case c
         Case "."c, "-"c, Char.ConvertFromUtf32(8)
            bHandle = False
         Case Else
            If Char.IsNumber(c) Then
               bHandle = False
            End If

      End Select

      Return bHandle

   End Function
   ''' <summary>
   ''' The drawing is scaled by the inverse ratios so the full source fills the target. For 200×100
   ''' into 100×100 the ratios are 2 and 1, giving scale 0.5 and 1, so aspect ratio is not kept.
   ''' </summary>
   Public Function ResizeBitmap(bitmapToResize As Drawing.Bitmap, width As Integer, height As Integer)

      Dim result As New Drawing.Bitmap(width, height)

      Dim g As Drawing.Graphics = Drawing.Graphics.FromImage(result)
      Dim iHorizRatio As Single = bitmapToResize.Width / width
      Dim iVertRatio As Single = bitmapToResize.Height / height

      g.ScaleTransform(1 / iHorizRatio, 1 / iVertRatio)
      g.DrawImage(bitmapToResize, 0, 0, bitmapToResize.Width, bitmapToResize.Height)
      g.Dispose()

      Return result
   End Function
   ''' <summary>
   ''' Keeps the first occurrence of each character in order and is case-sensitive, e.g. "banana"
   ''' gives "ban".
   ''' </summary>
   Function RemoveDupChar(str As String) As String
      Dim resultStr As String = ""
      Dim mySet As New List(Of Char)
      For Each c As Char In str
         If Not mySet.Contains(c) Then
            resultStr += c
            mySet.Add(c)
         End If
      Next
      Return resultStr
   End Function
   Public Sub GridSettings(pGrid As DataGridView)
      pGrid.ColumnHeadersDefaultCellStyle.Font = StdColors.FontGridHeader
      pGrid.AlternatingRowsDefaultCellStyle.Font = StdColors.FontGrid
      pGrid.DefaultCellStyle.Font = StdColors.FontGrid
   End Sub

   ''' <summary>
   ''' Doubles single quotes so the value can sit inside a SQL string literal, e.g. it's becomes
   ''' it''s.
   ''' </summary>
   Public Function EscapeStrDB2(ByVal sValue As String) As String
      If sValue.Contains("'") Then
         Return sValue.Replace("'", "''")
      Else
         Return sValue
      End If
   End Function
End Module
