' Declares the main MDI form's shared settings, its per-form helper objects, and its construction
' and disposal. Shared fields have one copy for the whole application: product identifiers,
' connection values, lookup tables and display format strings. Instance fields are created anew
' with each form, right after the base constructor runs.
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.io
Imports RalleTro.MDIHelper

Partial Public Class mdiBusinessSuite2
    Inherits System.Windows.Forms.Form

#Region " Declaration "

    Public Shared VERSION_NO As String = "2.0.2"
    Public Shared PRODUCT_VERSION As Integer = 202
    Public Shared BIT As Integer = 32
    Public Shared PRODUCT_ID As Integer = 9
    Public Shared SA_PASSWORD As String = "<SA_PASSWORD>"

    Public Shared DOMAIN As String = "http://app.example"
    Public Shared NET_DOMAIN As String = "http://portal.example"
    Public Shared USER_ID As String = "BS2LoginUser"
    Public Shared PASSWORD As String = "<PASSWORD>"
    ''' <summary>
    ''' These hashtables are created once for the type and shared by every form instance; their keys
    ''' and values are untyped Objects.
    ''' </summary>
    Public Shared PARAMETER_HASHTABLE As New Hashtable
    Public Shared CONFIG_HASHTABLE As New Hashtable
    Public Shared FORM_OPEN_ARRAYLIST As New ArrayList
    Public Shared LICENSE As String = ""
    Public Shared COMMA As String = ""
    Public Shared FONT_REPORT As String = ""
    ''' <summary>
    ''' Standard .NET numeric format: "n" plus a digit groups thousands and fixes the decimals, so
    ''' "n2" shows 1234.5 as 1,234.50 under an English culture.
    ''' </summary>
    Public Shared FORMAT_QUANTITY As String = "n0"
    Public Shared FORMAT_MATERIAL_QUANTITY As String = "n0"
    Public Shared FORMAT_PRODUCT_QUANTITY As String = "n0"
    Public Shared FORMAT_CURRENCY As String = "n2"
    Public Shared FORMAT_SMALLER_UNIT As String = "n0"
    Public Shared FORMAT_UNIT_COST As String = "n2"
    Public Shared FORMAT_UNIT_PRICE As String = "n2"
    ''' <summary>
    ''' "p1" multiplies by 100 and keeps one decimal, so 0.125 displays as 12.5%.
    ''' </summary>
    Public Shared FORMAT_PERCENT As String = "p1"
    Public Shared FORMAT_EXCHANGE_RATE As String = "n6"
    Public Shared FORMAT_DATE As String = "MMM d, yy"
    Public Shared FORMAT_ADDRESS As Integer = 0

    ''' <summary>
    ''' Field initializers run after MyBase.New and before InitializeComponent.
    ''' </summary>
    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass

    Dim htAccessMenu As New Hashtable
    Dim htBSVersion As New Hashtable
    Dim htBSTip As New Hashtable
    Dim htModule As New Hashtable

#End Region

#Region " Constructor, Dispose "

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Designer components are released only on an explicit Dispose, never from finalization.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region " Control, Method Declaration "

#End Region

End Class
