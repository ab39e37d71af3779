' Holds the shared state of a Windows Forms form: a temp path, flags, counters, stopwatches, a
' tooltip and a set of untyped Hashtables. All of it is created with default values when the form
' instance is constructed. The constructor then builds the designer controls, and Dispose releases
' the designer's component container before handing off to the base form.
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.IO
Imports System.Diagnostics
Imports Microsoft.Win32.SafeHandles
Imports Microsoft.VisualBasic
Imports System
Imports System.Management

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Public temp As String = System.IO.Path.GetTempPath()
    ''' <summary>
    ''' Integer counter starting at zero; being Public, any code holding the form can change it.
    ''' </summary>
    Public timemeasure As Integer = 0
    '=============================================
    ' Languages hash table
    '=============================================
    Public ht_langdes As New System.Collections.Hashtable

    ''' <summary>
    ''' Each Hashtable accepts keys and values of any type, and looking up a missing key yields
    ''' Nothing rather than raising an error.
    ''' </summary>
    Public ht_App As New System.Collections.Hashtable
    ''' <summary>
    ''' Every flag starts False, so code reading it before anything sets it sees the False case.
    ''' </summary>
    Public ismounted As Boolean = False
    Public iscommit As Boolean = False
    Public isapply As Boolean = False
    Public iscopy As Boolean = False
    Public dot_net As Boolean = False
    Public image_is_64 As Boolean = False
    Public pid As Integer = 0

    '=============================================
    ' Advanced Hash Tables
    '=============================================
    Public ht_TakeOwn As New System.Collections.Hashtable
    Public ht_BlackViper As New System.Collections.Hashtable

    '=============================================
    ' Normal Operations hash tables and variables
    '=============================================

    Public iso_filename As String = ""
    Public ht_KeyBoard As New System.Collections.Hashtable
    Public ht_TimeZone As New System.Collections.Hashtable
    Public ht_UserLocale As New System.Collections.Hashtable
    Public ht_RegServices As New System.Collections.Hashtable
    Public ht_Features As New System.Collections.Hashtable
    Public ht_components As New System.Collections.Hashtable
    ' *** Explorer
    Public ht_Explorer_View As New System.Collections.Hashtable
    Public ht_Explorer_VE As New System.Collections.Hashtable
    Public ht_InternetExplorer As New System.Collections.Hashtable
    Public ht_System As New System.Collections.Hashtable
    Public ht_Desktop As New System.Collections.Hashtable
    Public ht_MediaCenter As New System.Collections.Hashtable
    Public ht_TakeOwnReg As New System.Collections.Hashtable
    Public ht_MediaSounds As New System.Collections.Hashtable
    Public ht_PartitionDetails As New System.Collections.Hashtable

    ''' <summary>
    ''' Progress value starts at zero and is read as a plain Integer with no range enforced here.
    ''' </summary>
    Public setProgressValue As Integer = 0
    Public _IsCompleted As Boolean = False
    Public Boot_Image As Integer = 0

    ''' <summary>
    ''' A new Stopwatch is not running and reports zero until Start is called on it.
    ''' </summary>
    Dim sw_ProgressBar As New Stopwatch
    Dim increment As Integer = 1

    Dim output As String = ""

    Dim txt_more_tooltip As New System.Windows.Forms.ToolTip
    Dim treeaction As Boolean = False
    ''' <summary>
    ''' Kept as the String "0", not a number, so arithmetic on it needs a conversion first.
    ''' </summary>
    Dim chek_num As String = "0"
    Dim isGadgets As Boolean = False

    Dim msg As String = ""

    ''' <summary>
    ''' InitializeComponent must run first, because the designer controls do not exist until it
    ''' does.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base form is disposed even if releasing the components throws.
        Try
            ' When disposing is False, managed objects are left alone and only the base cleanup
            ' runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '=============================================
    ' A Label for Stopwatches
    '=============================================
    Dim temp_sw As New Stopwatch
End Class
