Imports ClosedXML.Excel

''' <summary>
''' The sheets, ranges, borders and fonts of the Excel stand-in (ExcelApplication.vb), kept in a
''' ClosedXML workbook.
''' </summary>
Public Class ExcelSheets
    Private ReadOnly book As XLWorkbook

    Friend Sub New(ByVal book As XLWorkbook)
        Me.book = book
    End Sub

    Public Function Item(ByVal index As Integer) As ExcelSheet
        Return New ExcelSheet(book.Worksheet(index))
    End Function
End Class

Public Class ExcelSheet
    Private ReadOnly sheet As IXLWorksheet

    Friend Sub New(ByVal sheet As IXLWorksheet)
        Me.sheet = sheet
    End Sub

    Public Property Name As String
        Get
            Return sheet.Name
        End Get
        Set(ByVal value As String)
            sheet.Name = value
        End Set
    End Property

    ''' <summary>The cell at row r, column c; a value assigned to it is written into it.</summary>
    Public Property Cells(ByVal r As Integer, ByVal c As Integer) As Object
        Get
            Return New ExcelRange(sheet, r, c, r, c)
        End Get
        Set(ByVal value As Object)
            ExcelRange.SetCell(sheet.Cell(r, c), value)
        End Set
    End Property

    Public Function Rows(ByVal r As Integer) As ExcelRange
        Return New ExcelRange(sheet, r, 1, r, XLHelper.MaxColumnNumber)
    End Function

    Public Function Columns(ByVal c As Integer) As ExcelRange
        Return New ExcelRange(sheet, 1, c, XLHelper.MaxRowNumber, c)
    End Function

    ''' <summary>The range of an address such as "A1", or the one spanning two ranges.</summary>
    Public Function Range(ByVal first As Object, Optional ByVal last As Object = Nothing) As ExcelRange
        If TypeOf first Is String Then
            Dim address = sheet.Range(CStr(first)).RangeAddress
            Return New ExcelRange(sheet, address.FirstAddress.RowNumber, address.FirstAddress.ColumnNumber, address.LastAddress.RowNumber, address.LastAddress.ColumnNumber)
        End If
        Dim a = DirectCast(first, ExcelRange), b = If(DirectCast(last, ExcelRange), a)
        Return New ExcelRange(sheet, Math.Min(a.Top, b.Top), Math.Min(a.Left, b.Left), Math.Max(a.Bottom, b.Bottom), Math.Max(a.Right, b.Right))
    End Function
End Class

Public Class ExcelRange
    Private ReadOnly sheet As IXLWorksheet
    Friend ReadOnly Top, Left, Bottom, Right As Integer

    Friend Sub New(ByVal sheet As IXLWorksheet, ByVal top As Integer, ByVal left As Integer, ByVal bottom As Integer, ByVal right As Integer)
        Me.sheet = sheet
        Me.Top = top : Me.Left = left : Me.Bottom = bottom : Me.Right = right
    End Sub

    Private ReadOnly Property Cells As IXLRange
        Get
            Return sheet.Range(Top, Left, Bottom, Right)
        End Get
    End Property

    ''' <summary>Whole rows and columns are styled as rows and columns, not cell by cell.</summary>
    Private ReadOnly Property Style As IXLStyle
        Get
            If Left = 1 AndAlso Right = XLHelper.MaxColumnNumber Then Return sheet.Rows(Top, Bottom).Style
            If Top = 1 AndAlso Bottom = XLHelper.MaxRowNumber Then Return sheet.Columns(Left, Right).Style
            Return Cells.Style
        End Get
    End Property

    ''' <summary>Writes value as Excel does: text that reads as a number becomes that number.</summary>
    Friend Shared Sub SetCell(ByVal cell As IXLCell, ByVal value As Object)
        Dim number As Double
        If value Is Nothing Then
            cell.Clear(XLClearOptions.Contents)
        ElseIf Double.TryParse(CStr(value), number) Then
            cell.Value = number
        Else
            cell.Value = CStr(value)
        End If
    End Sub

    Public ReadOnly Property Text As String
        Get
            Return sheet.Cell(Top, Left).GetFormattedString()
        End Get
    End Property

    ''' <summary>A 2-D array written into the range, element (i, j) into row Top + i, column Left + j.</summary>
    Public WriteOnly Property Value As Object
        Set(ByVal values As Object)
            ' Only an array is accepted here, unlike Excel, where assigning a single value to
            ' Range.Value fills every cell of the range with it.
            Dim data = DirectCast(values, Array)
            For i = 0 To Math.Min(data.GetLength(0), Bottom - Top + 1) - 1
                For j = 0 To Math.Min(data.GetLength(1), Right - Left + 1) - 1
                    SetCell(sheet.Cell(Top + i, Left + j), data.GetValue(i, j))
                Next
            Next
        End Set
    End Property

    ''' <summary>As in Excel, a merged range keeps only its upper-left value.</summary>
    Public WriteOnly Property MergeCells As Boolean
        Set(ByVal value As Boolean)
            If value Then
                For Each cell In Cells.Cells().Skip(1)
                    cell.Clear(XLClearOptions.Contents)
                Next
                Cells.Merge()
            Else
                Cells.Unmerge()
            End If
        End Set
    End Property

    Public Function Borders(ByVal edge As Integer) As ExcelBorder
        Return New ExcelBorder(Cells, edge)
    End Function

    Public ReadOnly Property Font As ExcelFont
        Get
            Return New ExcelFont(Style.Font)
        End Get
    End Property

    ''' <summary>xlHAlignCenter (-4108), xlHAlignLeft (-4131), xlHAlignRight (-4152).</summary>
    Public WriteOnly Property HorizontalAlignment As Integer
        Set(ByVal value As Integer)
            ' Every value other than -4108 and -4152 becomes left alignment in this stub, so
            ' Excel's general (1), justify and fill alignments are not kept as Excel keeps them.
            Style.Alignment.Horizontal = If(value = -4108, XLAlignmentHorizontalValues.Center, If(value = -4152, XLAlignmentHorizontalValues.Right, XLAlignmentHorizontalValues.Left))
        End Set
    End Property

    ''' <summary>xlVAlignCenter (-4108), xlVAlignTop (-4160), xlVAlignBottom (-4107).</summary>
    Public WriteOnly Property VerticalAlignment As Integer
        Set(ByVal value As Integer)
            ' Every value other than -4108 and -4160 becomes bottom alignment here, unlike Excel,
            ' which also keeps justify and distributed alignment.
            Style.Alignment.Vertical = If(value = -4108, XLAlignmentVerticalValues.Center, If(value = -4160, XLAlignmentVerticalValues.Top, XLAlignmentVerticalValues.Bottom))
        End Set
    End Property

    Public WriteOnly Property RowHeight As Double
        Set(ByVal value As Double)
            sheet.Rows(Top, Bottom).Height = value
        End Set
    End Property

    Public WriteOnly Property ColumnWidth As Double
        Set(ByVal value As Double)
            sheet.Columns(Left, Right).Width = value
        End Set
    End Property

    Public WriteOnly Property NumberFormatLocal As String
        Set(ByVal value As String)
            Style.NumberFormat.Format = value
        End Set
    End Property
