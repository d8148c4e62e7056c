'Stands in for Crystal Reports' report engine (CrystalDecisions.CrystalReports.Engine): a report
'holds named text objects, field objects and sections, and the table given to SetDataSource. It
'renders nothing; CrystalReportViewer shows what it holds.
Imports System.Runtime.InteropServices

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Private ReadOnly Definition As New ReportDefinition
        Private Table As DataTable

        ''' <summary>A typed report names, in its Sub New, the objects and sections its layout holds.</summary>
        Protected Sub Holds(ParamArray parts() As Object)
            For Each part In parts
                If TypeOf part Is Section Then
                    Definition.Sections.Add(DirectCast(part, Section))
                Else
                    Definition.ReportObjects.Add(DirectCast(part, ReportObject))
                End If
            Next
        End Sub

        Public ReadOnly Property ReportDefinition As ReportDefinition
            Get
                Return Definition
            End Get
        End Property

        Public Sub SetDataSource(dataTable As DataTable)
            Table = dataTable
        End Sub

        ''' <summary>The table given to SetDataSource (Nothing before): the rows the viewer shows.</summary>
        Public ReadOnly Property DataSource As DataTable
            Get
                Return Table
            End Get
        End Property
    End Class

    ''' <summary>The base of the typed report classes that the Crystal designer generates.</summary>
    Public Class ReportClass
        Inherits ReportDocument
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property ReportObjects As New ReportObjects
        Public ReadOnly Property Sections As New Sections
    End Class

    ''' <summary>
    ''' Named parts of a report. Names compare without regard to case, as in Crystal; a name the
    ''' report does not hold fails as Crystal does, with "Invalid index.".
    ''' </summary>
    Public Class NamedItems(Of T As ReportPart)
        Implements IEnumerable(Of T)
        Private ReadOnly Items As New List(Of T)

        Friend Sub Add(item As T)
            Items.Add(item)
        End Sub

        Default Public ReadOnly Property Item(name As String) As T
            Get
                For Each i In Items
                    If String.Equals(i.Name, name, StringComparison.OrdinalIgnoreCase) Then Return i
                Next
                Throw New COMException("Invalid index. (Exception from HRESULT: 0x8002000B (DISP_E_BADINDEX))", &H8002000B)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return Items.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class ReportObjects
        Inherits NamedItems(Of ReportObject)
    End Class

    Public Class Sections
        Inherits NamedItems(Of Section)
    End Class

    Public MustInherit Class ReportPart
        Public ReadOnly Property Name As String

        Protected Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    ''' <summary>A placed object of the layout; positions are in twips, as in Crystal.</summary>
    Public MustInherit Class ReportObject
        Inherits ReportPart
        Public Property Left As Integer
        Public Property Top As Integer

        Protected Sub New(name As String)
            MyBase.New(name)
        End Sub
    End Class

    Public Class TextObject
        Inherits ReportObject
        Public Property Text As String = ""

        Public Sub New(name As String)
            MyBase.New(name)
        End Sub
    End Class

    ''' <summary>An object showing a column of the data table.</summary>
    Public Class FieldObject
        Inherits ReportObject

        Public Sub New(name As String)
            MyBase.New(name)
        End Sub
    End Class

    Public Class Section
        Inherits ReportPart
        Public Property Height As Integer

        Public Sub New(name As String)
            MyBase.New(name)
        End Sub
    End Class
End Namespace
