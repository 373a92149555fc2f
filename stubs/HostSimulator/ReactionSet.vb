' Stand-in for the host simulator that the dialogs run in: one reaction set (power law, LHHW or
' user kinetics) holding its scalar and indexed variables.

''' <summary>One reaction set. Indexed variables are created on first use for any index and kept.</summary>
Public Class ReactionSet
    Friend Const PowerLawType As String = "PowerLaw", LhhwType As String = "LHHW", UserType As String = "UserReaction"
    Private Shared ReadOnly Phases As String() = {"L", "L1", "L2", "V"}
    Private Shared ReadOnly Bases As String() = {"Molarity", "Molality", "Mole fraction", "Mass fraction", "Partial pressure"}
    Private Shared ReadOnly UserCounts As String() = {"NInt", "NRel", "INTWRK", "RELWRK", "NBInt", "NBRel", "INTWORK", "RELWORK", "USERV"}

    Private ReadOnly _prefix As String
    Private ReadOnly _scalars As New Dictionary(Of String, Variable)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly _indexed As New Dictionary(Of String, Variable)(StringComparer.Ordinal)

    ''' <param name="prefix">pow, LHW or usr, used in variable names.</param>
    Friend Sub New(prefix As String, typeName As String, prid As Integer)
        _prefix = prefix & "(" & prid & ")"
        Me.TypeName = typeName
        AddScalar(Variable.Count(_prefix & ".NR", 1))
        If typeName = LhhwType Then AddScalar(Variable.Count(_prefix & ".NTerm", 1))
        If typeName = UserType Then
            AddScalar(Variable.Text(_prefix & ".RXID", ""))
            For Each countName In UserCounts
                AddScalar(Variable.Count(_prefix & "." & countName, 0))
            Next
        End If
    End Sub

    Private Sub AddScalar(v As Variable)
        _scalars.Add(v.name.Substring(_prefix.Length + 1), v)
    End Sub

    ''' <summary>PowerLaw, LHHW or UserReaction.</summary>
    Public ReadOnly Property TypeName As String

    ''' <summary>The scalar variable of that name (the same object as the property).</summary>
    Public Function Resolve(name As String) As Variable
        Dim v As Variable = Nothing
        If name IsNot Nothing AndAlso _scalars.TryGetValue(name.Trim(), v) Then Return v
        Throw New ArgumentException(String.Format("{0} has no variable '{1}'", _prefix, name))
    End Function

    ' ---- scalars ----
    Public ReadOnly Property NR As Variable
        Get
            Return Resolve("NR")
        End Get
    End Property
    Public ReadOnly Property NTerm As Variable
        Get
            Return Resolve("NTerm")
        End Get
    End Property
    Public ReadOnly Property RXID As Variable
        Get
            Return Resolve("RXID")
        End Get
    End Property
    Public ReadOnly Property NInt As Variable
        Get
            Return Resolve("NInt")
        End Get
    End Property
    Public ReadOnly Property NRel As Variable
        Get
            Return Resolve("NRel")
        End Get
    End Property
    Public ReadOnly Property INTWRK As Variable
        Get
            Return Resolve("INTWRK")
        End Get
    End Property
    Public ReadOnly Property RELWRK As Variable
        Get
            Return Resolve("RELWRK")
        End Get
    End Property
    Public ReadOnly Property NBInt As Variable
        Get
            Return Resolve("NBInt")
        End Get
    End Property
    Public ReadOnly Property NBRel As Variable
        Get
            Return Resolve("NBRel")
        End Get
    End Property
    Public ReadOnly Property INTWORK As Variable
        Get
            Return Resolve("INTWORK")
        End Get
    End Property
    Public ReadOnly Property RELWORK As Variable
        Get
            Return Resolve("RELWORK")
        End Get
    End Property
    Public ReadOnly Property USERV As Variable
        Get
            Return Resolve("USERV")
        End Get
    End Property

    ' ---- indexed variables common to every kinetics type ----
    Public Function coef(comp As Object, r As Object) As Variable
        Return Num("coef", C(comp), N(r))
    End Function
    Public Function exponent(comp As Object, r As Object) As Variable
        Return Num("exponent", C(comp), N(r))
    End Function
    Public Function rphase(r As Object) As Variable
        Return Txt("rphase", Phases, N(r))
    End Function
    Public Function cbasis(r As Object) As Variable
        Return Txt("cbasis", Bases, N(r))
    End Function
    Public Function pre_exp(r As Object) As Variable
        Return Num("pre_exp", N(r))
    End Function
    Public Function Temp_exp(r As Object) As Variable
        Return Num("Temp_exp", N(r))
    End Function
    Public Function Act_energy(r As Object) As Variable
        Return Make("Act_energy", Function(fullName) Variable.Number(fullName, 0, Variable.MolarEnergy), N(r))
    End Function
    Public Function [To](r As Object) As Variable
        Return Make("To", Function(fullName) Variable.Number(fullName, 298.15, Variable.Temperature), N(r))
    End Function
    Public Function Qhr(r As Object) As Variable
        Return Make("Qhr", Function(fullName) Variable.Number(fullName, 0, Variable.MolarEnergy), N(r))
    End Function
    Public Function UserHOR(r As Object) As Variable
        Return Txt("UserHOR", {"No", "Yes"}, N(r))
    End Function
    Public Function ToTerm(r As Object) As Variable
        Return Txt("ToTerm", {"No", "Yes"}, N(r))
    End Function

    ' ---- LHHW only ----
    Public Function kdr1(r As Object, j As Object) As Variable
        Return Num(Only(LhhwType, "kdr1"), N(r), N(j))
    End Function
    Public Function kdr2(r As Object, j As Object) As Variable
        Return Num(Only(LhhwType, "kdr2"), N(r), N(j))
    End Function
    Public Function dr_exp1(comp As Object, r As Object) As Variable
        Return Num(Only(LhhwType, "dr_exp1"), C(comp), N(r))
    End Function
    Public Function dr_exp2(comp As Object, r As Object) As Variable
        Return Num(Only(LhhwType, "dr_exp2"), C(comp), N(r))
    End Function
    Public Function ads_pow(r As Object) As Variable
        Return Num(Only(LhhwType, "ads_pow"), N(r))
    End Function
    Public Function kad(r As Object, term As Object, j As Object) As Variable
        Return Num(Only(LhhwType, "kad"), N(r), N(term), N(j))
    End Function
    Public Function ads_exp(comp As Object, r As Object, term As Object) As Variable
        Return Num(Only(LhhwType, "ads_exp"), C(comp), N(r), N(term))
    End Function

    ' ---- user kinetics only ----
    Public Function drint(i As Object) As Variable
        Return Num(Only(UserType, "drint"), N(i))
    End Function
    Public Function drreal(i As Object) As Variable
        Return Num(Only(UserType, "drreal"), N(i))
    End Function
    Public Function dblkint(i As Object) As Variable
        Return Num(Only(UserType, "dblkint"), N(i))
    End Function
    Public Function dblkreal(i As Object) As Variable
        Return Num(Only(UserType, "dblkreal"), N(i))
    End Function

    ' ---- helpers ----

    Private Function Only(kind As String, member As String) As String
        If TypeName <> kind Then Throw New MissingMemberException(String.Format("{0} ({1}) has no member '{2}'", _prefix, TypeName, member))
        Return member
    End Function

    Private Function Num(member As String, ParamArray index As String()) As Variable
        Return Make(member, Function(fullName) Variable.Number(fullName, 0), index)
    End Function

    Private Function Txt(member As String, valid As String(), ParamArray index As String()) As Variable
        Return Make(member, Function(fullName) Variable.Text(fullName, valid(0), valid), index)
    End Function

    ''' <summary>Gets the variable member(index...) or creates it with create(full name).</summary>
    Private Function Make(member As String, create As Func(Of String, Variable), ParamArray index As String()) As Variable
        Dim full = _prefix & "." & member & "(" & String.Join(",", index) & ")"
        Dim v As Variable = Nothing
        If Not _indexed.TryGetValue(full, v) Then
            v = create(full)
            _indexed.Add(full, v)
        End If
        Return v
    End Function

    ''' <summary>A component index: its name, shown quoted.</summary>
    Private Shared Function C(comp As Object) As String
        Dim s = CStr(comp)
        If String.IsNullOrEmpty(s) Then Throw New ArgumentException("A component name is required")
        Return """" & s & """"
    End Function

    ''' <summary>A numeric index (Short, Integer, Double or numeric String) as a whole number.</summary>
    Private Shared Function N(x As Object) As String
        Return ToIndex(x).ToString(CultureInfo.InvariantCulture)
    End Function

    Friend Shared Function ToIndex(x As Object) As Integer
        If x Is Nothing OrElse TypeOf x Is Boolean OrElse Not IsNumeric(x) Then
            Throw New ArgumentException(String.Format("'{0}' is not a numeric index", x))
        End If
        Return CInt(CDbl(x))
    End Function
End Class
