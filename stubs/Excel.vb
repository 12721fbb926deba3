' Stand-in for Excel, which Telescopio reaches through CreateObject("Excel.Application"): only the
' members that it calls. SaveAs writes the cells that were given as a real .xlsx workbook through
' the MiniExcel package.
Imports MiniExcelLibs
Imports MiniExcelLibs.Attributes

Namespace Excel

    <Runtime.InteropServices.ProgId("Excel.Application")>
    Public Class Application
        ''' <summary>
        ''' An Excel started through automation is hidden until Visible is set to True; this stub
        ''' starts with True.
        ''' </summary>
        Public Property Visible As Boolean = True
        Public Property DisplayAlerts As Boolean = True
        Public ReadOnly Property Workbooks As Workbooks

        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub

        ''' <summary>
        ''' Quit does nothing in this stub, while Excel's Quit ends the Excel instance.
        ''' </summary>
        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly _Application As Application

        Friend Sub New(ByVal objApplication As Application)
            _Application = objApplication
        End Sub

        Public Function Add() As Workbook
            Return New Workbook(_Application)
        End Function
    End Class

    ''' <summary>A new workbook, with one worksheet.</summary>
    Public Class Workbook
        Private ReadOnly _Application As Application
        Private ReadOnly _Worksheet As Worksheet

        Friend Sub New(ByVal objApplication As Application)
            _Application = objApplication
            _Worksheet = New Worksheet(objApplication)
        End Sub

        Public Function Worksheets(ByVal intIndex As Integer) As Worksheet
            If intIndex <> 1 Then Throw New ArgumentOutOfRangeException(NameOf(intIndex))
            Return _Worksheet
        End Function

        ''' <summary>One row a worksheet row, one column a column letter; a file is replaced only without alerts.</summary>
        Public Sub SaveAs(ByVal strFilename As String)
            Dim arrDigits As Char() = "0123456789".ToCharArray
            Dim lstColumns As List(Of String) = _Worksheet.Cells.Keys.Select(Function(a) a.TrimEnd(arrDigits)).Distinct.OrderBy(Function(c) c.Length).ThenBy(Function(c) c).ToList()
            Dim intRows As Integer = _Worksheet.Cells.Keys.Select(Function(a) CInt(a.Substring(a.IndexOfAny(arrDigits)))).DefaultIfEmpty(0).Max()

            Dim lstRows As New List(Of Dictionary(Of String, Object))
            For intRow As Integer = 1 To intRows
                Dim dicRow As New Dictionary(Of String, Object)
                For Each strColumn As String In lstColumns
                    dicRow(strColumn) = _Worksheet.Range(strColumn & intRow).Value
                Next
                lstRows.Add(dicRow)
            Next

            Dim objConfiguration As New OpenXml.OpenXmlConfiguration With {
                .FreezeRowCount = 0,
                .DynamicColumns = _Worksheet.ColumnWidths.Select(Function(w) New DynamicExcelColumn(w.Key) With {.Width = w.Value}).ToArray()}
            ' With DisplayAlerts on, Excel asks before replacing an existing file. This stub never
            ' asks, and with alerts on it does not replace the file.
            MiniExcel.SaveAs(strFilename, lstRows, printHeader:=False, configuration:=objConfiguration, overwriteFile:=Not _Application.DisplayAlerts)
        End Sub
    End Class

    Public Class Worksheet
        Public ReadOnly Property Application As Application
        Friend ReadOnly Cells As New Dictionary(Of String, Object)
        Friend ReadOnly ColumnWidths As New Dictionary(Of String, Double)

        Friend Sub New(ByVal objApplication As Application)
            Application = objApplication
        End Sub

        Public Function Range(ByVal strAddress As String) As Range
            Return New Range(Me, strAddress.ToUpperInvariant)
        End Function

        Public Function Columns(ByVal strColumn As String) As Range
            Return New Range(Me, strColumn.ToUpperInvariant)
        End Function
    End Class

    ''' <summary>A cell ("A1") or a column ("A").</summary>
    Public Class Range
        Private ReadOnly _Worksheet As Worksheet
        Private ReadOnly _Address As String

        Friend Sub New(ByVal objWorksheet As Worksheet, ByVal strAddress As String)
            _Worksheet = objWorksheet
            _Address = strAddress
        End Sub

        Public Property Value As Object
            Get
                Dim objValue As Object = Nothing
                _Worksheet.Cells.TryGetValue(_Address, objValue)
                Return objValue
            End Get
            Set(ByVal objValue As Object)
                _Worksheet.Cells(_Address) = objValue
            End Set
        End Property

        Public WriteOnly Property ColumnWidth As Double
            Set(ByVal dblWidth As Double)
                _Worksheet.ColumnWidths(_Address) = dblWidth
            End Set
        End Property
    End Class

End Namespace
