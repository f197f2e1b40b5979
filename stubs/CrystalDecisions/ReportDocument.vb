' Stand-in for Crystal Reports' CrystalDecisions.CrystalReports.Engine (ReportDocument and its
' Database, Tables, Table and Subreports), with only the members ProjectBill calls. Crystal Reports
' is a renderer and is not rebuilt: a layout file is only checked to exist, and the document keeps
' the parameters and logon info it is given so that CrystalReportViewer can show them as text.
Imports System.Collections.ObjectModel
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    ''' <summary>
    ''' A report layout loaded from a file. A loaded layout has one table and no subreports.
    ''' </summary>
    Public Class ReportDocument
        Private _fileName As String = ""
        Private _database As New Database(New List(Of Table))
        Private _subreports As New Subreports(New List(Of ReportDocument))
        Private ReadOnly _values As New List(Of KeyValuePair(Of String, Object))

        ''' <summary>
        ''' Opens the layout at path; a missing file throws, as Crystal does. Loading again replaces
        ''' the earlier layout, its parameter values and its logon info.
        ''' </summary>
        Public Sub Load(ByVal filename As String)
            Dim path As String = filename
            If System.IO.Path.DirectorySeparatorChar <> "\"c Then path = path.Replace("\"c, "/"c)
            If Not System.IO.File.Exists(path) Then
                Throw New System.IO.FileNotFoundException("Load report failed.", filename)
            End If
            _fileName = path
            _values.Clear()
            _database = New Database(New List(Of Table) From {New Table()})
            _subreports = New Subreports(New List(Of ReportDocument))
        End Sub

        Public Sub Load(ByVal filename As String, ByVal openMethod As OpenReportMethod)
            Load(filename)
        End Sub

        ''' <summary>
        ''' Reads the data again; as in Crystal, the parameter values given so far are discarded.
        ''' </summary>
        Public Sub Refresh()
            _values.Clear()
        End Sub

        ''' <summary>
        ''' Sets a parameter's value; a name given again replaces the earlier value.
        ''' </summary>
        Public Sub SetParameterValue(ByVal name As String, ByVal val As Object)
            _values.RemoveAll(Function(p) String.Equals(p.Key, name, StringComparison.OrdinalIgnoreCase))
            _values.Add(New KeyValuePair(Of String, Object)(name, val))
        End Sub

        Public ReadOnly Property Database As Database
            Get
                Return _database
            End Get
        End Property

        Public ReadOnly Property Subreports As Subreports
            Get
                Return _subreports
            End Get
        End Property

        ''' <summary>The loaded layout's path, "" before Load (read by the viewer).</summary>
        Friend ReadOnly Property LayoutPath As String
            Get
                Return _fileName
            End Get
        End Property

        ''' <summary>The values given by SetParameterValue, in order (read by the viewer).</summary>
        Friend ReadOnly Property ParameterValues As List(Of KeyValuePair(Of String, Object))
            Get
                Return _values
            End Get
        End Property
    End Class

    Public Class Database
        Private ReadOnly _tables As Tables

        Friend Sub New(ByVal list As IList(Of Table))
            _tables = New Tables(list)
        End Sub

        Public ReadOnly Property Tables As Tables
            Get
                Return _tables
            End Get
        End Property
    End Class

    Public Class Tables
        Inherits ReadOnlyCollection(Of Table)

        Friend Sub New(ByVal list As IList(Of Table))
            MyBase.New(list)
        End Sub
    End Class

    ''' <summary>
    ''' A table of the layout. LogOnInfo hands out a copy; only ApplyLogOnInfo changes the table.
    ''' </summary>
    Public Class Table
        Private _logOn As New TableLogOnInfo()

        Public ReadOnly Property LogOnInfo As TableLogOnInfo
            Get
                Return _logOn.Copy()
            End Get
        End Property

        Public Sub ApplyLogOnInfo(ByVal logonInfo As TableLogOnInfo)
            _logOn = logonInfo.Copy()
        End Sub
    End Class

    Public Class Subreports
        Inherits ReadOnlyCollection(Of ReportDocument)

        Friend Sub New(ByVal list As IList(Of ReportDocument))
            MyBase.New(list)
        End Sub
    End Class

End Namespace
