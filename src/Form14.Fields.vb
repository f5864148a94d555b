' Declares the form's image lists and integer state fields, and a Dispose override that frees the
' components container before the base form cleanup.
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Security.Permissions
Partial Public Class Form14
    Inherits System.Windows.Forms.Form

    #Region "Объявление переменных"
    Public ImgListDC As New ImageList
    Public ImgListDCB As New ImageList
    ''' <summary>
    ''' A VB upper bound of 10 gives 11 slots, indexes 0 through 10.
    ''' </summary>
    Dim ListLVDefStyle14(10) As Integer
    Dim LoadCopleteV As Integer = 0
    Dim PrevSelItem As Integer = 0
    Dim PrevSelItem1 As Integer = 0
    Dim PrevSelItem2 As Integer = 0
    Dim IsSlideCng As Integer = 0
    ''' <summary>
    ''' Upper bound 7 gives eight slots, 0 through 7.
    ''' </summary>
    Dim PageSetIsLoad(7) As Integer
    Dim LngBD(1) As String

    Dim ImgCountS As Integer = 0
    Dim ImgCountS1 As Integer = 0
    #End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so base disposal still runs if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
End Class
