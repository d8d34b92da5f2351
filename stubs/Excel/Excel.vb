' STAND-IN for the Excel program and its interop assembly, not the real one. Only the members
' that Cybeno calls are here. Cells live in memory; SaveAs writes them to the named file as
' tab-separated text, one line a row, and Workbooks.Open reads that format back.
Imports System.Collections.Generic
Imports System.IO

Namespace Microsoft.Office.Core
    ''' <summary>Only here because the code imports this namespace.</summary>
    Public Enum MsoTriState
        msoFalse = 0
        msoTrue = -1
    End Enum
End Namespace

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' Quit does nothing in this stub, whereas Excel's Application.Quit ends the Excel
        ''' instance.
        ''' </summary>
        Public Sub Quit()
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Public Function Add(Optional ByVal Template As Object = Nothing) As Workbook
            Return New Workbook
        End Function

        Public Function Open(ByVal Filename As String) As Workbook
            Dim book As New Workbook
            Dim sheet As Worksheet = book.Sheets(1)
            Dim row As Integer = 0
            For Each line As String In File.ReadAllLines(Filename)
                row += 1
                Dim cells As String() = line.Split(ControlChars.Tab)
                For col As Integer = 1 To cells.Length
                    If cells(col - 1) <> "" Then sheet.Cells(row, col) = cells(col - 1)
                Next
            Next
            Return book
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Sheets As New Sheets

        ''' <summary>
        ''' Close does nothing here, whereas Excel's Workbook.Close closes the workbook.
        ''' </summary>
        Public Sub Close()
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly _sheet As New Worksheet

        ''' <summary>
        ''' Every Index gives the one worksheet of this stub, whereas Excel's Sheets returns the
        ''' sheet at that index and fails on an index it does not have.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Object
            Get
                Return _sheet
            End Get
        End Property
    End Class

    Public Class Worksheet
        Friend ReadOnly Values As New Dictionary(Of String, Object)

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 0, 0)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Me, 0, 0)
            End Get
        End Property

        ''' <summary>Any FileFormat, such as xlExcel8, gives the same tab-separated text.</summary>
        Public Sub SaveAs(ByVal Filename As String, Optional ByVal FileFormat As Object = Nothing)
            Dim rows As Integer = 0
            Dim cols As Integer = 0
            For Each key As String In Values.Keys
                Dim rc As String() = key.Split(","c)
                rows = Math.Max(rows, CInt(rc(0)))
                cols = Math.Max(cols, CInt(rc(1)))
            Next
            Using w As New StreamWriter(Filename)
                For r As Integer = 1 To rows
                    Dim line As New List(Of String)
                    For c As Integer = 1 To cols
                        Dim v As Object = Nothing
                        Values.TryGetValue(r & "," & c, v)
                        line.Add(If(v Is Nothing, "", v.ToString()))
                    Next
                    w.WriteLine(String.Join(ControlChars.Tab, line))
                Next
            End Using
        End Sub
    End Class

    Public Enum XlFileFormat
        xlExcel8 = 56
    End Enum

    ''' <summary>All the cells (row 0) or one cell of a sheet; Cells(r, c) = value sets a cell.</summary>
    Public Class Range
        Private ReadOnly _sheet As Worksheet
        Private ReadOnly _row As Integer
        Private ReadOnly _col As Integer

        Friend Sub New(ByVal sheet As Worksheet, ByVal row As Integer, ByVal col As Integer)
            _sheet = sheet
            _row = row
            _col = col
        End Sub

        Default Public Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = Nothing) As Object
            Get
                Return New Range(_sheet, CInt(RowIndex), If(ColumnIndex Is Nothing, 0, CInt(ColumnIndex)))
            End Get
            Set(ByVal value As Object)
                _sheet.Values(CInt(RowIndex) & "," & CInt(ColumnIndex)) = value
            End Set
        End Property

        Public Property Value As Object
            Get
                Dim v As Object = Nothing
                _sheet.Values.TryGetValue(_row & "," & _col, v)
                Return v
            End Get
            Set(ByVal v As Object)
                _sheet.Values(_row & "," & _col) = v
            End Set
        End Property

        Public Property NumberFormat As Object
        Public ReadOnly Property Font As New Font

        ''' <summary>
        ''' AutoFit changes nothing here, whereas Excel sizes the range's columns to their contents.
        ''' </summary>
        Public Sub AutoFit()
        End Sub
    End Class

    Public Class Font
        Public Property Bold As Object
    End Class

End Namespace
