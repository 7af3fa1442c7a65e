''' <summary>Marks a test for the runner.</summary>
<AttributeUsage(AttributeTargets.Method)> Public Class FactAttribute
    Inherits Attribute
End Class

''' <summary>The few checks that the tests use; each throws when it does not hold.</summary>
Public Module Assert
    ''' <summary>
    ''' A non-string sequence as Expected makes both sides be joined with "|" before comparing, so
    ''' {"a","c"} matches a query yielding a and c. Actual must then be a sequence too.
    ''' </summary>
    Public Sub Equal(ByVal Expected As Object, ByVal Actual As Object)
        If TypeOf Expected Is Collections.IEnumerable AndAlso Not TypeOf Expected Is String Then
            Expected = String.Join("|", CType(Expected, Collections.IEnumerable).Cast(Of Object)())
            Actual = String.Join("|", CType(Actual, Collections.IEnumerable).Cast(Of Object)())
        End If
        ' Object.Equals compares boxed values by type and value, so Integer 1 does not equal Long
        ' 1 or the string "1".
        If Not Object.Equals(Expected, Actual) Then Throw New Exception("Expected: «" & CStr(Expected) & "» Actual: «" & CStr(Actual) & "»")
    End Sub

    Public Sub [True](ByVal Condition As Boolean)
        If Not Condition Then Throw New Exception("Expected True")
    End Sub

    Public Sub [False](ByVal Condition As Boolean)
        If Condition Then Throw New Exception("Expected False")
    End Sub

    Public Sub Contains(ByVal Expected As String, ByVal Actual As String)
        ' A Nothing Actual fails with a message instead of a NullReferenceException.
        If Actual Is Nothing OrElse Not Actual.Contains(Expected) Then Throw New Exception("«" & Expected & "» not in «" & Actual & "»")
    End Sub

    Public Sub Contains(ByVal Expected As String, ByVal Actual As Collections.Generic.IEnumerable(Of String))
        If Not Actual.Contains(Expected) Then Throw New Exception("«" & Expected & "» not among «" & String.Join("|", Actual) & "»")
    End Sub

    Public Sub StartsWith(ByVal Expected As String, ByVal Actual As String)
        If Actual Is Nothing OrElse Not Actual.StartsWith(Expected) Then Throw New Exception("«" & Actual & "» does not start with «" & Expected & "»")
    End Sub

    ''' <summary>
    ''' Passes only when Action throws T or a type derived from it. Any other exception propagates
    ''' unchanged, and no exception at all fails.
    ''' </summary>
    Public Sub ThrowsAny(Of T As Exception)(ByVal Action As Action)
        Try
            Action()
        Catch ex As T
            Return
        End Try
        Throw New Exception("Expected " & GetType(T).Name)
    End Sub
End Module