End Class

''' <summary>One outer edge of a range: xlEdgeLeft (7), xlEdgeTop (8), xlEdgeBottom (9), xlEdgeRight (10).</summary>
Public Class ExcelBorder
    Private ReadOnly cells As IXLRange
    Private ReadOnly edge As Integer

    Friend Sub New(ByVal cells As IXLRange, ByVal edge As Integer)
        Me.cells = cells
        Me.edge = edge
    End Sub

    Private ReadOnly Property Line As IXLBorder
        Get
            ' Edges other than 7, 8 and 9 all land on the right edge in this stub, whereas Excel
            ' treats the diagonal and inside borders (5, 6, 11, 12) as lines of their own.
            Select Case edge
                Case 7 : Return cells.FirstColumn().Style.Border
                Case 8 : Return cells.FirstRow().Style.Border
                Case 9 : Return cells.LastRow().Style.Border
                Case Else : Return cells.LastColumn().Style.Border
            End Select
        End Get
    End Property

    Private Sub SetLine(ByVal style As XLBorderStyleValues)
        Select Case edge
            Case 7 : Line.LeftBorder = style
            Case 8 : Line.TopBorder = style
            Case 9 : Line.BottomBorder = style
            Case Else : Line.RightBorder = style
        End Select
    End Sub

    ''' <summary>
    ''' xlContinuous (1) draws a thin line, xlLineStyleNone (-4142) removes it; as in Excel, that
    ''' also removes the facing edge of the cells beside, which is drawn as the same line.
    ''' </summary>
    Public WriteOnly Property LineStyle As Integer
        Set(ByVal value As Integer)
            ' Any style other than -4142 is drawn as a thin continuous line here, while Excel
            ' draws its dashed, dotted and double styles as such.
            SetLine(If(value = -4142, XLBorderStyleValues.None, XLBorderStyleValues.Thin))
            If value <> -4142 Then Return
            Dim first = cells.RangeAddress.FirstAddress, last = cells.RangeAddress.LastAddress
            Select Case edge
                Case 7 : If first.ColumnNumber > 1 Then cells.FirstColumn().ColumnLeft().Style.Border.RightBorder = XLBorderStyleValues.None
                Case 8 : If first.RowNumber > 1 Then cells.FirstRow().RowAbove().Style.Border.BottomBorder = XLBorderStyleValues.None
                Case 9 : If last.RowNumber < XLHelper.MaxRowNumber Then cells.LastRow().RowBelow().Style.Border.TopBorder = XLBorderStyleValues.None
                Case Else : If last.ColumnNumber < XLHelper.MaxColumnNumber Then cells.LastColumn().ColumnRight().Style.Border.LeftBorder = XLBorderStyleValues.None
            End Select
        End Set
    End Property

    ''' <summary>xlHairline (1), xlThin (2), xlMedium (-4138), xlThick (4).</summary>
    Public WriteOnly Property Weight As Integer
        Set(ByVal value As Integer)
            SetLine(If(value = 1, XLBorderStyleValues.Hair, If(value = 2, XLBorderStyleValues.Thin, If(value = 4, XLBorderStyleValues.Thick, XLBorderStyleValues.Medium))))
        End Set
    End Property

    ''' <summary>xlColorIndexAutomatic (-4105) gives black; others are Excel's palette indexes.</summary>
    Public WriteOnly Property ColorIndex As Integer
        Set(ByVal value As Integer)
            Dim color = If(value = -4105, XLColor.Black, XLColor.FromIndex(value))
            Select Case edge
                Case 7 : Line.LeftBorderColor = color
                Case 8 : Line.TopBorderColor = color
                Case 9 : Line.BottomBorderColor = color
                Case Else : Line.RightBorderColor = color
            End Select
        End Set
    End Property
End Class

Public Class ExcelFont
    Private ReadOnly font As IXLFont

    Friend Sub New(ByVal font As IXLFont)
        Me.font = font
    End Sub

    Public WriteOnly Property Name As String
        Set(ByVal value As String)
            font.FontName = value
        End Set
    End Property

    Public WriteOnly Property Size As Double
        Set(ByVal value As Double)
            font.FontSize = value
        End Set
    End Property
End Class
