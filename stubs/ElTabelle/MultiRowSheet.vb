' Stand-in for GrapeCity.Win.ElTabelle.MultiRowSheet: a grid of records (MRows) built from a layout
' (TemplateData), drawn by hand, with a TextBox / ComboBox over the cell being edited.
' Events: EnterEdit when a cell becomes the one being edited (user moves, KeyAction, focus entering
' the sheet); LeaveCell before the active cell changes (ActiveCell is still the old cell, e.Cancel
' keeps it); KeyDown/KeyPress while editing; Click after a clicked cell became active; CellNotify
' (ButtonClick for check cells, RowHeaderClick); Validated when the focus leaves the sheet.
' Setting ActiveCellKey / ActivePosition from code moves silently (no LeaveCell, no EnterEdit).
Imports System.ComponentModel

Namespace GrapeCity.Win.ElTabelle

    Public Class MultiRowSheet
        Inherits UserControl
        Implements ISupportInitialize

        Public Event CellNotify(ByVal sender As Object, ByVal e As MCellNotifyEventArgs)
        Public Event EnterEdit(ByVal sender As Object, ByVal e As MEnterEditEventArgs)
        Public Event LeaveCell(ByVal sender As Object, ByVal e As MLeaveCellEventArgs)
        Public Event MRowInserted(ByVal sender As Object, ByVal e As MRowInsertedEventArgs)

        Private Const C_HEAD_W As Integer = 28
        Friend ReadOnly mlstRows As New List(Of MRow)
        Private mobjData As TemplateData
        Private mobjTemplate As Template
        Private ReadOnly mdicWidth As New Dictionary(Of Integer, Integer)
        Private mintMRow As Integer = -1
        Private mobjCell As Cell                ' the active cell (Nothing when none)
        Private mobjEditCell As Cell            ' the cell shown in an editor
        Private mintTop As Integer
        Private mblnInEvent As Boolean
        Private mobjClickCell As Cell           ' the cell pressed, clicked on release
        Private ReadOnly mtxtEdit As New EditTextBox
        Private ReadOnly mcboEdit As New EditComboBox
        Private ReadOnly mvsb As New VScrollBar

        Public ReadOnly Property RowHeaders As RowHeaderCollection
        Public ReadOnly Property RowFooters As New RowFooterCollection
        Public ReadOnly Property ColumnHeaders As New ColumnHeaderCollection
        Public ReadOnly Property MRows As MRowCollection
        Public ReadOnly Property Shortcuts As New Dictionary(Of Keys, Integer())
        Public Property KeepHighlighted As Boolean
        Public Property HighlightEditText As Boolean
        Public Property ExitOnArrows As Boolean
        Public Property AllowUserToAddMRows As Boolean
        Public Property VScrollUnit As Global.GrapeCity.Win.ElTabelle.VScrollUnit
        Public Property ScrollBars As System.Windows.Forms.ScrollBars
        Public Property AlternateMRowColor As Boolean
        Public Property MRowColorPattern As Color() = {Color.White}
        Public Property EditType As Global.GrapeCity.Win.ElTabelle.EditType

        Public Sub New()
            RowHeaders = New RowHeaderCollection(Me)
            MRows = New MRowCollection(Me)
            SetStyle(ControlStyles.StandardClick Or ControlStyles.StandardDoubleClick, False)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.Selectable, True)
            BackColor = SystemColors.AppWorkspace
            mtxtEdit.BorderStyle = BorderStyle.None
            For Each ctl As Control In New Control() {mtxtEdit, mcboEdit}
                ctl.Visible = False
                AddHandler ctl.KeyDown, AddressOf subEditor_KeyDown
                AddHandler ctl.KeyPress, AddressOf subEditor_KeyPress
                Controls.Add(ctl)
            Next
            AddHandler mcboEdit.SelectionChangeCommitted, Sub() If mobjEditCell IsNot Nothing Then mobjEditCell.Text = CStr(mcboEdit.SelectedItem)
            mvsb.Dock = DockStyle.Right
            mvsb.Visible = False
            AddHandler mvsb.ValueChanged, Sub()
                                              mintTop = mvsb.Value
                                              subPlaceEditor()
                                              Invalidate()
                                          End Sub
            Controls.Add(mvsb)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

