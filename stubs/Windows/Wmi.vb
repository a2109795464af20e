' Stands in for Windows Management Instrumentation (System.Management), which Mono does not
' give: only the PnP entity query the form makes. The entities are the lines of the text file
' named by the environment variable WMI_PNP_ENTITIES, one display name a line, e.g.
' "ZTE NMEA Device (/tmp/modems/COM1)"; there are none when it is unset.
Imports System.Collections
Imports System.Collections.Generic
Imports System.IO

Namespace System.Management
    Public Class ManagementObjectSearcher
        Public Sub New(ByVal scope As String, ByVal queryString As String)
        End Sub

        ' Nothing native is held here, so there is nothing to release.
        Public Sub Dispose()
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim found As New ManagementObjectCollection
            Dim path As String = Environment.GetEnvironmentVariable("WMI_PNP_ENTITIES")
            If path <> "" Then
                For Each line As String In File.ReadAllLines(path)
                    If line.Trim <> "" Then found.Objects.Add(New ManagementObject(line.Trim))
                Next
            End If
            Return found
        End Function
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable
        Friend ReadOnly Objects As New List(Of ManagementObject)

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Objects.GetEnumerator()
        End Function

        Public Sub Dispose()
        End Sub
    End Class

    Public Class ManagementObject
        Public ReadOnly Properties As PropertyDataCollection

        Friend Sub New(ByVal name As String)
            Properties = New PropertyDataCollection(name)
        End Sub
    End Class

    Public Class PropertyDataCollection
        Private ReadOnly name As String

        Friend Sub New(ByVal name As String)
            Me.name = name
        End Sub

        ' An entity here has its display name alone; property names compare without case.
        Default Public ReadOnly Property Item(ByVal propertyName As String) As PropertyData
            Get
                If String.Compare(propertyName, "Name", True) <> 0 Then Throw New ArgumentException("Not found: " & propertyName)
                Return New PropertyData(name)
            End Get
        End Property
    End Class

    Public Class PropertyData
        Public ReadOnly Value As Object

        Friend Sub New(ByVal value As Object)
            Me.Value = value
        End Sub
    End Class
End Namespace
