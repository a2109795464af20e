' Stands in for Excel's automation object (CreateObject("EXCEL.APPLICATION")), which needs COM
' and Excel: only the members the form's exports call late-bound. A workbook is one sheet of
' cells; Workbooks.Open reads a template as tab-separated text and SaveAs writes the cells the
' same way, a row a line.
Imports System.Collections.Generic
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Excel
    <ProgId("EXCEL.APPLICATION")>
    Public Class Application
        Public DisplayAlerts As Boolean = True
        Public ReadOnly Workbooks As New Workbooks

        ' No process stands behind this object, so there is nothing to end.
        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        Public Function Open(ByVal fileName As String) As Workbook
            Dim book As New Workbook
            Dim lines() As String = File.ReadAllLines(fileName)
            For r As Integer = 0 To lines.Length - 1
                Dim cells() As String = lines(r).Split(vbTab)
                For c As Integer = 0 To cells.Length - 1
                    If cells(c) <> "" Then book.Sheet.Cell(r + 1, c + 1).Value = cells(c)
                Next
            Next
            Return book
        End Function
    End Class

    Public Class Workbook
        Friend ReadOnly Sheet As New Worksheet

        Public Function Worksheets(ByVal index As Object) As Worksheet
            Return Sheet
        End Function

        Public Sub SaveAs(ByVal fileName As String)
            File.WriteAllText(fileName, Sheet.AsText())
        End Sub

        Public Sub Close(Optional ByVal saveChanges As Object = Nothing)
        End Sub
    End Class

    Public Class Worksheet
        Private ReadOnly cells As New Dictionary(Of Integer, Dictionary(Of Integer, Range))

        ' A cell by its A1 address, e.g. "B12".
        Public Function Range(ByVal address As String) As Range
            Dim col As Integer = 0
            Dim k As Integer = 0
            Do While Char.IsLetter(address(k))
                col = col * 26 + Asc(Char.ToUpper(address(k))) - 64
                k += 1
            Loop
            Return Cell(CInt(address.Substring(k)), col)
        End Function

        Friend Function Cell(ByVal row As Integer, ByVal col As Integer) As Range
            If Not cells.ContainsKey(row) Then cells(row) = New Dictionary(Of Integer, Range)
            If Not cells(row).ContainsKey(col) Then cells(row)(col) = New Range
            Return cells(row)(col)
        End Function

        Friend Function AsText() As String
            Dim text As New Text.StringBuilder
            Dim rows As Integer = 0
            For Each r As Integer In cells.Keys
                rows = Math.Max(rows, r)
            Next
            For r As Integer = 1 To rows
                Dim line As New List(Of String)
                If cells.ContainsKey(r) Then
                    For Each c As Integer In cells(r).Keys
                        Do While line.Count < c
                            line.Add("")
                        Loop
                        line(c - 1) = CStr(cells(r)(c).Value)
                    Next
                End If
                text.Append(String.Join(vbTab, line) & vbCrLf)
            Next
            Return text.ToString
        End Function
    End Class

    Public Class Range
        Public Value As Object
    End Class
End Namespace
