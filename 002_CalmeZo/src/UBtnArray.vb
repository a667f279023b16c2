' A user control that builds a row of coloured, captioned buttons identified by string keys and
' re-raises their clicks as one Click event that carries the key. Callers add buttons with
' AddButton, or with AddStdButton, which supplies caption and icon key from a fixed table, and
' then call SetButtons to lay them out left to right. Any change to a button's visibility re-runs
' that layout. Buttons are stored under the name "btn" & Key, and the string indexer and click
' handler rebuild or strip that prefix. The image list comes from SetImgList and is picked up as
' each button is added.
Imports System.Windows.Forms

Public Class UBtnArray
    ''' <summary>
    ''' Shadows hides the base UserControl Click, so subscribers receive the key and button in
    ''' UBAClickEventArgs instead of a plain click on the control itself.
    ''' </summary>
    Public Shadows Event Click(ByVal sender As Object, ByVal e As UBAClickEventArgs)

    ''' <summary>
    ''' Created on the first AddButton call; holds each button under its Name, in insertion order,
    ''' with 1-based indexes.
    ''' </summary>
    Dim Btns As Collection

    Public Sub New()

        ' This method is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Colours, and for a few keys the width, come from the key; a key not listed keeps the default
    ''' back colour but still gets white bold text. Setting Parent adds the button to this control's
    ''' Controls.
    ''' </summary>
    Public Sub AddButton(ByVal Key As String, ByVal Text As String, Optional ByVal ImgKey As String = "", Optional ByVal Width As Int32 = 90)
        Dim btn = New Button
        With btn
            .Parent = Me
            .Name = "btn" & Key
            .Text = Text
            .Width = Width
            Select Case Key
                Case "New" : .BackColor = Color.FromArgb(&H0, &HA8, &HE6)
                Case "Modify" : .BackColor = Color.FromArgb(&HAA, &H66, &HCC)
                Case "Save" : .BackColor = Color.FromArgb(&H2, &HC8, &H51)
                Case "Cancel" : .BackColor = Color.FromArgb(&HC3, &H49, &HE6)
                Case "Delete" : .BackColor = Color.FromArgb(&HFF, &H35, &H47)
                Case "Find" : .BackColor = Color.FromArgb(&HFF, &HBB, &H33)
                Case "Close" : .BackColor = Color.FromArgb(&HDF, &H15, &H75)
                Case "Preview" : .BackColor = Color.FromArgb(&H8E, &H24, &HAA)
                Case "Print" : .BackColor = Color.FromArgb(&H2, &HC8, &H51)
                Case "Export" : .BackColor = Color.FromArgb(&HDF, &H15, &H75)
                Case "Period" : .BackColor = Color.FromArgb(&H35, &HA2, &HCA)
                Case "FullPeriod" : .BackColor = Color.FromArgb(247, 173, 7)

                ' Overrides the Width argument, so AddStdBtn's 90 becomes 110 here.
                Case "MondayFinal" : .BackColor = Color.FromArgb(195, 73, 230) : .Width = 110
                Case "TrfrVoucher" : .BackColor = Color.FromArgb(53, 162, 202) : .Width = 110
                Case "FindValue" : .BackColor = Color.FromArgb(&HFF, &H80, &HC0)
                Case "E-Mail" : .BackColor = Color.FromArgb(&H80, &H0, &H40)
                Case "Ok" : .BackColor = Color.FromArgb(40, 167, 69)
                Case "Backup" : .BackColor = Color.FromArgb(40, 167, 69)
                Case "Select" : .BackColor = Color.FromArgb(40, 167, 69)
                Case "Agree" : .BackColor = Color.FromArgb(40, 167, 69)
                Case "Download" : .BackColor = Color.FromArgb(40, 167, 69)
                Case "Cancle" : .BackColor = Color.FromArgb(&HDF, &H15, &H75)
                Case "Login" : .BackColor = Color.FromArgb(&H2, &HC8, &H51)
                Case "SelectGround" : .BackColor = Color.FromArgb(&HDF, &H7A, &H75) : .Width = 115
                Case "AddMatch" : .BackColor = Color.FromArgb(247, 173, 7)
                Case "2Columns" : .BackColor = Color.FromArgb(165, 174, 51)
                Case "5Columns" : .BackColor = Color.FromArgb(165, 174, 51)
                Case "TallyAll" : .BackColor = Color.FromArgb(&HAA, &H66, &HCC)
                Case "TallyAc" : .BackColor = Color.FromArgb(&HAA, &H66, &HCC)
                Case "OpenMulti" : .BackColor = Color.FromArgb(&HFF, &HBB, &H33)
                Case "SelectPlayer" : .BackColor = Color.FromArgb(&HFF, &HBB, &H33)
                Case "SelectAll" : .BackColor = Color.FromArgb(195, 73, 230)
                Case "None" : .BackColor = Color.FromArgb(&HFF, &HBB, &H33)
                Case "SelectSession" : .BackColor = Color.FromArgb(&HF7, &HAD, &H7) : .Width = 115
                Case "Details" : .BackColor = Color.FromArgb(&HAA, &H66, &HCC)
            End Select
            .Font = New Drawing.Font("Segoe UI", 10, FontStyle.Bold)
            .ForeColor = Color.White
            .ImageAlign = ContentAlignment.MiddleLeft
            .TextImageRelation = TextImageRelation.ImageBeforeText
            .ImageList = BtnImgList
            .ImageKey = ImgKey
        End With
        AddHandler btn.Click, AddressOf BtnClick
        AddHandler btn.VisibleChanged, AddressOf BtnVisibleChange
        ' ParentForm must already exist when a "Close" button is added, otherwise this line
        ' throws; the button then also answers the Escape key on that form.
        If Key = "Close" Then ParentForm.CancelButton = btn
        If Btns Is Nothing Then Btns = New Collection
        ' Adding a second button with the same key throws here, because the Collection rejects
        ' duplicate keys.
        Btns.Add(btn, btn.Name)
    End Sub

    ''' <summary>
    ''' Adds buttons in argument order, which is also their left-to-right order after SetButtons.
    ''' </summary>
    Public Sub AddStdButton(ByVal ParamArray Keys As String())
        For I As Int32 = 0 To Keys.Length - 1
            AddStdBtn(Keys(I))
        Next
    End Sub

    ''' <summary>
    ''' Keys outside this table add nothing and raise no error.
    ''' </summary>
    Private Sub AddStdBtn(ByVal Key As String)
        Dim btn As Button
        btn = New Button
        Select Case Key
            Case "New" : AddButton(Key, "&New", Key & ".ico", 90)
            Case "Modify" : AddButton(Key, "&Modify", Key & ".ico", 90)
            Case "Save" : AddButton(Key, "&Save", Key & ".ico", 90)
            Case "Cancel" : AddButton(Key, "Cance&l", Key & ".ico", 90)
            Case "Delete" : AddButton(Key, "&Delete", Key & ".ico", 90)
            Case "Find" : AddButton(Key, "&Find", Key & ".ico", 90)
            Case "Close" : AddButton(Key, "&Close", Key & ".ico", 90)
            Case "Preview" : AddButton(Key, "Pre&view", Key & ".ico", 90)
            Case "Print" : AddButton(Key, "&Print", Key & ".ico", 90)
            Case "Export" : AddButton(Key, "&Export", Key & ".ico", 90)
            Case "Period" : AddButton(Key, "Per&iod", Key & ".ico", 90)
            Case "FullPeriod" : AddButton(Key, "&Full Period", Key & ".ico", 90)

            Case "MondayFinal" : AddButton(Key, "&Monday Final", Key & ".ico", 90)
            Case "TrfrVoucher" : AddButton(Key, "&Transfer Entry", Key & ".ico", 90)
            Case "FindValue" : AddButton(Key, "&Find Value", Key & ".ico", 90)
            Case "E-Mail" : AddButton(Key, "&E-Mail", Key & ".ico", 90)
            Case "Ok" : AddButton(Key, "&OK", Key & ".ico", 90)
            Case "Backup" : AddButton(Key, "&Backup", Key & ".ico", 90)
            Case "Select" : AddButton(Key, "&Select", Key & ".ico", 90)
            Case "Agree" : AddButton(Key, "&Agree", Key & ".ico", 90)
            Case "Download" : AddButton(Key, "&Download", Key & ".ico", 90)
            Case "Cancle" : AddButton(Key, "&Cancle", Key & ".ico", 90)
            Case "Login" : AddButton(Key, "&Login", Key & ".ico", 90)
            Case "SelectGround" : AddButton(Key, "Select &Ground", Key & ".ico", 90)
            Case "2Columns" : AddButton(Key, "2 Columns", Key & ".ico", 90)
            Case "5Columns" : AddButton(Key, "5 Columns", Key & ".ico", 90)
            Case "AddMatch" : AddButton(Key, "Add Match", Key & ".ico", 90)
            Case "TallyAll" : AddButton(Key, "Tally All", Key & ".ico", 90)
            Case "TallyAc" : AddButton(Key, "A/c Tally", Key & ".ico", 90)
            Case "OpenMulti" : AddButton(Key, "Voucher", Key & ".ico", 90)
            Case "SelectPlayer" : AddButton(Key, "Select Player", Key & ".ico", 90)
            Case "SelectAll" : AddButton(Key, "Select All", Key & ".ico", 90)
            Case "SelectSession" : AddButton(Key, "Select Session", Key & ".ico", 90)
            Case "Details" : AddButton(Key, "Details", Key & ".ico", 90)
            Case "None" : AddButton(Key, "None", Key & ".ico", 90)
        End Select
    End Sub

    ''' <summary>
    ''' Positions visible buttons one pixel apart, starting at x = 1 and filling the control's
    ''' height less one pixel above and below. For example, with widths 90, 90 and 110 where the
    ''' second is hidden, the first sits at x = 1 and the third at x = 92. At least one button must
    ''' have been added first, or Btns is Nothing or Item(1) fails.
    ''' </summary>
    Public Sub SetButtons()
        Dim I As Int32 = 1
        Dim btn As Button
        For J As Integer = 1 To Btns.Count
            btn = Btns.Item(J)
            If Not btn.Visible Then Continue For
            btn.SetBounds(I, 1, btn.Width, Me.Height - 2)
            I += btn.Width + 1
        Next
        ' Focuses the first button added, whether or not it is visible.
        Btns.Item(1).focus()
    End Sub

    ''' <summary>
    ''' Detaches the handlers before disposing each button so that none of them calls back into
    ''' SetButtons or raises Click afterwards; the emptied collection is kept for later AddButton
    ''' calls.
    ''' </summary>
    Public Sub ClearButtons()
        If Btns Is Nothing Then Return
        For Each b As Button In Btns
            RemoveHandler b.Click, AddressOf BtnClick
            RemoveHandler b.VisibleChanged, AddressOf BtnVisibleChange
            Controls.Remove(b)
            b.Dispose()
        Next
        Btns.Clear()
    End Sub

    ''' <summary>
    ''' Index is 1-based and follows insertion order.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Int32) As Button
        Get
            Return Btns.Item(Index)
        End Get
    End Property

    ''' <summary>
    ''' Key is given without the "btn" prefix, for example Item("Save").
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Key As String) As Button
        Get
            ' A key that was not added gives Nothing, as CMaster2 tests for Preview and Print.
            If Not Btns.Contains("btn" & Key) Then Return Nothing
            Return Btns.Item("btn" & Key)
        End Get
    End Property

    ''' <summary>
    ''' Mid from position 4 strips the three-letter "btn" prefix, so a button named "btnSave"
    ''' reports Key "Save".
    ''' </summary>
    Private Sub BtnClick(ByVal Sender As Object, ByVal e As EventArgs)
        Dim be As New UBAClickEventArgs
        be.Btn = Sender
        be.Key = Mid(Sender.name, 4)
        RaiseEvent Click(Sender, be)
        be = Nothing
    End Sub

    ''' <summary>
    ''' Hiding or showing a button re-lays out the row, so a hidden button leaves no gap.
    ''' </summary>
    Private Sub BtnVisibleChange(ByVal Sender As Object, ByVal e As EventArgs)
        SetButtons()
    End Sub

    ''' <summary>
    ''' Shared by every instance, but each button copies the list reference when it is added, so
    ''' call this before adding buttons for their icons to show.
    ''' </summary>
    Public Shared Sub SetImgList(ByVal iml As ImageList)
        BtnImgList = iml
    End Sub

    ''' <summary>
    ''' Gives the strip a dark background behind the buttons once the control loads.
    ''' </summary>
    Private Sub UBtnArray_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BackColor = Color.FromArgb(&H0, &H14, &H28)
    End Sub
End Class

''' <summary>
''' Key is the string passed to AddButton; Btn is the button that was clicked.
''' </summary>
Public Class UBAClickEventArgs
    Inherits EventArgs
    Public Key As String
    Public Btn As Button
End Class
