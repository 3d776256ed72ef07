''' <summary>
''' Calculation and text helpers. Add, Subtract and Multiply accept each value only from 0 to 1000
''' inclusive; MergeString fills every {0} in a text with another text.
''' </summary>
Public Class BrokenClass

    Private Const MinimumValue As Integer = 0
    Private Const MaximumValue As Integer = 1000
    Private Const Placeholder As String = "{0}"

    ''' <summary>Returns the sum of the two values.</summary>
    Public Shared Function Add(ByVal firstValue As Integer, ByVal secondValue As Integer) As Integer
        CheckRange(firstValue, NameOf(firstValue))
        CheckRange(secondValue, NameOf(secondValue))
        Return firstValue + secondValue
    End Function

    ''' <summary>Returns the first value minus the second; the result may be negative.</summary>
    Public Shared Function Subtract(ByVal firstValue As Integer, ByVal secondValue As Integer) As Integer
        CheckRange(firstValue, NameOf(firstValue))
        CheckRange(secondValue, NameOf(secondValue))
        Return firstValue - secondValue
    End Function

    ''' <summary>Returns the product of the two values as a Double.</summary>
    Public Shared Function Multiply(ByVal firstValue As Integer, ByVal secondValue As Integer) As Double
        CheckRange(firstValue, NameOf(firstValue))
        CheckRange(secondValue, NameOf(secondValue))
        Return firstValue * secondValue
    End Function

    ''' <summary>
    ''' Replaces every {0} in stringToBeMerged with stringToMerge. Either text being Nothing or empty
    ''' raises ArgumentNullException; a first text without {0} raises ArgumentException.
    ''' </summary>
    Public Shared Function MergeString(ByVal stringToBeMerged As String, ByVal stringToMerge As String) As String
        If String.IsNullOrEmpty(stringToBeMerged) Then Throw New ArgumentNullException(NameOf(stringToBeMerged))
        If String.IsNullOrEmpty(stringToMerge) Then Throw New ArgumentNullException(NameOf(stringToMerge))
        If Not stringToBeMerged.Contains(Placeholder) Then
            Throw New ArgumentException("The text has no " & Placeholder & " placeholder.", NameOf(stringToBeMerged))
        End If
        Return stringToBeMerged.Replace(Placeholder, stringToMerge)
    End Function

    Private Shared Sub CheckRange(ByVal value As Integer, ByVal paramName As String)
        If value < MinimumValue OrElse value > MaximumValue Then
            Throw New ArgumentOutOfRangeException(paramName, value, "The value must be from " & MinimumValue & " to " & MaximumValue & ".")
        End If
    End Sub

End Class
