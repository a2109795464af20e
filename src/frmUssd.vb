' Declares the form's constructor and disposal of designer components, plus form-level arrays and
' a flag shared across the class.
Imports System.ComponentModel
Imports MySql.Data.MySqlClient
Imports System

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Visual Basic bounds are upper indexes, so this holds 11 entries, 0 through 10.
    ''' </summary>
    Dim countedX(10) As Boolean
    Dim StoredSa3ed_Nums(7, 50) As String
    Dim PortsArray(7) As String
    Dim NumbersArray(7) As String
    Dim FreezAddGift As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is still disposed if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
