' Stand-in for Microsoft Excel, a host program that is not on this machine and is not rebuilt here:
' it has only the members that Form1's OpenExcelFile calls, reads the workbook's cells with
' ExcelDataReader, asks for a range with Interaction.InputBox, and writes to standard output, a
' line each, what Excel would show on screen.
Imports System.Runtime.InteropServices
Imports ExcelDataReader

Namespace Microsoft.Office.Interop.Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As New Workbooks
        Public Property ActiveCell As Range
        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property
        Public Sub [Goto](Reference As Range)
            ActiveCell = Reference
        End Sub
        ''' <summary>
        ''' Asks for a range address on the active cell's sheet, such as A1:A3 or A1:B2, and returns
        ''' its values with bounds 1 to rows and 1 to columns; an empty answer (cancel) returns False.
        ''' </summary>
        Public Function InputBox(Prompt As String, Optional Title As String = "", Optional Type As Integer = 0) As Object
            Dim address As String = Interaction.InputBox(Prompt, Title)
            If String.IsNullOrEmpty(address) Then Return False
            Return ActiveCell.Worksheet.Range(address).Value
        End Function
        Public Sub Quit()
            Console.WriteLine("Excel: quit")
        End Sub
    End Class

    Public Class Workbooks
        Public Function Open(Filename As String) As Workbook
            Console.WriteLine("Excel: open " & Filename)
            Return New Workbook(Filename)
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly Name As String
        Private ReadOnly Sheets As New List(Of Worksheet)
        Friend Sub New(fileName As String)
            Name = IO.Path.GetFileName(fileName)
            Using stream = IO.File.OpenRead(fileName), reader = ExcelReaderFactory.CreateReader(stream)
                Do
                    Dim rows As New List(Of Object())
                    While reader.Read()
                        Dim row(reader.FieldCount - 1) As Object
                        For column = 0 To row.Length - 1
                            row(column) = reader.GetValue(column)
                        Next
                        rows.Add(row)
                    End While
                    Sheets.Add(New Worksheet With {.Rows = rows})
                Loop While reader.NextResult()
            End Using
        End Sub
        Public ReadOnly Property Worksheets(index As Integer) As Worksheet
            Get
                Return Sheets(index - 1)
            End Get
        End Property
        Public Sub Activate()
        End Sub
        Public Sub Close(Optional SaveChanges As Boolean = False)
            Console.WriteLine("Excel: close " & Name)
        End Sub
    End Class

    Public Class Worksheet
        Friend Rows As List(Of Object())
        ''' <summary>A cell or a block of cells by its A1-style address, such as "B2" or "A1:B3".</summary>
        Public ReadOnly Property Range(address As String) As Range
            Get
                Dim corners = address.Replace("$", "").ToUpper().Split(":"c)
                Dim first = Cell(corners(0)), last = Cell(corners(corners.Length - 1))
                Return New Range With {.Worksheet = Me, .Top = first.Y, .Left = first.X,
                                       .Bottom = last.Y, .Right = last.X}
            End Get
        End Property
        ''' <summary>Column and row, counted from 1, of an address such as "AB12".</summary>
        Private Shared Function Cell(address As String) As (X As Integer, Y As Integer)
            Dim column As Integer, i As Integer
            While Char.IsLetter(address(i))
                column = column * 26 + AscW(address(i)) - AscW("A"c) + 1
                i += 1
            End While
            Return (column, CInt(address.Substring(i)))
        End Function
    End Class

    Public Class Range
        Friend Worksheet As Worksheet
        Friend Top, Left, Bottom, Right As Integer
        Public Sub [Select]()
        End Sub
        ''' <summary>The cells' values, with bounds 1 to rows and 1 to columns, as Excel gives them.</summary>
        Friend ReadOnly Property Value As Object(,)
            Get
                Dim values = CType(Array.CreateInstance(GetType(Object), New Integer() {Bottom - Top + 1, Right - Left + 1},
                                                        New Integer() {1, 1}), Object(,))
                For r = Top To Bottom
                    For c = Left To Right
                        If r <= Worksheet.Rows.Count AndAlso c <= Worksheet.Rows(r - 1).Length Then
                            values(r - Top + 1, c - Left + 1) = Worksheet.Rows(r - 1)(c - 1)
                        End If
                    Next
                Next
                Return values
            End Get
        End Property
    End Class

End Namespace
