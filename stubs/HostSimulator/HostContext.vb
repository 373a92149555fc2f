' Stand-in for the host simulator that the dialogs run in: the context handed to a dialog as
' ControlContext, with its component list, reaction sets, simulation, help and flowsheet.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

''' <summary>The context a dialog gets as ControlContext.</summary>
Public Class HostContext
    Private ReadOnly _sets As New Dictionary(Of String, ReactionSet)(StringComparer.Ordinal)
    ''' <summary>"KineticsEst" means a single reaction set; any other name is a reactor.</summary>
    Public ReadOnly Property TypeName As String
    ''' <summary>Number of power-law, LHHW and user reaction ID sets.</summary>
    Public ReadOnly Property nprid As Variable
    Public ReadOnly Property nlrid As Variable
    Public ReadOnly Property nurid As Variable
    ''' <summary>Whether reactions are specified ("Yes" or "No").</summary>
    Public ReadOnly Property reacspec As Variable
    Public ReadOnly Property componentlist As ComponentList
    ''' <summary>The simulation document; it holds the Flowsheet.</summary>
    Public ReadOnly Property activedocument As Simulation

    ''' <param name="typeName">"KineticsEst" for a single reaction set; any other name is a reactor.</param>
    ''' <param name="components">Component names, in order.</param>
    ''' <param name="idSets">Number of reaction ID sets of each kind (nprid, nlrid, nurid).</param>
    ''' <param name="blocks">Block names on the flowsheet.</param>
    ''' <param name="streams">Stream names on the flowsheet.</param>
    Public Sub New(typeName As String, components As IEnumerable(Of String), Optional idSets As Integer = 1,
                   Optional blocks As IEnumerable(Of String) = Nothing, Optional streams As IEnumerable(Of String) = Nothing)
        If typeName Is Nothing Then Throw New ArgumentNullException(NameOf(typeName))
        If components Is Nothing Then Throw New ArgumentNullException(NameOf(components))
        If idSets < 1 Then Throw New ArgumentOutOfRangeException(NameOf(idSets), "At least one reaction ID set is needed")
        Me.TypeName = typeName
        componentlist = New ComponentList(components)
        activedocument = New Simulation(New Flowsheet(blocks, streams))
        nprid = Variable.Count("nprid", idSets)
        nlrid = Variable.Count("nlrid", idSets)
        nurid = Variable.Count("nurid", idSets)
        reacspec = Variable.Text("reacspec", "Yes", {"Yes", "No"})
    End Sub

    Public ReadOnly Property Application As HostApplication
        Get
            Return New HostApplication(activedocument)
        End Get
    End Property

    ''' <summary>Power-law reaction set number prid (the second argument is ignored).</summary>
    Public Function pow(prid As Object, Optional x As Object = 1) As ReactionSet
        Return GetSet("pow", ReactionSet.PowerLawType, nprid, prid)
    End Function
    ''' <summary>LHHW reaction set number prid (the second argument is ignored).</summary>
    Public Function LHW(prid As Object, Optional x As Object = 1) As ReactionSet
        Return GetSet("LHW", ReactionSet.LhhwType, nlrid, prid)
    End Function
    ''' <summary>User-kinetics reaction set number prid (the second argument is ignored).</summary>
    Public Function usr(prid As Object, Optional x As Object = 1) As ReactionSet
        Return GetSet("usr", ReactionSet.UserType, nurid, prid)
    End Function

    ''' <summary>Set prid must lie in 1 .. count; each set is created once and kept.</summary>
    Private Function GetSet(prefix As String, typeName As String, count As Variable, prid As Object) As ReactionSet
        Dim n = ReactionSet.ToIndex(prid)
        Dim last = CInt(Int(CDbl(count.value)))
        If n < 1 OrElse n > last Then
            Throw New ArgumentOutOfRangeException(NameOf(prid), String.Format("{0}: reaction ID set {1} is not in 1 .. {2}", prefix, n, last))
        End If
        Dim key = prefix & "(" & n & ")"
        Dim s As ReactionSet = Nothing
        If Not _sets.TryGetValue(key, s) Then
            s = New ReactionSet(prefix, typeName, n)
            _sets.Add(key, s)
        End If
        Return s
    End Function
End Class

