' Holds the form's working state, builds its designer controls on construction, and releases the
' designer's component container before the base form disposes itself.
Imports System.ComponentModel
Imports System.IO.Ports
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Drawing.Printing
Imports Microsoft.Win32

Partial Public Class fPrg_WELVANOR
    Inherits System.Windows.Forms.Form

#Region "----------------------------------------------- variables --------------------------------------------------"

    'Requerido por el Diseñador de Windows Forms
    Private StartConnectionAddress As String = ""
    Private LoadingData As Boolean = False

    ''' <summary>
    ''' Both start at -1, which lies outside any valid row or column index.
    ''' </summary>
    Private EditCellRow As Integer = -1, EditCellColumn As Integer = -1
    Private nodeTrw1 As New TreeNode, nodeTrw2 As New TreeNode
    Private SomethingToSave As Boolean = False

    Private aColors As New List(Of tColor)

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The check skips the container when it was never created, and skips it during
            ' finalization, when disposing is False.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
