' Stand-in for GrapeCity.Win.ElTabelle (the MultiRowSheet grid control): the layout (TemplateData,
' Template), cells, positions, enums, event arguments and the editors (ButtonEditor, ComboBoxEditor).
' The sheet itself is in MultiRowSheet.vb.
Imports System.ComponentModel

Namespace GrapeCity.Win.ElTabelle

    ''' <summary>
    ''' Parses a semicolon-separated layout string into template cells, builds each record from
    ''' them, and stores each cell's value in a form that depends on its kind. Template splits each
    ''' entry on commas and gives button and combo cells a fresh editor. Each MRow then creates one
    ''' Cell per template cell: a button cell gets its own editor copy, while other cells share the
    ''' template's editor. A Cell takes its kind from its current editor first, so assigning a combo
    ''' or button editor changes how Text and Value are stored. Cell setters report to the sheet
    ''' through subCellChanged, while the row setters and the header lookup invalidate the sheet.
    ''' </summary>
    Public Enum MKeyAction
        NextCell
        MoveDown
        MoveLeft
        MoveRight
        FirstColumn
        FirstMRow
        CellTop
        NextRow
        Down
        ExitCellEdit
        LeaveEdit
    End Enum

    Public Enum EditType
        Text
        ClickClickAction
        OneClickEdit
        [ReadOnly]
    End Enum

    Public Enum CellNotifyEvents
        ButtonClick
        ButtonClosed
        ButtonOpened
        Click
        DoubleClick
        RowHeaderClick
        RowHeaderDoubleClick
    End Enum

    ''' <summary>How the active cell is being left: Moved for arrow keys, Enter (KeyAction) and clicks.</summary>
    Public Enum MoveStatus
        Moved
        MovedByTab
        MovedStoppedByTab
        FocusLeft
        FocusRight
    End Enum

    Public Enum DirectionMode
        None
        Both
    End Enum

    Public Enum VScrollUnit
        MRow
    End Enum

    ''' <summary>The kind of a layout cell (4th field of the TemplateData string).</summary>
    Public Enum CellKind
        Text
        Number
        Combo
        Check
        Button
    End Enum

    Public Class MPosition
        Public ReadOnly MRow As Integer
        Public ReadOnly Column As Integer
        Public ReadOnly Row As Integer
        Public Sub New(ByVal intMRow As Integer, ByVal intColumn As Integer, ByVal intRow As Integer)
            MRow = intMRow : Column = intColumn : Row = intRow
        End Sub
    End Class

    Public Class MCellNotifyEventArgs
        Inherits EventArgs
        Public ReadOnly Name As CellNotifyEvents
        Public Sub New(ByVal enmName As CellNotifyEvents)
            Name = enmName
        End Sub
    End Class

    Public Class MEnterEditEventArgs
        Inherits EventArgs
    End Class

    Public Class MRowInsertedEventArgs
        Inherits EventArgs
    End Class

    Public Class MLeaveCellEventArgs
        Inherits EventArgs
        Public ReadOnly MoveStatus As MoveStatus
        Public Cancel As Boolean
        Public Sub New(ByVal enmStatus As MoveStatus)
            MoveStatus = enmStatus
        End Sub
    End Class

    ''' <summary>
    ''' A grid layout as stored in a form's resx: cells separated by ";", each
    ''' "KEY,column,row,kind,width,caption[,fixed]" (kind: Text, Number, Combo, Check, Button;
    ''' "fixed" = shown only, the cursor does not stop on it).
    ''' </summary>
    <TypeConverter(GetType(TemplateDataConverter))>
    Public Class TemplateData
        Friend ReadOnly mstrLayout As String
        Public Sub New(ByVal strLayout As String)
            mstrLayout = strLayout
        End Sub
    End Class

    Public Class TemplateDataConverter
        Inherits TypeConverter
        Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
            Return sourceType Is GetType(String) OrElse MyBase.CanConvertFrom(context, sourceType)
        End Function
        Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As Globalization.CultureInfo, ByVal value As Object) As Object
            If TypeOf value Is String Then Return New TemplateData(CStr(value))
            Return MyBase.ConvertFrom(context, culture, value)
        End Function
    End Class

    ''' <summary>One cell of the layout; Editor is copied into each record's cell.</summary>
    Public Class TemplateCell
        Public Editor As Editors.Editor
        Friend Key As String
        Friend Column As Integer
        Friend Row As Integer
        Friend Kind As CellKind
        Friend Width As Integer
        Friend Caption As String
        Friend Fixed As Boolean
    End Class

    Public Class Template
        Friend ReadOnly mlstCells As New List(Of TemplateCell)

        Friend Sub New(ByVal objData As TemplateData)
            For Each strCell As String In objData.mstrLayout.Split(";"c)
                If strCell.Trim() = "" Then Continue For
                Dim strF() As String = strCell.Split(","c)
                Dim objCell As New TemplateCell
                objCell.Key = strF(0).Trim()
                objCell.Column = CInt(strF(1))
                objCell.Row = CInt(strF(2))
                objCell.Kind = CType([Enum].Parse(GetType(CellKind), strF(3).Trim()), CellKind)
                objCell.Width = CInt(strF(4))
                objCell.Caption = strF(5).Trim()
                objCell.Fixed = strF.Length > 6 AndAlso strF(6).Trim() = "fixed"
                Select Case objCell.Kind
                    Case CellKind.Button : objCell.Editor = New Editors.ButtonEditor
                    Case CellKind.Combo : objCell.Editor = New Editors.ComboBoxEditor
                End Select
                mlstCells.Add(objCell)
            Next
        End Sub

        Public ReadOnly Property Cells(ByVal intColumn As Integer, ByVal intRow As Integer) As TemplateCell
            Get
                For Each objCell As TemplateCell In mlstCells
                    If objCell.Column = intColumn AndAlso objCell.Row = intRow Then Return objCell
                Next
                Return Nothing
            End Get
        End Property
    End Class

    Public Class RowHeaderCell
        Public Caption As String
    End Class

    Public Class RowHeaderCollection
        Private ReadOnly mobjSheet As MultiRowSheet
        Public Property MaxMHeaders As Integer
        Friend Sub New(ByVal objSheet As MultiRowSheet)
            mobjSheet = objSheet
        End Sub
        ''' <summary>The header of record intMRow; a Caption of Nothing shows the record number.</summary>
        Default Public ReadOnly Property Item(ByVal intMRow As Integer, ByVal intColumn As Integer, ByVal intRow As Integer) As RowHeaderCell
            Get
                mobjSheet.Invalidate()
                Return mobjSheet.mlstRows(intMRow).Header
            End Get
        End Property
    End Class

    Public Class RowFooterCollection
        Public Property MaxMFooters As Integer
    End Class

    Public Class ColumnHeaderCollection
        Public Property AllowResize As DirectionMode
    End Class

    Public Class MRowCollection
        Private ReadOnly mobjSheet As MultiRowSheet
        Friend Sub New(ByVal objSheet As MultiRowSheet)
            mobjSheet = objSheet
        End Sub
        Default Public ReadOnly Property Item(ByVal intMRow As Integer) As MRow
            Get
                Return mobjSheet.mlstRows(intMRow)
            End Get
        End Property
    End Class

    ''' <summary>One record of the sheet: a cell per layout cell.</summary>
    Public Class MRow
        Friend ReadOnly mobjSheet As MultiRowSheet
        Friend ReadOnly Cells As New List(Of Cell)
        Friend Header As New RowHeaderCell
        Private mcolBack As Color = Color.Empty
        Private mblnEnabled As Boolean = True

        Friend Sub New(ByVal objSheet As MultiRowSheet)
            mobjSheet = objSheet
            For Each objDef As TemplateCell In objSheet.Template.mlstCells
                Cells.Add(New Cell(Me, objDef))
            Next
        End Sub

        ''' <summary>Color.Empty (the default) means the sheet's alternating colours.</summary>
        Public Property BackColor As Color
            Get
                Return mcolBack
            End Get
            Set(ByVal value As Color)
                mcolBack = value
                mobjSheet.Invalidate()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return mblnEnabled
            End Get
            Set(ByVal value As Boolean)
                mblnEnabled = value
                mobjSheet.Invalidate()
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A cell of a record. Text is what is shown; Value is a Decimal (0 when empty: the text
    ''' shows "0") for number cells, 0/1 for check cells, the text otherwise (for a combo cell an Integer Value picks that item).
    ''' </summary>
    Public Class Cell
        Friend ReadOnly mobjRow As MRow
        Friend ReadOnly Def As TemplateCell
        Private mobjEditor As Editors.Editor
        Private mstrText As String = ""
        Private mdecNumber As Decimal
        Private mintCheck As Integer
        Private mblnEnabled As Boolean = True
        Private mblnCanActivate As Boolean
        Private mcolBack As Color = Color.Empty

        Friend Sub New(ByVal objRow As MRow, ByVal objDef As TemplateCell)
            mobjRow = objRow
            Def = objDef
            mblnCanActivate = Not objDef.Fixed
            If TypeOf objDef.Editor Is Editors.ButtonEditor Then
                mobjEditor = New Editors.ButtonEditor With {.ForeColor = CType(objDef.Editor, Editors.ButtonEditor).ForeColor}
            Else
                mobjEditor = objDef.Editor
            End If
        End Sub

        Friend ReadOnly Property Kind As CellKind
            Get
                If TypeOf mobjEditor Is Editors.ComboBoxEditor Then Return CellKind.Combo
                If TypeOf mobjEditor Is Editors.ButtonEditor Then Return CellKind.Button
                Return Def.Kind
            End Get
        End Property

        Private Sub subChanged()
            mobjRow.mobjSheet.subCellChanged(Me)
        End Sub

        Public Property Text As String
            Get
                Select Case Kind
                    Case CellKind.Number
                        Return mdecNumber.ToString("0.##")
                    Case CellKind.Check
                        Return mintCheck.ToString()
                    Case Else
                        Return mstrText
                End Select
            End Get
            Set(ByVal value As String)
                Dim decValue As Decimal
                Select Case Kind
                    Case CellKind.Number
                        Decimal.TryParse(If(value, "").Replace(",", ""), decValue)
                        mdecNumber = decValue
                    Case CellKind.Check
                        mintCheck = If(Val(value) <> 0, 1, 0)
                    Case Else
                        mstrText = If(value, "")
                End Select
                subChanged()
            End Set
        End Property

        Public Property Value As Object
            Get
                Select Case Kind
                    Case CellKind.Number : Return mdecNumber
                    Case CellKind.Check : Return mintCheck
                    Case Else : Return mstrText
                End Select
            End Get
            Set(ByVal value As Object)
                If value Is Nothing OrElse TypeOf value Is DBNull Then
                    Text = ""
                ElseIf Kind = CellKind.Number AndAlso Not TypeOf value Is String Then
                    mdecNumber = CDec(value)
                    subChanged()
                ElseIf Kind = CellKind.Combo AndAlso TypeOf value Is Integer Then
                    Dim lstItems As List(Of String) = CType(mobjEditor, Editors.ComboBoxEditor).Items
                    Text = If(CInt(value) >= 0 AndAlso CInt(value) < lstItems.Count, lstItems(CInt(value)), "")
                Else
                    Text = value.ToString()
                End If
            End Set
        End Property

        ''' <summary>This cell's own editor (a ButtonEditor is per cell, so its ForeColor is per record).</summary>
        Public Property Editor As Editors.Editor
            Get
                Return mobjEditor
            End Get
            Set(ByVal value As Editors.Editor)
                mobjEditor = value
                subChanged()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return mblnEnabled
            End Get
            Set(ByVal value As Boolean)
                mblnEnabled = value
                subChanged()
            End Set
        End Property

        Public Property CanActivate As Boolean
            Get
                Return mblnCanActivate
            End Get
            Set(ByVal value As Boolean)
                mblnCanActivate = value
                subChanged()
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return mcolBack
            End Get
            Set(ByVal value As Color)
                mcolBack = value
                subChanged()
            End Set
        End Property
    End Class

End Namespace

Namespace GrapeCity.Win.ElTabelle.Editors

    ''' <summary>Base of the cell editors; text and number cells have none.</summary>
    Public MustInherit Class Editor
    End Class

    ''' <summary>A button cell; ForeColor is the colour of its caption (the forms use red/blue as a status).</summary>
    Public Class ButtonEditor
        Inherits Editor
        Public Property ForeColor As Color = Color.Black
    End Class

    ''' <summary>A drop-down cell: picking an item puts the item's text into the cell.</summary>
    Public Class ComboBoxEditor
        Inherits Editor
        Public ReadOnly Property Items As New List(Of String)
    End Class

End Namespace