''' <summary>The component list; components is the collection of names.</summary>
Public Class ComponentList
    Friend Sub New(names As IEnumerable(Of String))
        components = New ComponentCollection(names)
    End Sub
    Public ReadOnly Property components As ComponentCollection
End Class

''' <summary>Component names: Count, Item(i) from 1, and For Each over the names.</summary>
Public Class ComponentCollection
    Implements IEnumerable(Of String)
    Private ReadOnly _names As List(Of String)
    Friend Sub New(names As IEnumerable(Of String))
        _names = New List(Of String)(names)
        If _names.Any(Function(s) String.IsNullOrEmpty(s)) Then Throw New ArgumentException("Component names must not be empty")
        If _names.Distinct(StringComparer.OrdinalIgnoreCase).Count() <> _names.Count Then Throw New ArgumentException("Component names must be unique")
    End Sub
    Public ReadOnly Property Count As Integer
        Get
            Return _names.Count
        End Get
    End Property
    Default Public ReadOnly Property Item(index As Integer) As String
        Get
            If index < 1 OrElse index > _names.Count Then
                Throw New ArgumentOutOfRangeException(NameOf(index), String.Format("Component {0} is not in 1 .. {1}", index, _names.Count))
            End If
            Return _names(index - 1)
        End Get
    End Property
    Public Function GetEnumerator() As IEnumerator(Of String) Implements IEnumerable(Of String).GetEnumerator
        Return _names.GetEnumerator()
    End Function
    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function
End Class

''' <summary>The host application; gives the simulation.</summary>
Public Class HostApplication
    Friend Sub New(simulation As Simulation)
        Me.Simulation = simulation
    End Sub
    Public ReadOnly Property Simulation As Simulation
End Class

''' <summary>The simulation (also the active document): flowsheet and help.</summary>
Public Class Simulation
    Friend Sub New(flowsheet As Flowsheet)
        Me.Flowsheet = flowsheet
    End Sub
    Public ReadOnly Property Flowsheet As Flowsheet
    ''' <summary>Prints "ShowContextHelp file id".</summary>
    Public Sub ShowContextHelp(file As String, id As Integer)
        Console.Out.WriteLine("ShowContextHelp " & file & " " & id.ToString(CultureInfo.InvariantCulture))
    End Sub
    ''' <summary>Prints "ShowHelpIndex file".</summary>
    Public Sub ShowHelpIndex(file As String)
        Console.Out.WriteLine("ShowHelpIndex " & file)
    End Sub
End Class

''' <summary>A block or stream on the flowsheet.</summary>
Public Class FlowsheetObject
    Friend Sub New(name As String)
        Me.name = name
    End Sub
    Public ReadOnly Property name As String
End Class

''' <summary>The flowsheet's blocks and streams. Unknown names raise COMException 16389.</summary>
Public Class Flowsheet
    Friend Const NotFound As Integer = 16389
    Private Shared ReadOnly PathPattern As New Regex("^\s*(Blocks|Streams)\s*\(\s*""([^""]*)""\s*\)\s*$", RegexOptions.IgnoreCase)
    Private ReadOnly _blocks As New Dictionary(Of String, FlowsheetObject)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly _streams As New Dictionary(Of String, FlowsheetObject)(StringComparer.OrdinalIgnoreCase)

    Friend Sub New(blocks As IEnumerable(Of String), streams As IEnumerable(Of String))
        For Each b In If(blocks, Enumerable.Empty(Of String)())
            _blocks(b) = New FlowsheetObject(b)
        Next
        For Each s In If(streams, Enumerable.Empty(Of String)())
            _streams(s) = New FlowsheetObject(s)
        Next
    End Sub

    Public Function Blocks(name As String) As FlowsheetObject
        Return Find(_blocks, name, "block")
    End Function
    Public Function Streams(name As String) As FlowsheetObject
        Return Find(_streams, name, "stream")
    End Function

    ''' <summary>Accepts Blocks("B1"), Streams("S1") or a plain block or stream name.</summary>
    Public Function Resolve(path As String) As FlowsheetObject
        Dim m = PathPattern.Match(If(path, ""))
        If m.Success Then
            Return If(m.Groups(1).Value.Equals("Blocks", StringComparison.OrdinalIgnoreCase),
                      Blocks(m.Groups(2).Value), Streams(m.Groups(2).Value))
        End If
        Dim o As FlowsheetObject = Nothing
        Dim key = If(path, "").Trim()
        If _blocks.TryGetValue(key, o) OrElse _streams.TryGetValue(key, o) Then Return o
        Throw New COMException(String.Format("Cannot resolve path '{0}'", path), NotFound)
    End Function

    Private Shared Function Find(table As Dictionary(Of String, FlowsheetObject), name As String, what As String) As FlowsheetObject
        Dim o As FlowsheetObject = Nothing
        If name IsNot Nothing AndAlso table.TryGetValue(name, o) Then Return o
        Throw New COMException(String.Format("There is no {0} named '{1}'", what, name), NotFound)
    End Function
End Class
