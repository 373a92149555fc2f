Imports System.Runtime.InteropServices
Imports DynamicsShared

''' <summary>Rules of VBUtils_class that need no host.</summary>
Public Class RuleTests

    ''' <summary>
    ''' Numbers and numeric text are formatted, "2" becoming "2.0"; an empty format returns text
    ''' unchanged, Nothing stays Nothing, and non-numeric text with a format throws
    ''' ArgumentException.
    ''' </summary>
    <Fact>
    Public Sub FormatAsStringFormatsNumbersAndNumericTextAndRefusesOtherText()
        Assert.Equal("3.14", VBUtils_class.FormatAsString(3.14159, "F2"))
        Assert.Equal("2.0", VBUtils_class.FormatAsString("2", "#0.0######"))
        Assert.Equal("abc", VBUtils_class.FormatAsString("abc", ""))
        Assert.Null(VBUtils_class.FormatAsString(Nothing, "F2"))
        Assert.Throws(Of ArgumentException)(Function() VBUtils_class.FormatAsString("abc", "F2"))
    End Sub

    <Fact>
    Public Sub FormatDoubleFallsBackToZeroForNothingAndText()
        Dim utils As New VBUtils_class
        Assert.Equal("12.35", utils.FormatDouble(12.3456, "0.00"))
        ' Nothing and non-numeric text both give zero with three decimals, "0.000", although the
        ' format asks for two.
        Assert.Equal("0.000", utils.FormatDouble(Nothing, "0.00"))
        Assert.Equal("0.000", utils.FormatDouble("abc", "0.00"))
    End Sub

    <Fact>
    Public Sub TryComOperReportsSuccessToleratesItsCodeAndRethrowsOthers()
        ' An operation that does not throw gives True.
        Assert.True(VBUtils_class.TryComOper(Sub()
                                             End Sub, 16389))
        Dim failWith = Function(code As Integer) New VBUtils_class.ComOper(Sub() Throw New COMException("failed", code))
        ' A COMException carrying the code passed in gives False; with no code passed, code 5 also
        ' gives False, but against a different code it is rethrown with its ErrorCode intact.
        Assert.False(VBUtils_class.TryComOper(failWith(16389), 16389))
        Assert.False(VBUtils_class.TryComOper(failWith(5)))
        Dim thrown = Assert.Throws(Of COMException)(Sub() VBUtils_class.TryComOper(failWith(5), 16389))
        Assert.Equal(5, thrown.ErrorCode)
    End Sub

End Class
