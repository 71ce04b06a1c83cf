<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Public, so code outside the form can set or clear it. A Boolean field starts as False until
    ''' something assigns it.
    ''' </summary>
    Public fb_DataHasChanged As Boolean

    Public fs_LastTableName As String
    ''' <summary>
    ''' This name differs from fb_LastoptGetValue only by prefix and type (String here, Boolean
    ''' below). Check which one a change is meant to touch.
    ''' </summary>
    Public fs_LastoptGetValue As String
    'Maintain company file name'
    Private fs_CompanyFileName As String
    'Maintain the Last Selected node in the treeview'
    Private fs_LastSelectedNode As String
    ''' <summary>
    ''' Integer is 32-bit in VB.NET and starts at 0, so 0 cannot tell "never set" apart from a real
    ''' value of 0.
    ''' </summary>
    Private fl_LastSelectedNodeFC As Integer
    'Maintain Current QB Host Version'
    Private m_intQBHostVer As Integer
    ''' <summary>
    ''' The values skip 11 between the 2002 and 2003 constants. A host version cannot be worked out
    ''' from the release year by a fixed offset, so compare against these constants directly.
    ''' </summary>
    Private Const QBVER2002 As Integer = 10
    Private Const QBVER2003 As Integer = 12
    Private Const QBVER2004 As Integer = 13
    ''' <summary>
    ''' Holds Nothing until it is assigned, so any member access before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private objQB As AOQBClient2015.CAOQBBridge

    'Declare an object variable for error processing


    'Maintain SectionName information'
    Private fs_SectionName As String
    ''' <summary>
    ''' Short holds -32768 to 32767. Assigning a larger index, such as from a list with more than
    ''' 32767 entries, raises an overflow error.
    ''' </summary>
    Private fi_ListIndex As Short
    ''' <summary>
    ''' Boolean counterpart of fs_LastoptGetValue. The two are separate fields and do not update
    ''' each other.
    ''' </summary>
    Private fb_LastoptGetValue As Boolean

    ''' <summary>
    ''' A Dim at class level is Private in VB, the same as the Private declarations around it. The
    ''' value is Nothing, not an empty string, until assigned.
    ''' </summary>
    Dim fs_CurrentItem As String
    ''' <summary>
    ''' These captions are compared and displayed as exact text. VIEW_UNMATCHED keeps its hyphen, so
    ''' any string built elsewhere to match it must use the same spelling.
    ''' </summary>
    Private Const VIEW_MATCHED As String = "Show Matched"
    Private Const VIEW_UNMATCHED As String = "Show Un-Matched"
    ''' <summary>
    ''' MATCH and UNMATCH form an opposite pair, as VIEW_MATCHED and VIEW_UNMATCHED do. Renaming one
    ''' side alone breaks any toggle between the two texts.
    ''' </summary>
    Private Const UNMATCH As String = "Unmatch Selected"
    Private Const MATCH As String = "Match Selected"
    ''' <summary>
    ''' Declared As String despite the fb_ prefix, so an unset value is Nothing rather than False,
    ''' and string comparisons apply, not Boolean tests. Like fs_CurrentItem, a class-level Dim
    ''' makes this Private.
    ''' </summary>
    Dim fb_DefaultIncomeAccount4Inv As String
    Dim fb_DefaultExpenseAccount4Inv As String
End Class
