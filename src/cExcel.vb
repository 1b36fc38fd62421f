' Wraps an EPPlus ExcelPackage around one file and works on a single worksheet picked in the
' constructor, which every cell, row and column method then acts on. Values arrive as strings.
' CellSetValue turns them into numbers or dates, and CellSetProperty applies number format,
' alignment, width, font and fill only for the CellProperties fields that hold a value.
' varUltimaRow is shared state: CellSetValue raises it and GetLastRow caches and returns it, so
' DataGridView2Excel can write a grid and then style each column down to the last row written.
' Save must come before Close, which disposes the package. CSV2XLSX converts a file without
' needing an instance.
Imports System.IO
Imports OfficeOpenXml
Imports OfficeOpenXml.Style

Public Class cExcel
    Private vgExcelApp As ExcelPackage
    Private vgExcelBook As ExcelWorkbook
    ''' <summary>
    ''' The sheet that every instance method reads and writes; it is set once in the constructor.
    ''' </summary>
    Private vgExcelSheet As ExcelWorksheet
    ''' <summary>
    ''' Row cache shared by all columns. Zero means unknown. CellSetValue raises it to the highest
    ''' row written, and GetLastRow returns it whenever it is non-zero.
    ''' </summary>
    Private varUltimaRow As Integer = 0


    ''' <summary>
    ''' Opens the file if it exists or starts a new package for it. It takes worksheet 1 when the
    ''' workbook has sheets, otherwise it adds "Planilha1", so vgExcelSheet is never left unset.
    ''' </summary>
    Public Sub New(varArquivo As String)

        Dim fi As New FileInfo(varArquivo)
        vgExcelApp = New ExcelPackage(fi)
        If vgExcelApp.Workbook.Worksheets.Count > 0 Then
            vgExcelSheet = vgExcelApp.Workbook.Worksheets(1)
        Else
            vgExcelSheet = vgExcelApp.Workbook.Worksheets.Add("Planilha1")
        End If

    End Sub

    Public Sub Save()
        vgExcelApp.Save()
    End Sub

    ''' <summary>Saves the workbook as the given file ("" = the workbook's own file).</summary>
    Public Sub Save(varArquivo As String)
        If varArquivo = "" Then
            Save()
            Exit Sub
        End If
        cFile.MKDirSub(varArquivo, False)
        vgExcelApp.SaveAs(New FileInfo(varArquivo))
    End Sub

    ''' <summary>
    ''' Disposes the package, so unsaved changes are lost and any later call on this instance works
    ''' on a disposed package.
    ''' </summary>
    Public Sub Close()
        vgExcelApp.Dispose()
    End Sub

    ''' <summary>
    ''' Makes an .xlsx beside a ";" separated CSV (same name), with one sheet holding its lines;
    ''' numbers and dates written the Brazilian way become numbers and dates.
    ''' </summary>
    Public Shared Sub CSV2XLSX(varArquivoCSV As String)
        Dim vFile As New FileInfo(varArquivoCSV)
        Dim vArqXLSX As New FileInfo(vFile.FullName.Replace(vFile.Extension, ".xlsx"))
        If vArqXLSX.Exists Then vArqXLSX.Delete()
        Using vPacote As New ExcelPackage(vArqXLSX)
            Dim vSheet As ExcelWorksheet = vPacote.Workbook.Worksheets.Add("Planilha1")
            Dim vFormato As New ExcelTextFormat
            vFormato.Delimiter = ";"c
            ' With the pt-BR culture, LoadFromText reads "1.234,56" as 1234.56 and day-first dates
            ' as dates. Other fields stay text.
            vFormato.Culture = New Globalization.CultureInfo("pt-BR")
            vFormato.Encoding = System.Text.Encoding.UTF8
            vFormato.EOL = vbLf
            ' Carriage returns are stripped so CRLF files split on the LF end-of-line set above.
            ' Trailing LFs are trimmed so no empty last row is loaded.
            Dim vTexto As String = File.ReadAllText(varArquivoCSV, System.Text.Encoding.UTF8).Replace(vbCr, "").TrimEnd(vbLf)
            ' A blank or whitespace-only file still produces an xlsx with one empty sheet.
            If vTexto.Trim <> "" Then vSheet.Cells("A1").LoadFromText(vTexto, vFormato)
            vPacote.Save()
        End Using
    End Sub

    ''' <summary>
    ''' EPPlus takes formulas without the leading "=", so "=SUM(A1:A3)" is stored as "SUM(A1:A3)".
    ''' </summary>
    Public Sub CellSetFormula(varRow As Integer, varCol As Integer, varFormula As String)
        vgExcelSheet.Cells(varRow, varCol).Formula = varFormula.TrimStart("="c)
    End Sub

    ''' <summary>Inserts a row before varRow, taking the layout of the row above it.</summary>
    Public Sub InsertRow(varRow As Integer)
        ' The third argument copies styles from row varRow - 1. Row 1 has no row above it, so it
        ' gets a plain insert.
        If varRow > 1 Then
            vgExcelSheet.InsertRow(varRow, 1, varRow - 1)
        Else
            vgExcelSheet.InsertRow(varRow, 1)
        End If
    End Sub

    Public Sub RemoveRow(varRow As Integer)
        vgExcelSheet.DeleteRow(varRow)
    End Sub

    Public Sub InsertCol(varCol As Integer)
        vgExcelSheet.InsertColumn(varCol, 1)
    End Sub

    ''' <summary>Merges a range such as "K3:L3".</summary>
    Public Sub MergeCells(varRange As String)
        vgExcelSheet.Cells(varRange).Merge = True
    End Sub


    ''' <summary>
    ''' varProperties defaults to -1, a value outside CellFormat, which means "store the string
    ''' unchanged". Whatever the format, varRow first raises the shared varUltimaRow.
    ''' </summary>
    Public Sub CellSetValue(varRow As Integer, varCol As Integer, varValue As String, Optional ByVal varProperties As cExcel.CellProperties.CellFormat = -1)

        If varUltimaRow < varRow Then
            varUltimaRow = varRow
        End If

        If varProperties = -1 Then
            vgExcelSheet.Cells(varRow, varCol).Value = varValue
            Exit Sub
        End If


        If varProperties = CellProperties.CellFormat.Text Then
            ' Setting "@" makes Excel treat the cell as text, so something like "007" keeps its
            ' zeros.
            vgExcelSheet.Cells(varRow, varCol).Style.Numberformat.Format = "@"
            vgExcelSheet.Cells(varRow, varCol).Value = varValue
        End If

        If varProperties = CellProperties.CellFormat.Numeric Then
            Try
                ' Multiplying by 1.0 converts the string to Double using the current culture.
                ' Under pt-BR, "12,5" becomes 12.5. Text that cannot convert is stored as the
                ' original string.
                vgExcelSheet.Cells(varRow, varCol).Value = 1.0 * varValue
            Catch ex As Exception
                vgExcelSheet.Cells(varRow, varCol).Value = varValue
            End Try
        End If


        If varProperties = CellProperties.CellFormat.Moeda Then
            Try
                vgExcelSheet.Cells(varRow, varCol).Value = 1.0 * varValue
                ' The currency format is reached only when the conversion succeeds. Unconvertible
                ' text is kept as plain text with no format.
                vgExcelSheet.Cells(varRow, varCol).Style.Numberformat.Format = "#,###,###.00"
            Catch ex As Exception
                vgExcelSheet.Cells(varRow, varCol).Value = varValue
            End Try
        End If

        ' Valid dates are stored as dates, but this branch sets no number format; the "dd/mm/yyyy"
        ' format comes from CellSetProperty. Invalid non-empty text is stored with an "Err-Data"
        ' prefix so it stands out. An empty string leaves the cell untouched.
        If varProperties = CellProperties.CellFormat.Data Then
            If IsDate(varValue) Then
                Try
                    vgExcelSheet.Cells(varRow, varCol).Value = CDate(varValue)
                Catch ex As Exception
                    vgExcelSheet.Cells(varRow, varCol).Value = "Err-Data: : " & varValue
                End Try
            Else
                If varValue <> "" Then
                    vgExcelSheet.Cells(varRow, varCol).Value = "Err-Data : " & varValue
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The cell's Object value is converted implicitly to String. An empty cell yields Nothing, and
    ''' so does any value whose conversion throws.
    ''' </summary>
    Public Function CellGetValue(varRow As Integer, varCol As Integer) As String

        Dim varRet As String = ""
        Try
            varRet = vgExcelSheet.Cells(varRow, varCol).Value
            Return varRet
        Catch ex As Exception

        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Each CellProperties field is applied only when it holds a value, so callers set just the
    ''' fields they want to change.
    ''' </summary>
    Public Sub CellSetProperty(varRow As Integer, varCol As Integer, varProperties As cExcel.CellProperties)

        If Not IsNothing(varProperties.Format) Then

            If varProperties.Format = CellProperties.CellFormat.Text Then
                vgExcelSheet.Cells(varRow, varCol).Style.Numberformat.Format = "@"
            End If


            If varProperties.Format = CellProperties.CellFormat.Data Then
                vgExcelSheet.Cells(varRow, varCol).Style.Numberformat.Format = "dd/mm/yyyy"
            End If


            If varProperties.Format = CellProperties.CellFormat.Numeric Then
                Try
                    ' Converts an existing value such as the text "12,5" into a number. CDbl of an
                    ' empty cell gives 0, so the IsNothing test keeps empty cells empty. Values
                    ' that do not convert are left as they are.
                    Dim varValue As Double = CDbl(vgExcelSheet.Cells(varRow, varCol).Value)
                    If Not IsNothing(vgExcelSheet.Cells(varRow, varCol).Value) Then vgExcelSheet.Cells(varRow, varCol).Value = varValue
                Catch ex As Exception

                End Try
            End If


            If varProperties.Format = CellProperties.CellFormat.Moeda Then
                Try
                    Dim varValue As Double = CDbl(vgExcelSheet.Cells(varRow, varCol).Value)
                    If Not IsNothing(vgExcelSheet.Cells(varRow, varCol).Value) Then vgExcelSheet.Cells(varRow, varCol).Value = varValue
                    ' This is skipped when the value cannot be converted, because the exception
                    ' jumps past it.
                    vgExcelSheet.Cells(varRow, varCol).Style.Numberformat.Format = "#,###,###.00"
                Catch ex As Exception
                End Try

            End If
        End If

        If Not IsNothing(varProperties.Alignment) Then

            If varProperties.Alignment = Windows.Forms.HorizontalAlignment.Left Then
                vgExcelSheet.Cells(varRow, varCol).Style.HorizontalAlignment = ExcelHorizontalAlignment.Left
            End If

            If varProperties.Alignment = Windows.Forms.HorizontalAlignment.Center Then
                vgExcelSheet.Cells(varRow, varCol).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
            End If

            If varProperties.Alignment = Windows.Forms.HorizontalAlignment.Right Then
                vgExcelSheet.Cells(varRow, varCol).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
            End If

        End If

        ' Width is applied to the whole column, not just this one cell.
        If Not IsNothing(varProperties.Width) Then
            vgExcelSheet.Column(varCol).Width = varProperties.Width
        End If


        If Not IsNothing(varProperties.FontBold) Then
            vgExcelSheet.Cells(varRow, varCol).Style.Font.Bold = varProperties.FontBold
        End If

        If Not IsNothing(varProperties.FontSize) Then
            vgExcelSheet.Cells(varRow, varCol).Style.Font.Size = varProperties.FontSize
        End If

        If Not IsNothing(varProperties.ForeColor) Then
            vgExcelSheet.Cells(varRow, varCol).Style.Font.Color.SetColor(varProperties.ForeColor)
        End If

        If Not IsNothing(varProperties.BackColor) Then
            ' EPPlus needs a fill pattern before it accepts a background colour, so Solid is set
            ' first.
            vgExcelSheet.Cells(varRow, varCol).Style.Fill.PatternType = Style.ExcelFillStyle.Solid
            vgExcelSheet.Cells(varRow, varCol).Style.Fill.BackgroundColor.SetColor(varProperties.BackColor)
        End If

    End Sub

    ''' <summary>
    ''' The same string is used two ways. Format, Alignment and Width pass it to Column(), which
    ''' needs a column number such as "3". Font and fill pass it to Cells(), which needs an address
    ''' such as "C1:C12". ColSetProperty therefore splits its properties across two calls.
    ''' </summary>
    Public Sub CellSetProperty(varRange As String, varProperties As cExcel.CellProperties)

        If Not IsNothing(varProperties.Format) Then

            If varProperties.Format = CellProperties.CellFormat.Text Then
                vgExcelSheet.Column(varRange).Style.Numberformat.Format = "@"
            End If


            If varProperties.Format = CellProperties.CellFormat.Data Then
                vgExcelSheet.Column(varRange).Style.Numberformat.Format = "dd/mm/yyyy"
            End If


            If varProperties.Format = CellProperties.CellFormat.Numeric Then
                Try
                Catch ex As Exception

                End Try
            End If


            If varProperties.Format = CellProperties.CellFormat.Moeda Then
                Try
                    vgExcelSheet.Column(varRange).Style.Numberformat.Format = "#,###,###.00"
                Catch ex As Exception
                End Try

            End If
        End If

        If Not IsNothing(varProperties.Alignment) Then

            If varProperties.Alignment = Windows.Forms.HorizontalAlignment.Left Then
                vgExcelSheet.Column(varRange).Style.HorizontalAlignment = ExcelHorizontalAlignment.Left
            End If

            If varProperties.Alignment = Windows.Forms.HorizontalAlignment.Center Then
                vgExcelSheet.Column(varRange).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
            End If

            If varProperties.Alignment = Windows.Forms.HorizontalAlignment.Right Then
                vgExcelSheet.Column(varRange).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
            End If

        End If

        If Not IsNothing(varProperties.Width) Then
            vgExcelSheet.Column(varRange).Width = varProperties.Width
        End If


        If Not IsNothing(varProperties.FontBold) Then
            vgExcelSheet.Cells(varRange).Style.Font.Bold = varProperties.FontBold
        End If

        If Not IsNothing(varProperties.FontSize) Then
            vgExcelSheet.Cells(varRange).Style.Font.Size = varProperties.FontSize
        End If

        If Not IsNothing(varProperties.ForeColor) Then
            vgExcelSheet.Cells(varRange).Style.Font.Color.SetColor(varProperties.ForeColor)
        End If

        If Not IsNothing(varProperties.BackColor) Then
            vgExcelSheet.Cells(varRange).Style.Fill.PatternType = Style.ExcelFillStyle.Solid
            vgExcelSheet.Cells(varRange).Style.Fill.BackgroundColor.SetColor(varProperties.BackColor)
        End If


    End Sub

    ''' <summary>
    ''' Chr(varCol + 64) turns column 3 into "C". With a last row of 12, the range is "C1:C12".
    ''' Format, alignment and width go to the whole column by number. Font and colours go only to
    ''' the rows from 1 to the last row.
    ''' </summary>
    Public Sub ColSetProperty(varCol As Integer, varProperties As cExcel.CellProperties)

        Dim rowOld As Integer = GetLastRow(varCol)
        Dim varRange As String = Chr(varCol + 64) & "1:" & Chr(varCol + 64) & rowOld.ToString
        Dim varColProps As New cExcel.CellProperties
        varColProps.Format = varProperties.Format
        varColProps.Alignment = varProperties.Alignment
        varColProps.Width = varProperties.Width
        CellSetProperty(varCol.ToString, varColProps)
        Dim varRangeProps As New cExcel.CellProperties
        varRangeProps.FontBold = varProperties.FontBold
        varRangeProps.FontSize = varProperties.FontSize
        varRangeProps.ForeColor = varProperties.ForeColor
        varRangeProps.BackColor = varProperties.BackColor
        CellSetProperty(varRange, varRangeProps)

    End Sub

    ''' <summary>
    ''' With no return type, this returns Object. A non-zero cache is returned for any varCol. After
    ''' CellSetValue calls, that is the highest row written. varReset forces a fresh scan.
    ''' </summary>
    Public Function GetLastRow(varCol As Integer, Optional ByVal varReset As Boolean = False, Optional varRowIni As Integer = 1)

        If varReset Then
            varUltimaRow = 0
        End If

        If varUltimaRow <> 0 Then
            Return varUltimaRow
        End If

        For i As Integer = varRowIni To 999999

            Try

                ' An empty cell's Value is Nothing, so ToString throws. The scan therefore stops
                ' at the first empty row and returns it: with A1 to A5 filled, it returns and
                ' caches 6. If no empty row turns up by row 999999, it returns 0.
                Dim varDado As String = (vgExcelSheet.Cells(i, varCol).Value).ToString
            Catch ex As Exception

                varUltimaRow = i
                Return i
            End Try

        Next i

        Return 0


    End Function

    ''' <summary>
    ''' Row varRowIni holds the headers. Data starts at varRowIni + 1 and the first visible column
    ''' lands at varColIni + 1. Hidden columns are skipped without leaving gaps.
    ''' </summary>
    Public Sub DataGridView2Excel(vGridview As DataGridView, varRowIni As Integer, varColIni As Integer,
                                  Optional ByRef varLabel As Label = Nothing)

        For i As Integer = 0 To vGridview.Rows.Count - 1

            If Not IsNothing(varLabel) Then
                ' Counts down the rows still to write, so the label reaches 1 on the last row.
                varLabel.Text = "Gerando planilha... " & (vGridview.Rows.Count - i).ToString
            End If

            System.Threading.Thread.Yield()

            Dim rowXls As Integer = varRowIni + 1
            Dim colXls As Integer = varColIni

            For k As Integer = 0 To vGridview.Columns.Count - 1

                If vGridview.Columns(k).Visible = False Then
                    Continue For
                End If

                colXls = colXls + 1
                ' FormattedValue is the text the grid displays, so the conversions in CellSetValue
                ' parse the grid's displayed format.
                Dim varDado As String = vGridview.Rows(i).Cells(k).FormattedValue
                Dim varForData As String = vGridview.Columns(k).DefaultCellStyle.Format

                ' Only "d" and "N2" columns are converted here. Every other column, including
                ' "N0", is written as text.
                If varForData = "d" Then
                    CellSetValue(i + rowXls, colXls, varDado, cExcel.CellProperties.CellFormat.Data)
                ElseIf varForData = "N2" Then
                    CellSetValue(i + rowXls, colXls, varDado, cExcel.CellProperties.CellFormat.Moeda)
                Else
                    CellSetValue(i + rowXls, colXls, varDado)
                End If

            Next k
        Next i

        ' Styling runs after the data is written, so GetLastRow inside ColSetProperty returns the
        ' cached last data row rather than scanning.
        Dim colXls2 As Integer = varColIni

        For k As Integer = 0 To vGridview.Columns.Count - 1

            If vGridview.Columns(k).Visible = False Then
                Continue For
            End If

            Dim varProperties As New cExcel.CellProperties
            ' Grid pixel width divided by 6 gives the Excel width: a 120-pixel column becomes 20.
            varProperties.Width = vGridview.Columns(k).Width / 6

            ' Only MiddleCenter and MiddleRight are mapped. Other alignments leave Alignment
            ' empty, so the column keeps its default.
            If vGridview.Columns(k).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                varProperties.Alignment = System.Windows.Forms.HorizontalAlignment.Center
            End If

            If vGridview.Columns(k).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then
                varProperties.Alignment = System.Windows.Forms.HorizontalAlignment.Right
            End If

            Dim varAl As String = vGridview.Columns(k).DefaultCellStyle.Format
            Dim varName As String = vGridview.Columns(k).Name

            If varAl = "d" Then
                varProperties.Format = CellProperties.CellFormat.Data
            End If

            If varAl = "N0" Then
                varProperties.Format = CellProperties.CellFormat.Numeric
            End If

            If varAl = "N2" Then
                varProperties.Format = CellProperties.CellFormat.Moeda
            End If

            colXls2 = colXls2 + 1
            ColSetProperty(colXls2, varProperties)
            CellSetValue(varRowIni, colXls2, vGridview.Columns(k).HeaderText)

            varProperties = New cExcel.CellProperties
            varProperties.FontBold = True
            varProperties.BackColor = Color.FromArgb(189, 215, 238)
            CellSetProperty(varRowIni, colXls2, varProperties)

            varProperties.BackColor = Color.FromArgb(128, 128, 128)
            ' The same bold properties are reused with a grey fill. The row below the last data
            ' row gets them: with varRowIni 1 and 10 grid rows, the header is row 1, data fills
            ' rows 2 to 11, and row 12 is grey.
            CellSetProperty(varRowIni + vGridview.Rows.Count + 1, colXls2, varProperties)


        Next k

    End Sub

    ''' <summary>
    ''' Every field is Nullable. A field left as Nothing tells CellSetProperty not to touch that
    ''' property.
    ''' </summary>
    Public Class CellProperties

        Enum CellFormat
            Text
            Numeric
            Moeda
            Data
        End Enum

        Public Format As Nullable(Of CellFormat)
        Public FontBold As Nullable(Of Boolean)
        Public FontSize As Nullable(Of Double)
        ''' <summary>
        ''' Uses the Windows Forms alignment, which CellSetProperty maps to the EPPlus alignment.
        ''' </summary>
        Public Alignment As Nullable(Of HorizontalAlignment)
        Public Width As Nullable(Of Double)
        Public BackColor As Nullable(Of Color)
        Public ForeColor As Nullable(Of Color)


    End Class


End Class