#Region "layout and records"
        ''' <summary>The layout from the form's resx; setting it empties the sheet.</summary>
        Public Property Data As TemplateData
            Get
                Return mobjData
            End Get
            Set(ByVal value As TemplateData)
                mobjData = value
                MaxMRows = 0
                Template = New Template(value)
            End Set
        End Property

        ''' <summary>Setting it (e.g. with a new ComboBoxEditor on a cell) applies the editors to every record.</summary>
        Public Property Template As Template
            Get
                Return mobjTemplate
            End Get
            Set(ByVal value As Template)
                mobjTemplate = value
                mdicWidth.Clear()
                For Each objDef As TemplateCell In value.mlstCells
                    If Not mdicWidth.ContainsKey(objDef.Column) OrElse mdicWidth(objDef.Column) < objDef.Width Then mdicWidth(objDef.Column) = objDef.Width
                Next
                For Each objRow As MRow In mlstRows
                    For Each objCell As Cell In objRow.Cells
                        If objCell.Def.Editor IsNot Nothing AndAlso Not TypeOf objCell.Editor Is Editors.ButtonEditor Then objCell.Editor = objCell.Def.Editor
                    Next
                Next
                Invalidate()
            End Set
        End Property

        Public Property MaxMRows As Integer
            Get
                Return mlstRows.Count
            End Get
            Set(ByVal value As Integer)
                If value < mlstRows.Count Then subEndEdit(False)
                While mlstRows.Count > value
                    mlstRows.RemoveAt(mlstRows.Count - 1)
                End While
                While mlstRows.Count < value
                    mlstRows.Add(New MRow(Me))
                    RaiseEvent MRowInserted(Me, New MRowInsertedEventArgs)
                End While
                If mintMRow >= value Then
                    subSetActive(If(value = 0, Nothing, fncCellAt(value - 1, mobjCell.Def.Column, mobjCell.Def.Row)))
                ElseIf mobjCell Is Nothing AndAlso value > 0 Then
                    subSetActive(fncFirstCell(0))
                End If
                subUpdateScroll()
                Invalidate()
            End Set
        End Property

        ''' <summary>Empties every cell (values, editors, colours, header captions); the number of records stays.</summary>
        Public Sub Clear()
            Dim intCount As Integer = mlstRows.Count
            subEndEdit(False)
            mlstRows.Clear()
            mobjCell = Nothing
            mintMRow = -1
            MaxMRows = intCount
        End Sub

        Default Public ReadOnly Property Item(ByVal intMRow As Integer, ByVal strKey As String) As Cell
            Get
                subCommit()     ' a cell being edited holds what is typed so far
                For Each objCell As Cell In mlstRows(intMRow).Cells
                    If objCell.Def.Key = strKey Then Return objCell
                Next
                Throw New ArgumentException("no cell " & strKey)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal intMRow As Integer, ByVal intColumn As Integer, ByVal intRow As Integer) As Cell
            Get
                subCommit()
                Return fncCellAt(intMRow, intColumn, intRow)
            End Get
        End Property

        Public Sub SetColumnWidth(ByVal intColumn As Integer, ByVal intWidth As Integer)
            mdicWidth(intColumn) = intWidth
            subPlaceEditor()
            Invalidate()
        End Sub

        Friend Sub subCellChanged(ByVal objCell As Cell)
            If objCell Is mobjEditCell AndAlso Not mblnInEvent Then subLoadEditor()
            Invalidate()
        End Sub
#End Region

#Region "active cell"
        Public ReadOnly Property ActiveCell As Cell
            Get
                subCommit()
                Return mobjCell
            End Get
        End Property

        Public ReadOnly Property ActiveMRowIndex As Integer
            Get
                Return mintMRow
            End Get
        End Property

        Public Property ActiveCellKey As String
            Get
                Return If(mobjCell Is Nothing, "", mobjCell.Def.Key)
            End Get
            Set(ByVal value As String)
                If mintMRow >= 0 Then subMoveSilently(Item(mintMRow, value))
            End Set
        End Property

        ''' <summary>A cell the cursor may not stop on is replaced by the next one of the record.</summary>
        Public Property ActivePosition As MPosition
            Get
                If mobjCell Is Nothing Then Return New MPosition(-1, -1, -1)
                Return New MPosition(mintMRow, mobjCell.Def.Column, mobjCell.Def.Row)
            End Get
            Set(ByVal value As MPosition)
                Dim objCell As Cell = fncCellAt(value.MRow, value.Column, value.Row)
                If Not fncCanStop(objCell) Then objCell = fncNextCell(objCell, False)
                subMoveSilently(objCell)
            End Set
        End Property

        Public Sub KeyAction(ByVal enmAction As MKeyAction)
            If mobjCell Is Nothing Then Exit Sub
            Select Case enmAction
                Case MKeyAction.NextCell
                    subMove(Function() fncNextCell(mobjCell, True), MoveStatus.Moved, True)
                Case MKeyAction.MoveDown, MKeyAction.Down
                    subMove(Function() fncVertical(1), MoveStatus.Moved, True)
                Case MKeyAction.NextRow
                    subMove(Function() If(mintMRow + 1 < mlstRows.Count, fncFirstCell(mintMRow + 1), Nothing), MoveStatus.Moved, True)
                Case MKeyAction.FirstColumn
                    subMove(Function() fncFirstCell(mintMRow), MoveStatus.Moved, False)
                Case MKeyAction.FirstMRow
                    subMove(Function() fncCellAt(0, mobjCell.Def.Column, mobjCell.Def.Row), MoveStatus.Moved, False)
                Case MKeyAction.MoveLeft, MKeyAction.MoveRight
                    ' the caret inside the cell being edited (editing starts if it had not)
                    If mobjEditCell Is Nothing Then subBeginEdit(True)
                    If mtxtEdit.Visible Then mtxtEdit.SelectionStart = If(enmAction = MKeyAction.MoveLeft, 0, mtxtEdit.TextLength)
                Case MKeyAction.ExitCellEdit, MKeyAction.LeaveEdit
                    subEndEdit(True)
                Case MKeyAction.CellTop
                    ' every layout here has one row per record: already at the top
            End Select
        End Sub

        Private Function fncCellAt(ByVal intMRow As Integer, ByVal intColumn As Integer, ByVal intRow As Integer) As Cell
            If intMRow < 0 OrElse intMRow >= mlstRows.Count Then Return Nothing
            For Each objCell As Cell In mlstRows(intMRow).Cells
                If objCell.Def.Column = intColumn AndAlso objCell.Def.Row = intRow Then Return objCell
            Next
            Return Nothing
        End Function

        Private Function fncCanStop(ByVal objCell As Cell) As Boolean
            Return objCell IsNot Nothing AndAlso objCell.CanActivate AndAlso objCell.Enabled AndAlso objCell.mobjRow.Enabled AndAlso fncWidth(objCell.Def.Column) > 0
        End Function

        Private Function fncWidth(ByVal intColumn As Integer) As Integer
            Return If(mdicWidth.ContainsKey(intColumn), mdicWidth(intColumn), 0)
        End Function

        ''' <summary>Cells in Tab order: record by record, then row, then column.</summary>
        Private Function fncOrder() As List(Of Cell)
            Dim lst As New List(Of Cell)
            For Each objRow As MRow In mlstRows
                Dim lstRow As New List(Of Cell)(objRow.Cells)
                lstRow.Sort(Function(a, b) If(a.Def.Row <> b.Def.Row, a.Def.Row - b.Def.Row, a.Def.Column - b.Def.Column))
                lst.AddRange(lstRow)
            Next
            Return lst
        End Function

        Private Function fncNextCell(ByVal objFrom As Cell, ByVal blnSkipSelf As Boolean, Optional ByVal intStep As Integer = 1) As Cell
            Dim lst As List(Of Cell) = fncOrder()
            Dim i As Integer = lst.IndexOf(objFrom) + If(blnSkipSelf, intStep, 0)
            While i >= 0 AndAlso i < lst.Count
                If fncCanStop(lst(i)) Then Return lst(i)
                i += intStep
            End While
            Return Nothing
        End Function

        Private Function fncFirstCell(ByVal intMRow As Integer) As Cell
            Dim objCell As Cell = fncNextCell(fncOrder().Find(Function(c) c.mobjRow Is mlstRows(intMRow)), False)
            If objCell IsNot Nothing AndAlso objCell.mobjRow Is mlstRows(intMRow) Then Return objCell
            Return mlstRows(intMRow).Cells(0)
        End Function

        Private Function fncVertical(ByVal intStep As Integer) As Cell
            Dim i As Integer = mintMRow + intStep
            While i >= 0 AndAlso i < mlstRows.Count
                Dim objCell As Cell = fncCellAt(i, mobjCell.Def.Column, mobjCell.Def.Row)
                If fncCanStop(objCell) Then Return objCell
                i += intStep
            End While
            Return Nothing
        End Function

        Private Sub subSetActive(ByVal objCell As Cell)
            mobjCell = objCell
            mintMRow = If(objCell Is Nothing, -1, mlstRows.IndexOf(objCell.mobjRow))
            If mintMRow >= 0 AndAlso mintMRow < mintTop Then mintTop = mintMRow
            Dim intVisible As Integer = Math.Max(1, (ClientSize.Height - fncRowH()) \ fncRecH())
            If mintMRow >= mintTop + intVisible Then mintTop = mintMRow - intVisible + 1
            subUpdateScroll()
            Invalidate()
        End Sub

        Private Sub subMoveSilently(ByVal objCell As Cell)
            If objCell Is Nothing Then Exit Sub
            Dim blnEditing As Boolean = mobjEditCell IsNot Nothing
            subEndEdit(blnEditing)
            subSetActive(objCell)
            If blnEditing Then subBeginEdit(False)
        End Sub

        ''' <summary>
        ''' A move: LeaveCell first (forward moves raise it even at the edge, where Tab gives
        ''' MovedStoppedByTab), then the target is computed again (the handler may add records).
        ''' </summary>
        Private Sub subMove(ByVal fncTarget As Func(Of Cell), ByVal enmStatus As MoveStatus, ByVal blnForward As Boolean)
            If mobjCell Is Nothing Then Exit Sub
            Dim objTarget As Cell = fncTarget()
            If objTarget Is Nothing OrElse objTarget Is mobjCell Then
                If Not blnForward Then Exit Sub
                If enmStatus = MoveStatus.MovedByTab Then enmStatus = MoveStatus.MovedStoppedByTab
            End If
            subCommit()
            Dim objLeft As Cell = mobjCell
            Dim e As New MLeaveCellEventArgs(enmStatus)
            mblnInEvent = True
            Try
                RaiseEvent LeaveCell(Me, e)
            Finally
                mblnInEvent = False
            End Try
            If mobjCell Is Nothing Then Exit Sub
            If e.Cancel OrElse mobjCell IsNot objLeft Then
                subBeginEdit(False)
                Exit Sub
            End If
            objTarget = fncTarget()
            If objTarget Is Nothing OrElse objTarget Is mobjCell Then
                subBeginEdit(False)
                Exit Sub
            End If
            subEndEdit(False)
            subSetActive(objTarget)
            subBeginEdit(True)
        End Sub
#End Region

#Region "editing"
        Private Function fncEditable(ByVal objCell As Cell) As Boolean
            Return objCell IsNot Nothing AndAlso EditType <> EditType.ReadOnly AndAlso fncCanStop(objCell) AndAlso
                (objCell.Kind = CellKind.Text OrElse objCell.Kind = CellKind.Number OrElse objCell.Kind = CellKind.Combo)
        End Function

        ''' <summary>Shows the editor on the active cell; raises EnterEdit when asked (not in ReadOnly mode).</summary>
        Private Sub subBeginEdit(ByVal blnRaise As Boolean)
            If mobjCell Is Nothing Then Exit Sub
            If fncEditable(mobjCell) Then
                Dim ctlNew As Control = If(mobjCell.Kind = CellKind.Combo, CType(mcboEdit, Control), mtxtEdit)
                Dim ctlOld As Control = If(ctlNew Is mtxtEdit, CType(mcboEdit, Control), mtxtEdit)
                mobjEditCell = mobjCell
                subLoadEditor()
                subPlaceEditor()
                ctlNew.Visible = True
                If ContainsFocus Then ctlNew.Focus()
                ctlOld.Visible = False
            ElseIf mobjEditCell IsNot Nothing Then
                subEndEdit(False)
            End If
            If blnRaise AndAlso ContainsFocus AndAlso EditType <> EditType.ReadOnly Then
                RaiseEvent EnterEdit(Me, New MEnterEditEventArgs)
            End If
        End Sub

        Private Sub subLoadEditor()
            If mobjEditCell.Kind = CellKind.Combo Then
                mcboEdit.Items.Clear()
                mcboEdit.Items.AddRange(CType(mobjEditCell.Editor, Editors.ComboBoxEditor).Items.ToArray())
                mcboEdit.Text = mobjEditCell.Text
                mcboEdit.SelectAll()
            Else
                mtxtEdit.Text = mobjEditCell.Text
                mtxtEdit.TextAlign = If(mobjEditCell.Kind = CellKind.Number, HorizontalAlignment.Right, HorizontalAlignment.Left)
                mtxtEdit.SelectAll()
            End If
        End Sub

        Private Sub subPlaceEditor()
            If mobjEditCell Is Nothing Then Exit Sub
            Dim rc As Rectangle = fncCellRect(mintMRow, mobjEditCell.Def)
            mtxtEdit.Bounds = New Rectangle(rc.X + 2, rc.Y + 3, rc.Width - 3, rc.Height - 4)
            mcboEdit.Bounds = New Rectangle(rc.X, rc.Y, rc.Width + 1, rc.Height)
        End Sub

        ''' <summary>Puts the editor's text into the cell being edited.</summary>
        Private Sub subCommit()
            If mobjEditCell Is Nothing Then Exit Sub
            Dim strText As String = If(mobjEditCell.Kind = CellKind.Combo, mcboEdit.Text, mtxtEdit.Text)
            mblnInEvent = True
            If mobjEditCell.Text <> strText Then mobjEditCell.Text = strText
            mblnInEvent = False
        End Sub

        Private Sub subEndEdit(ByVal blnCommit As Boolean, Optional ByVal blnKeepFocus As Boolean = True)
            If mobjEditCell Is Nothing Then Exit Sub
            If blnCommit Then subCommit()
            mobjEditCell = Nothing
            If blnKeepFocus AndAlso (mtxtEdit.Focused OrElse mcboEdit.ContainsFocus) Then Focus()
            mtxtEdit.Visible = False
            mcboEdit.Visible = False
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            MyBase.OnEnter(e)
            subBeginEdit(True)
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            subEndEdit(True, False)     ' the focus is going elsewhere
            MyBase.OnLeave(e)
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            If mobjEditCell IsNot Nothing Then
                If mcboEdit.Visible Then mcboEdit.Focus() Else mtxtEdit.Focus()
            End If
        End Sub
#End Region

#Region "keys and mouse"
        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Return fncIsSheetKey(keyData) OrElse MyBase.IsInputKey(keyData)
        End Function

        Friend Shared Function fncIsSheetKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Tab, Keys.Enter, Keys.Up, Keys.Down, Keys.Left, Keys.Right
                    Return True
            End Select
            Return False
        End Function

        Private Sub subEditor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            OnKeyDown(e)
            If e.Handled Then e.SuppressKeyPress = True
        End Sub

        Private Sub subEditor_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            OnKeyPress(e)
        End Sub

        ''' <summary>KeyDown is raised first; what the handler leaves unhandled moves the cursor.</summary>
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse mobjCell Is Nothing Then Exit Sub
            Dim blnArrows As Boolean = ExitOnArrows OrElse mobjEditCell Is Nothing
            Select Case e.KeyCode
                Case Keys.Tab
                    If e.Shift Then
                        subMove(Function() fncNextCell(mobjCell, True, -1), MoveStatus.MovedByTab, False)
                    Else
                        subMove(Function() fncNextCell(mobjCell, True), MoveStatus.MovedByTab, True)
                    End If
                Case Keys.Up, Keys.Down
                    If e.Shift AndAlso mobjEditCell IsNot Nothing AndAlso mobjEditCell.Kind = CellKind.Combo Then
                        Dim i As Integer = Math.Min(Math.Max(mcboEdit.SelectedIndex + If(e.KeyCode = Keys.Down, 1, -1), 0), mcboEdit.Items.Count - 1)
                        If i >= 0 Then mcboEdit.SelectedIndex = i
                    ElseIf blnArrows Then
                        subMove(Function() fncVertical(If(e.KeyCode = Keys.Down, 1, -1)), MoveStatus.Moved, e.KeyCode = Keys.Down)
                    Else
                        Exit Sub
                    End If
                Case Keys.Left, Keys.Right
                    If Not blnArrows Then Exit Sub
                    Dim objTarget As Cell = fncNextCell(mobjCell, True, If(e.KeyCode = Keys.Right, 1, -1))
                    If objTarget IsNot Nothing AndAlso objTarget.mobjRow IsNot mobjCell.mobjRow Then Exit Sub
                    subMove(Function() objTarget, MoveStatus.Moved, False)
                Case Keys.Space
                    If mobjEditCell IsNot Nothing OrElse mobjCell.Kind <> CellKind.Check Then Exit Sub
                    subCheckClick()
                Case Keys.Enter
                Case Else
                    Exit Sub
            End Select
            e.Handled = True
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse mobjCell Is Nothing OrElse Char.IsControl(e.KeyChar) Then Exit Sub
            If mobjEditCell Is Nothing Then
                ' typing on a selected cell starts editing it with that character
                e.Handled = True
                If Not fncEditable(mobjCell) Then Exit Sub
                subBeginEdit(False)
                If mtxtEdit.Visible Then
                    mtxtEdit.Text = e.KeyChar : mtxtEdit.SelectionStart = 1
                Else
                    mcboEdit.Text = e.KeyChar : mcboEdit.SelectionStart = 1
                End If
            ElseIf mobjEditCell.Kind = CellKind.Number AndAlso Not Char.IsDigit(e.KeyChar) AndAlso ".-,".IndexOf(e.KeyChar) < 0 Then
                e.Handled = True
            End If
        End Sub

        Private Sub subCheckClick()
            If EditType <> EditType.ReadOnly Then RaiseEvent CellNotify(Me, New MCellNotifyEventArgs(CellNotifyEvents.ButtonClick))
        End Sub

        ''' <summary>A press makes the cell active (LeaveCell / EnterEdit as for a move); CellNotify for check cells and row headers.</summary>
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left OrElse e.Y < fncRowH() Then Exit Sub
            Dim intMRow As Integer = mintTop + (e.Y - fncRowH()) \ fncRecH()
            If intMRow >= mlstRows.Count Then Exit Sub
            Dim objTarget As Cell = Nothing
            Dim blnHeader As Boolean = e.X < C_HEAD_W
            If blnHeader Then
                objTarget = If(mobjCell Is Nothing, Nothing, fncCellAt(intMRow, mobjCell.Def.Column, mobjCell.Def.Row))
                If Not fncCanStop(objTarget) Then objTarget = fncFirstCell(intMRow)
            Else
                For Each objCell As Cell In mlstRows(intMRow).Cells
                    If fncCellRect(intMRow, objCell.Def).Contains(e.Location) Then objTarget = objCell
                Next
                If Not fncCanStop(objTarget) Then Exit Sub
            End If
            If Not ContainsFocus Then
                subSetActive(objTarget)
                Focus()
            ElseIf objTarget IsNot mobjCell Then
                subMove(Function() objTarget, MoveStatus.Moved, False)
                If mobjCell IsNot objTarget Then Exit Sub
            End If
            If blnHeader Then
                RaiseEvent CellNotify(Me, New MCellNotifyEventArgs(CellNotifyEvents.RowHeaderClick))
            Else
                If objTarget.Kind = CellKind.Check Then subCheckClick()
                mobjClickCell = objTarget
            End If
        End Sub

        ''' <summary>Click comes on the button's release, on the cell made active by the press.</summary>
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim objCell As Cell = mobjClickCell
            mobjClickCell = Nothing
            If objCell IsNot Nothing AndAlso objCell Is mobjCell Then OnClick(EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If mvsb.Visible Then mvsb.Value = Math.Min(Math.Max(mvsb.Value - Math.Sign(e.Delta), 0), mvsb.Maximum)
        End Sub
#End Region

#Region "drawing"
        Private Function fncRowH() As Integer
            Return Font.Height + 6
        End Function

        Private Function fncRecH() As Integer
            Dim intRows As Integer = 1
            If mobjTemplate IsNot Nothing Then
                For Each objDef As TemplateCell In mobjTemplate.mlstCells
                    intRows = Math.Max(intRows, objDef.Row + 1)
                Next
            End If
            Return intRows * fncRowH()
        End Function

        Private Function fncCellRect(ByVal intMRow As Integer, ByVal objDef As TemplateCell) As Rectangle
            Dim x As Integer = C_HEAD_W
            For i As Integer = 0 To objDef.Column - 1
                x += fncWidth(i)
            Next
            Return New Rectangle(x, fncRowH() + (intMRow - mintTop) * fncRecH() + objDef.Row * fncRowH(), fncWidth(objDef.Column), fncRowH())
        End Function

        Private Sub subUpdateScroll()
            Dim intVisible As Integer = Math.Max(1, (ClientSize.Height - fncRowH()) \ fncRecH())
            mvsb.Visible = (ScrollBars And System.Windows.Forms.ScrollBars.Vertical) <> 0 AndAlso mlstRows.Count > intVisible
            mintTop = Math.Max(0, Math.Min(mintTop, mlstRows.Count - intVisible))
            mvsb.Maximum = Math.Max(0, mlstRows.Count - 1)
            mvsb.LargeChange = intVisible
            mvsb.Value = Math.Min(mintTop, mvsb.Maximum)
            subPlaceEditor()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mobjTemplate Is Nothing Then Exit Sub
            Dim g As Graphics = e.Graphics
            Dim intRowH As Integer = fncRowH()
            Dim fmt As New StringFormat With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.None, .FormatFlags = StringFormatFlags.NoWrap}
            g.FillRectangle(SystemBrushes.Control, 0, 0, ClientSize.Width, intRowH)
            For Each objDef As TemplateCell In mobjTemplate.mlstCells
                If objDef.Row <> 0 OrElse fncWidth(objDef.Column) = 0 Then Continue For
                Dim rc As Rectangle = fncCellRect(mintTop, objDef)
                rc.Y = 0
                fmt.Alignment = StringAlignment.Center
                g.DrawString(objDef.Caption, Font, SystemBrushes.ControlText, rc, fmt)
                g.DrawRectangle(SystemPens.ControlDark, rc)
            Next
            For i As Integer = mintTop To mlstRows.Count - 1
                Dim objRow As MRow = mlstRows(i)
                Dim rcHead As New Rectangle(0, intRowH + (i - mintTop) * fncRecH(), C_HEAD_W, fncRecH())
                If rcHead.Y > ClientSize.Height Then Exit For
                g.FillRectangle(SystemBrushes.Control, rcHead)
                g.DrawRectangle(SystemPens.ControlDark, rcHead)
                fmt.Alignment = StringAlignment.Center
                g.DrawString(If(objRow.Header.Caption, (i + 1).ToString()), Font, SystemBrushes.ControlText, rcHead, fmt)
                Dim colRow As Color = objRow.BackColor
                If colRow.IsEmpty Then colRow = If(AlternateMRowColor, MRowColorPattern(i Mod MRowColorPattern.Length), Color.White)
                For Each objCell As Cell In objRow.Cells
                    If fncWidth(objCell.Def.Column) = 0 Then Continue For
                    Dim rc As Rectangle = fncCellRect(i, objCell.Def)
                    Dim colBack As Color = If(objCell.BackColor.IsEmpty, colRow, objCell.BackColor)
                    If Not objCell.Enabled OrElse Not objRow.Enabled Then colBack = SystemColors.Control
                    Using br As New SolidBrush(colBack)
                        g.FillRectangle(br, rc)
                    End Using
                    Select Case objCell.Kind
                        Case CellKind.Check
                            Dim rcBox As New Rectangle(rc.X + (rc.Width - 12) \ 2, rc.Y + (rc.Height - 12) \ 2, 12, 12)
                            g.FillRectangle(Brushes.White, rcBox)
                            g.DrawRectangle(Pens.Black, rcBox)
                            If CInt(objCell.Value) <> 0 Then g.DrawLines(Pens.Black, {New Point(rcBox.X + 2, rcBox.Y + 6), New Point(rcBox.X + 5, rcBox.Y + 9), New Point(rcBox.X + 10, rcBox.Y + 2)})
                        Case CellKind.Button
                            ControlPaint.DrawButton(g, Rectangle.Inflate(rc, -1, -1), ButtonState.Normal)
                            fmt.Alignment = StringAlignment.Center
                            Using br As New SolidBrush(CType(objCell.Editor, Editors.ButtonEditor).ForeColor)
                                g.DrawString(If(objCell.Text = "", objCell.Def.Caption, objCell.Text), Font, br, rc, fmt)
                            End Using
                        Case Else
                            fmt.Alignment = If(objCell.Kind = CellKind.Number, StringAlignment.Far, StringAlignment.Near)
                            g.DrawString(objCell.Text, Font, Brushes.Black, Rectangle.Inflate(rc, -2, 0), fmt)
                    End Select
                    g.DrawRectangle(Pens.Silver, rc)
                    If objCell Is mobjCell Then
                        g.DrawRectangle(New Pen(Color.Black, 2), Rectangle.Inflate(rc, -1, -1))
                    End If
                Next
            Next
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            subUpdateScroll()
            Invalidate()
        End Sub
#End Region

        ''' <summary>The editors hand Tab, Enter and the arrows to the sheet.</summary>
        Private Class EditTextBox
            Inherits TextBox
            Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
                Return fncIsSheetKey(keyData) OrElse MyBase.IsInputKey(keyData)
            End Function
        End Class

        Private Class EditComboBox
            Inherits ComboBox
            Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
                Return fncIsSheetKey(keyData) OrElse MyBase.IsInputKey(keyData)
            End Function
        End Class
    End Class

End Namespace
