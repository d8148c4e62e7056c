Imports System.Data.SqlClient

Partial Public Class A000_FormBase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this control; assigning another instance moves those
    ''' handlers to it.
    ''' </summary>
    Public WithEvents TabControl1 As System.Windows.Forms.TabControl

    Private WithEvents FBindingSource As BindingSource
    ''' <summary>
    ''' Two separate adapters, each WithEvents, so their own adapter events can be handled.
    ''' </summary>
    Private WithEvents FMainDa As SqlDataAdapter
    Private WithEvents FDetilAd As SqlDataAdapter

End Class
