' Stand-in for the host simulator that the dialogs run in: one host variable (number or text),
' with limits, unit conversion and a console line for every value the dialogs write.

''' <summary>A host variable. Numeric variables hold a Double kept in the current unit; text
''' variables hold a String.</summary>
Public Class Variable
    ' Each unit maps linearly to the current unit (the first listed): current = x * scale + offset.
    Friend Shared ReadOnly Temperature As New Dictionary(Of String, Double())(StringComparer.OrdinalIgnoreCase) From {
        {"K", {1.0, 0.0}}, {"C", {1.0, 273.15}}, {"F", {5.0 / 9.0, 273.15 - 32.0 * 5.0 / 9.0}}}
    Friend Shared ReadOnly MolarEnergy As New Dictionary(Of String, Double())(StringComparer.OrdinalIgnoreCase) From {
        {"kJ/kmol", {1.0, 0.0}}, {"J/kmol", {0.001, 0.0}}, {"cal/mol", {4.184, 0.0}}, {"kcal/mol", {4184.0, 0.0}}}

    Private ReadOnly _isText As Boolean
    Private ReadOnly _units As Dictionary(Of String, Double()) ' Nothing: no units
    Private ReadOnly _validValues As List(Of String)
    Private _number, _lower, _upper As Double
    Private _text As String

    Private Sub New(name As String, isText As Boolean, units As Dictionary(Of String, Double()), lower As Double, upper As Double, validValues As IEnumerable(Of String))
        Me.name = name
        _isText = isText
        _units = units
        _lower = lower
        _upper = upper
        _validValues = New List(Of String)(If(validValues, Enumerable.Empty(Of String)()))
    End Sub

    ''' <summary>A number with limits -1E+20 .. 1E+20 (0 K .. 1E+20 for a temperature).</summary>
    Friend Shared Function Number(name As String, initial As Double, Optional units As Dictionary(Of String, Double()) = Nothing) As Variable
        Return New Variable(name, False, units, If(units Is Temperature, 0.0, -1.0E+20), 1.0E+20, Nothing) With {._number = initial}
    End Function

    ''' <summary>A count: lower limit 0, no upper limit.</summary>
    Friend Shared Function Count(name As String, initial As Double) As Variable
        Return New Variable(name, False, Nothing, 0.0, Double.PositiveInfinity, Nothing) With {._number = initial}
    End Function

    ''' <summary>A text value, optionally with a list of valid values.</summary>
    Friend Shared Function Text(name As String, initial As String, Optional validValues As IEnumerable(Of String) = Nothing) As Variable
        Return New Variable(name, True, Nothing, 0.0, 0.0, validValues) With {._text = initial}
    End Function

    ''' <summary>The variable's full name, e.g. pow(1).coef("A",1).</summary>
    Public ReadOnly Property name As String

    ''' <summary>The current unit name; "" for a variable without units. The argument is ignored.</summary>
    Public ReadOnly Property Units(Optional what As String = Nothing) As String
        Get
            Return If(_units Is Nothing, "", _units.Keys.First())
        End Get
    End Property

    ''' <summary>With "units": the units this variable knows. Without: the valid text values.</summary>
    Public Function ValidValues(Optional what As String = Nothing) As List(Of String)
        If what IsNot Nothing AndAlso what.Equals("units", StringComparison.OrdinalIgnoreCase) Then
            Return New List(Of String)(If(_units?.Keys, Enumerable.Empty(Of String)()))
        End If
        Return New List(Of String)(_validValues)
    End Function

    ''' <summary>The value, read or written in the given units (none given means current units).
    ''' A number outside [Lower, Upper] or a non-numeric value for a number is refused.</summary>
    Public Property value(Optional units As String = Nothing) As Object
        Get
            If _isText Then Return If(CheckTextUnits(units), _text)
            Return FromCurrent(_number, units)
        End Get
        Set(newValue As Object)
            If _isText Then
                _text = If(CheckTextUnits(units), If(newValue Is Nothing, "", CStr(newValue)))
                Report("", _text)
                Return
            End If
            If newValue Is Nothing OrElse TypeOf newValue Is Boolean OrElse Not IsNumeric(newValue) Then
                Throw New ArgumentException(String.Format("{0}: '{1}' is not a number", name, newValue))
            End If
            Dim x = ToCurrent(CDbl(newValue), units)
            If x < _lower OrElse x > _upper Then
                Throw New ArgumentException(String.Format("{0}: {1} {2} is outside the limits {3} .. {4}",
                    name, Fmt(x), Me.Units, Fmt(_lower), Fmt(_upper)))
            End If
            _number = x
            Report("", Fmt(x))
        End Set
    End Property

    ''' <summary>Lower limit in the given units. Setting it never checks the current value.</summary>
    Public Property Lower(Optional units As String = Nothing) As Double
        Get
            Return FromCurrent(Limit(_lower), units)
        End Get
        Set(newLimit As Double)
            _lower = ToCurrent(Limit(newLimit), units)
            Report(".Lower", Fmt(_lower))
        End Set
    End Property

    ''' <summary>Upper limit in the given units. Setting it never checks the current value.</summary>
    Public Property Upper(Optional units As String = Nothing) As Double
        Get
            Return FromCurrent(Limit(_upper), units)
        End Get
        Set(newLimit As Double)
            _upper = ToCurrent(Limit(newLimit), units)
            Report(".Upper", Fmt(_upper))
        End Set
    End Property

    ' ---- helpers ----

    ''' <summary>True when the units argument asks for no conversion.</summary>
    Private Function MeansCurrent(units As String) As Boolean
        Dim u = If(units, "").Trim()
        Return u = "" OrElse u.Equals("Current Units", StringComparison.OrdinalIgnoreCase) OrElse
            u.Equals("CurrentUnits", StringComparison.OrdinalIgnoreCase) OrElse
            (_units IsNot Nothing AndAlso u.Equals(Me.Units, StringComparison.OrdinalIgnoreCase))
    End Function

    Private Function Factors(units As String) As Double()
        Dim f As Double() = Nothing
        If _units Is Nothing OrElse Not _units.TryGetValue(units.Trim(), f) Then
            Throw New ArgumentException(String.Format("{0}: unknown unit '{1}'", name, units))
        End If
        Return f
    End Function

    Private Function ToCurrent(x As Double, units As String) As Double
        If MeansCurrent(units) Then Return x
        Dim f = Factors(units)
        Return x * f(0) + f(1)
    End Function

    Private Function FromCurrent(x As Double, units As String) As Double
        If MeansCurrent(units) Then Return x
        Dim f = Factors(units)
        Return (x - f(1)) / f(0)
    End Function

    ''' <summary>A text value has no units: returns Nothing, or raises for a real unit name.</summary>
    Private Function CheckTextUnits(units As String) As String
        If MeansCurrent(units) Then Return Nothing
        Throw New ArgumentException(String.Format("{0}: a text value has no unit '{1}'", name, units))
    End Function

    Private Function Limit(x As Double) As Double
        If _isText Then Throw New InvalidOperationException(name & " is a text value and has no limits")
        Return x
    End Function

    Private Sub Report(suffix As String, shown As String)
        Console.Out.WriteLine(name & suffix & " = " & shown)
    End Sub

    Friend Shared Function Fmt(x As Double) As String
        Return x.ToString("G15", CultureInfo.InvariantCulture)
    End Function
End Class
