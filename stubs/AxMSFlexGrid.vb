' Stand-in for the MSFlexGrid ActiveX grid (MSFLXGRD.OCX) and its Windows Forms wrapper
' AxMSFlexGridLib.AxMSFlexGrid: a grid of text cells with one fixed header row and one fixed column,
' drawn by this control, with only the members the forms use.

Namespace AxMSFlexGridLib

    Public Class AxMSFlexGrid
        Inherits System.Windows.Forms.Control

        ''' <summary>
        ''' This value is fixed at 15 here, whereas the ActiveX converts twips to pixels by the
        ''' screen's resolution, which gives 15 only at 96 dots per inch.
        ''' </summary>
        Private Const TwipsPerPixel As Integer = 15
        Private Const DefaultColWidth As Integer = 960      ' twips

        ' Cell text, one String array per row.
        Private mCells As New System.Collections.Generic.List(Of String())
        ' Column widths in twips.
        Private mColWidths As New System.Collections.Generic.List(Of Integer)
        Private mCols As Integer = 0
        Private mRow, mCol, mRowSel, mColSel As Integer
        ' First data row shown under the header (mouse wheel scrolls).
        Private mTopRow As Integer = 1
        ' Column whose right edge is being dragged, or -1.
        Private mResizeCol As Integer = -1
        ' Set when the left button went down on a cell below the header.
        Private mCellDown As Boolean = False

        ' grid.TextMatrix(Row, Col) get and set.
        Public ReadOnly TextMatrix As AxMSFlexGridTextMatrix

        Public Event ClickEvent As System.EventHandler
        Public Event MouseDownEvent(ByVal sender As Object, ByVal e As DMSFlexGridEvents_MouseDownEvent)

        Public Sub New()
            MyBase.New()
            Me.DoubleBuffered = True
            Me.ResizeRedraw = True
            TextMatrix = New AxMSFlexGridTextMatrix(Me)
            Me.Cols = 2
            Me.Rows = 2
        End Sub

        Public Property Rows() As Integer
            Get
                Return mCells.Count
            End Get
            Set(ByVal Value As Integer)
                While mCells.Count < Value
                    mCells.Add(New String(mCols - 1) {})
                End While
                If mCells.Count > Value Then mCells.RemoveRange(Value, mCells.Count - Value)
                If mTopRow > Value - 1 Then mTopRow = System.Math.Max(1, Value - 1)
                Invalidate()
            End Set
        End Property

        Public Property Cols() As Integer
            Get
                Return mCols
            End Get
            Set(ByVal Value As Integer)
                mCols = Value
                For i As Integer = 0 To mCells.Count - 1
                    Dim Cells As String() = mCells(i)
                    ReDim Preserve Cells(Value - 1)
                    mCells(i) = Cells
                Next
                While mColWidths.Count < Value
                    mColWidths.Add(DefaultColWidth)
                End While
                If mColWidths.Count > Value Then mColWidths.RemoveRange(Value, mColWidths.Count - Value)
                Invalidate()
            End Set
        End Property

        Public Property Row() As Integer
            Get
                Return mRow
            End Get
            Set(ByVal Value As Integer)
                mRow = Value : Invalidate()
            End Set
        End Property

        Public Property Col() As Integer
            Get
                Return mCol
            End Get
            Set(ByVal Value As Integer)
                mCol = Value : Invalidate()
            End Set
        End Property

        Public Property RowSel() As Integer
            Get
                Return mRowSel
            End Get
            Set(ByVal Value As Integer)
                mRowSel = Value : Invalidate()
            End Set
        End Property

        Public Property ColSel() As Integer
            Get
                Return mColSel
            End Get
            Set(ByVal Value As Integer)
                mColSel = Value : Invalidate()
            End Set
        End Property

        Public Function get_TextMatrix(ByVal Row As Integer, ByVal Col As Integer) As String
            Dim Text As String = mCells(Row)(Col)
            If Text Is Nothing Then Return ""
            Return Text
        End Function

        Public Sub set_TextMatrix(ByVal Row As Integer, ByVal Col As Integer, ByVal Value As String)
            mCells(Row)(Col) = Value
            Invalidate()
        End Sub

        Public Function get_ColWidth(ByVal Col As Integer) As Integer
            Return mColWidths(Col)
        End Function

        Public Sub set_ColWidth(ByVal Col As Integer, ByVal Width As Integer)
            mColWidths(Col) = Width
            Invalidate()
        End Sub

        ' Empties every cell; Rows and Cols stay.
        Public Sub Clear()
            For i As Integer = 0 To mCells.Count - 1
                mCells(i) = New String(mCols - 1) {}
            Next
            Invalidate()
        End Sub

        Public Sub RemoveItem(ByVal Row As Integer)
            mCells.RemoveAt(Row)
            If mTopRow > mCells.Count - 1 Then mTopRow = System.Math.Max(1, mCells.Count - 1)
            Invalidate()
        End Sub

        ' Sorts the rows below the header by column Col: 1/2 generic ascending/descending,
        ' 3/4 numeric ascending/descending. Only set is used.
        Public WriteOnly Property Sort() As Integer
            Set(ByVal Value As Integer)
                ' Insertion sort, so rows with equal keys keep their order.
                For i As Integer = 2 To mCells.Count - 1
                    ' Every row below the header is sorted by column Col alone. The ActiveX sorts
                    ' only the selected rows, Row through RowSel, by the columns Col through
                    ' ColSel.
                    Dim Moving As String() = mCells(i)
                    Dim j As Integer = i - 1
                    While j >= 1 AndAlso CompareRows(mCells(j), Moving, Value) > 0
                        mCells(j + 1) = mCells(j)
                        j -= 1
                    End While
                    mCells(j + 1) = Moving
                Next
                Invalidate()
            End Set
        End Property

        Private Function CompareRows(ByVal A As String(), ByVal B As String(), ByVal SortType As Integer) As Integer
            Dim TextA As String = A(mCol), TextB As String = B(mCol)
            If TextA Is Nothing Then TextA = ""
            If TextB Is Nothing Then TextB = ""
            Dim NumA, NumB As Double
            Dim IsNumA As Boolean = Double.TryParse(TextA, NumA)
            Dim IsNumB As Boolean = Double.TryParse(TextB, NumB)
            Dim Result As Integer

            ' Every SortType other than 1 and 2 falls into the numeric branch here. So 0, which
            ' sorts nothing in the ActiveX, and 5 to 8, which the ActiveX sorts as text, all order
            ' rows by number.
            If SortType = 1 Or SortType = 2 Then
                If IsNumA And IsNumB Then Result = NumA.CompareTo(NumB) Else Result = String.Compare(TextA, TextB, True)
            Else
                ' Text that is no number counts as 0.
                Result = NumA.CompareTo(NumB)
            End If

            If SortType = 2 Or SortType = 4 Then Result = -Result
            Return Result
        End Function

        '-------------------------------------------------------------------------------------------------
        ' Layout (pixels)

        Private Function RowHeight() As Integer
            Return Me.Font.Height + 4
        End Function

        Private Function ColWidthPixels(ByVal Col As Integer) As Integer
            Return mColWidths(Col) \ TwipsPerPixel
        End Function

        ' Top edge of a row on screen; rows above mTopRow are scrolled away.
        Private Function RowTop(ByVal Row As Integer) As Integer
            If Row = 0 Then Return 0
            Return (Row - mTopRow + 1) * RowHeight()
        End Function

        ' Finds the cell under a point; False when there is none.
        Private Function CellAt(ByVal X As Integer, ByVal Y As Integer, ByRef Row As Integer, ByRef Col As Integer) As Boolean
            If Y < RowHeight() Then
                Row = 0
            Else
                Row = Y \ RowHeight() - 1 + mTopRow
                If Row >= mCells.Count Then Return False
            End If
            Dim Left As Integer = 0
            For Col = 0 To mCols - 1
                If X >= Left And X < Left + ColWidthPixels(Col) Then Return True
                Left += ColWidthPixels(Col)
            Next
            Return False
        End Function

        ' Column whose right edge is within 2 pixels of X in the header row, or -1.
        Private Function ColEdgeAt(ByVal X As Integer, ByVal Y As Integer) As Integer
            If Y >= RowHeight() Then Return -1
            Dim Right As Integer = 0
            For Col As Integer = 0 To mCols - 1
                Right += ColWidthPixels(Col)
                If System.Math.Abs(X - Right) <= 2 Then Return Col
            Next
            Return -1
        End Function

        '-------------------------------------------------------------------------------------------------
        ' Mouse

        Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseDown(e)
            Me.Focus()
            mCellDown = False

            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                mResizeCol = ColEdgeAt(e.X, e.Y)
                Dim CellRow, CellCol As Integer
                If mResizeCol = -1 AndAlso CellAt(e.X, e.Y, CellRow, CellCol) AndAlso CellRow > 0 Then
                    mRow = CellRow : mCol = CellCol
                    mRowSel = CellRow : mColSel = CellCol
                    mCellDown = True
                    Invalidate()
                End If
            End If

            ' Button and shift as the ActiveX reports them (1 left, 2 right, 4 middle; 1 Shift, 2 Ctrl, 4 Alt),
            ' x and y in twips.
            Dim Button As Short = 0
            If e.Button = System.Windows.Forms.MouseButtons.Left Then Button = 1
            If e.Button = System.Windows.Forms.MouseButtons.Right Then Button = 2
            If e.Button = System.Windows.Forms.MouseButtons.Middle Then Button = 4
            Dim Shift As Short = 0
            If (System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Shift) <> 0 Then Shift += 1S
            If (System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Control) <> 0 Then Shift += 2S
            If (System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Alt) <> 0 Then Shift += 4S
            RaiseEvent MouseDownEvent(Me, New DMSFlexGridEvents_MouseDownEvent(Button, Shift, e.X * TwipsPerPixel, e.Y * TwipsPerPixel))
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseMove(e)
            If mResizeCol <> -1 Then
                ' Dragging a column edge: the new width runs from the column's left edge to the mouse.
                Dim Left As Integer = 0
                For i As Integer = 0 To mResizeCol - 1
                    Left += ColWidthPixels(i)
                Next
                set_ColWidth(mResizeCol, System.Math.Max(0, e.X - Left) * TwipsPerPixel)
            ElseIf ColEdgeAt(e.X, e.Y) <> -1 Then
                Me.Cursor = System.Windows.Forms.Cursors.VSplit
            Else
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseUp(e)
            mResizeCol = -1
            If mCellDown And e.Button = System.Windows.Forms.MouseButtons.Left Then
                mCellDown = False
                RaiseEvent ClickEvent(Me, System.EventArgs.Empty)
            End If
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseWheel(e)
            mTopRow -= System.Math.Sign(e.Delta) * 3
            If mTopRow > mCells.Count - 1 Then mTopRow = mCells.Count - 1
            If mTopRow < 1 Then mTopRow = 1
            Invalidate()
        End Sub

        '-------------------------------------------------------------------------------------------------
        ' Drawing

        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
            Dim g As System.Drawing.Graphics = e.Graphics
            g.Clear(System.Drawing.SystemColors.AppWorkspace)

            Dim RowFirst As Integer = System.Math.Min(mRow, mRowSel), RowLast As Integer = System.Math.Max(mRow, mRowSel)
            Dim ColFirst As Integer = System.Math.Min(mCol, mColSel), ColLast As Integer = System.Math.Max(mCol, mColSel)
            Dim Format As New System.Drawing.StringFormat
            Format.LineAlignment = System.Drawing.StringAlignment.Center
            Format.Trimming = System.Drawing.StringTrimming.Character
            Format.FormatFlags = System.Drawing.StringFormatFlags.NoWrap

            For Row As Integer = 0 To mCells.Count - 1
                If Row > 0 And Row < mTopRow Then Continue For
                Dim Top As Integer = RowTop(Row)
                If Top > Me.Height Then Exit For
                Dim Left As Integer = 0
                For Col As Integer = 0 To mCols - 1
                    Dim Cell As New System.Drawing.Rectangle(Left, Top, ColWidthPixels(Col), RowHeight())
                    Left += Cell.Width
                    If Cell.Width = 0 Then Continue For

                    Dim Back As System.Drawing.Color = System.Drawing.SystemColors.Window
                    Dim Fore As System.Drawing.Color = System.Drawing.SystemColors.WindowText
                    Dim Line As System.Drawing.Color = System.Drawing.Color.LightGray
                    If Row = 0 Or Col = 0 Then
                        ' Fixed cells keep their shading.
                        Back = System.Drawing.SystemColors.Control
                        Fore = System.Drawing.SystemColors.ControlText
                        Line = System.Drawing.SystemColors.ControlDark
                    ElseIf Row >= RowFirst And Row <= RowLast And Col >= ColFirst And Col <= ColLast Then
                        Back = System.Drawing.SystemColors.Highlight
                        Fore = System.Drawing.SystemColors.HighlightText
                    End If

                    Using BackBrush As New System.Drawing.SolidBrush(Back)
                        g.FillRectangle(BackBrush, Cell)
                    End Using
                    Using TextBrush As New System.Drawing.SolidBrush(Fore)
                        g.DrawString(get_TextMatrix(Row, Col), Me.Font, TextBrush, _
                            New System.Drawing.RectangleF(Cell.X + 2, Cell.Y, Cell.Width - 4, Cell.Height), Format)
                    End Using
                    Using LinePen As New System.Drawing.Pen(Line)
                        g.DrawLine(LinePen, Cell.Right - 1, Cell.Top, Cell.Right - 1, Cell.Bottom - 1)
                        g.DrawLine(LinePen, Cell.Left, Cell.Bottom - 1, Cell.Right - 1, Cell.Bottom - 1)
                    End Using
                Next
            Next

            Format.Dispose()
            g.DrawRectangle(System.Drawing.SystemPens.ControlDark, 0, 0, Me.Width - 1, Me.Height - 1)
            MyBase.OnPaint(e)
        End Sub

    End Class

    ' Type of AxMSFlexGrid.TextMatrix: grid.TextMatrix(Row, Col) reads and writes a cell.
    Public Class AxMSFlexGridTextMatrix
        Private mGrid As AxMSFlexGrid

        Public Sub New(ByVal Grid As AxMSFlexGrid)
            mGrid = Grid
        End Sub

        Default Public Property Item(ByVal Row As Integer, ByVal Col As Integer) As String
            Get
                Return mGrid.get_TextMatrix(Row, Col)
            End Get
            Set(ByVal Value As String)
                mGrid.set_TextMatrix(Row, Col, Value)
            End Set
        End Property
    End Class

    ' Arguments of AxMSFlexGrid.MouseDownEvent.
    Public Class DMSFlexGridEvents_MouseDownEvent
        Public button As Short
        Public shift As Short
        Public x As Single
        Public y As Single

        Public Sub New(ByVal button As Short, ByVal shift As Short, ByVal x As Single, ByVal y As Single)
            Me.button = button
            Me.shift = shift
            Me.x = x
            Me.y = y
        End Sub
    End Class

End Namespace
