' These MSTest tests pin down the expected behaviour of the static-style members Add, Subtract,
' Multiply and MergeString on BrokenClass, reached through the BrokenClass.Library import. Each
' arithmetic operation gets the same set of checks: return type, sample values, and four boundary
' tests showing that each argument is accepted at 0 and 1000 and rejected with
' ArgumentOutOfRangeException at -1 and 1001. The MergeString tests require {0} placeholder
' substitution. They also require an ArgumentNullException for empty input and an
' ArgumentException when the format has no placeholder. The tests share no state, so they can run
' in any order.
Imports Microsoft.VisualStudio.TestTools.UnitTesting
Imports BrokenClass.Library

''' <summary>
''' MSTest creates a fresh instance of this class for each test method, so locals and fields never
''' carry over between tests.
''' </summary>
<TestClass()> Public Class UnitTest1

    ''' <summary>
    ''' Backing store for TestContext, which the test framework assigns through the property setter
    ''' before a test runs.
    ''' </summary>
    Private testContextInstance As TestContext

    '''<summary>
    '''Gets or sets the test context which provides
    '''information about and functionality for the current test run.
    '''</summary>
    Public Property TestContext() As TestContext
        Get
            Return testContextInstance
        End Get
        Set(ByVal value As TestContext)
            testContextInstance = value
        End Set
    End Property

#Region "Add Tests"
    
    ''' <summary>
    ''' Add(0, 0) is the smallest legal pair of inputs. Its result goes into an Integer local and is
    ''' boxed when passed to IsInstanceOfType.
    ''' </summary>
    <TestMethod()> _
    Public Sub Test_Add_Type()
        '#Arrange
        Dim expectedType As Type = GetType(Integer)
        Dim returnedValue As Integer


        '#Act
        returnedValue = BrokenClass.Add(0, 0)

        '#Assert
        Assert.IsInstanceOfType(returnedValue, expectedType)

        'Reset Values
        expectedType = Nothing
        returnedValue = Nothing
    End Sub

    ''' <summary>
    ''' Runs three cases in sequence. The first one relies on expectedValue still holding the
    ''' Integer default of 0, so it asserts that Add(0, 0) returns 0.
    ''' </summary>
    <TestMethod()> _
    Public Sub Test_Add_Values()
        '#Arrange
        Dim expectedValue As Integer
        Dim firstValue As Integer
        Dim secondValue As Integer
        Dim returnedValue As Integer

        '#Act
        returnedValue = BrokenClass.Add(0, 0)

        '#Assert
        Assert.AreEqual(expectedValue, returnedValue)


        'Reset Values
        expectedValue = Nothing
        returnedValue = Nothing


        '#Arrange
        expectedValue = 10
        ' 7 + 3 = 10, matching the expectedValue set just above.
        firstValue = 7
        secondValue = 3

        '#Act
        returnedValue = BrokenClass.Add(firstValue, secondValue)

        '#Assert
        Assert.AreEqual(expectedValue, returnedValue)


        'Reset Values
        expectedValue = Nothing
        firstValue = Nothing
        secondValue = Nothing
        returnedValue = Nothing


        '#Arrange
        expectedValue = 12
        ' 4 + 8 = 12.
        firstValue = 4
        secondValue = 8

        '#Act
        returnedValue = BrokenClass.Add(firstValue, secondValue)

        '#Assert
        Assert.AreEqual(expectedValue, returnedValue)


        'Reset Values
        expectedValue = Nothing
        firstValue = Nothing
        secondValue = Nothing
        returnedValue = Nothing
    End Sub

    ''' <summary>
    ''' -1 is one below the inclusive lower bound of 0. The test passes only if Add throws exactly
    ''' ArgumentOutOfRangeException, and it fails if Add returns normally.
    ''' </summary>
    <TestMethod()> _
    <ExpectedException(GetType(ArgumentOutOfRangeException))> _
    Public Sub Test_Add_MinimumFirstValueIsZero()
        '#Arrange

        '#Act
        BrokenClass.Add(-1, 0)

        '#Assert
    End Sub

    ''' <summary>
    ''' With 1000 as the first argument and 0 as the second, the expected sum equals the first
    ''' argument, so this checks that 1000 is accepted rather than rejected.
    ''' </summary>
    <TestMethod()> _
    Public Sub Test_Add_MaximumFirstValueIs1000()
        '#Arrange
        Dim expectedValue As Integer
        Dim firstValue As Integer
        Dim secondValue As Integer
        Dim returnedValue As Integer

        '#Act
        expectedValue = 1000
        firstValue = expectedValue
        secondValue = 0
        returnedValue = BrokenClass.Add(firstValue, secondValue)

        '#Assert
        Assert.AreEqual(expectedValue, returnedValue)


        'Reset Values
        expectedValue = Nothing
        firstValue = Nothing
        secondValue = Nothing
        returnedValue = Nothing
    End Sub

    ''' <summary>
    ''' 1001 is one above the inclusive upper bound, so the range for each argument is 0 through
    ''' 1000.
    ''' </summary>
    <TestMethod()> _
    <ExpectedException(GetType(ArgumentOutOfRangeException))> _
    Public Sub Test_Add_MaximumFirstValueGreaterThan1000ThrowsException()
        '#Arrange

        '#Act
        BrokenClass.Add(1001, 0)

        '#Assert
    End Sub

    ''' <summary>
    ''' Mirrors the first-argument lower-bound test, showing that the second argument is
    ''' range-checked on its own.
    ''' </summary>
    <TestMethod()> _
    <ExpectedException(GetType(ArgumentOutOfRangeException))> _
    Public Sub Test_Add_MinimumSecondValueIsZero()
        '#Arrange

        '#Act
        BrokenClass.Add(0, -1)

        '#Assert
    End Sub

    ''' <summary>
    ''' The roles are swapped here: first 0, second 1000, so the expected sum is again 1000.
    ''' </summary>
    <TestMethod()> _
    Public Sub Test_Add_MaximumSecondValueIs1000()
        '#Arrange
        Dim expectedValue As Integer
        Dim firstValue As Integer
        Dim secondValue As Integer
        Dim returnedValue As Integer

        '#Act
        expectedValue = 1000
        firstValue = 0
        secondValue = expectedValue
        returnedValue = BrokenClass.Add(firstValue, secondValue)

        '#Assert
        Assert.AreEqual(expectedValue, returnedValue)


        'Reset Values
        expectedValue = Nothing
        firstValue = Nothing
        secondValue = Nothing
        returnedValue = Nothing
    End Sub

    ''' <summary>
    ''' A second argument of 1001 must raise ArgumentOutOfRangeException even when the first
    ''' argument is valid.
    ''' </summary>
    <TestMethod()> _
    <ExpectedException(GetType(ArgumentOutOfRangeException))> _
    Public Sub Test_Add_MaximumSecondValueGreaterThan1000ThrowsException()
        '#Arrange

        '#Act
        BrokenClass.Add(0, 1001)

        '#Assert
    End Sub
#End Region


#Region "Subtract Tests"
    ''' <summary>
    ''' There is no access modifier, but a Sub in a VB class defaults to Public, so MSTest still
    ''' discovers this test.
    ''' </summary>
    <TestMethod()> _
    Sub Test_Subtract_Type()
        '#Arrange
        Dim expectedType As Type = GetType(Integer)
        Dim returnedValue As Integer

        '#Act
        returnedValue = BrokenClass.Subtract(0, 0)

        '#Assert
        Assert.IsInstanceOfType(returnedValue, expectedType)

        'Reset Values
        expectedType = Nothing
        returnedValue = Nothing
    End Sub

    ''' <summary>
    ''' The operand range is 0 to 1000, but the result is not limited to it, as the negative case
    ''' below shows.
    ''' </summary>
    <TestMethod()> _
    Public Sub Test_Subtract_Values()
        '#Arrange
        Dim expectedValue As Integer
        Dim firstValue As Integer
        Dim secondValue As Integer
        Dim returnedValue As Integer

        '#Act
        returnedValue = BrokenClass.Subtract(0, 0)

        '#Assert
        Assert.AreEqual(expectedValue, returnedValue)


        'Reset Values
        expectedValue = Nothing
        firstValue = Nothing
        secondValue = Nothing
        returnedValue = Nothing


        '#Arrange
        expectedValue = 4
        ' 7 - 3 = 4.
        firstValue = 7
        secondValue = 3

        '#Act
        returnedValue = BrokenClass.Subtract(firstValue, secondValue)

        '#Assert
        Assert.AreEqual(expectedValue, returnedValue)


        'Reset Values
        expectedValue = Nothing
        firstValue = Nothing
        secondValue = Nothing
        returnedValue = Nothing


        '#Arrange
        expectedValue = -4
        ' 4 - 8 = -4, so Subtract must return negative results rather than reject them.
        firstValue = 4
        secondValue = 8

        '#Act
        returnedValue = BrokenClass.Subtract(firstValue, secondValue)

        '#Assert
        Assert.AreEqual(expectedValue, returnedValue)


        'Reset Values
        expectedValue = Nothing
        firstValue = Nothing
        secondValue = Nothing
        returnedValue = Nothing
    End Sub

    ''' <summary>
    ''' Subtract applies the same 0 lower bound to its first operand as Add does.
    ''' </summary>
    <TestMethod()> _
    <ExpectedException(GetType(ArgumentOutOfRangeException))> _
    Public Sub Test_Subtract_MinimumFirstValueIsZero()
        '#Arrange

        '#Act
        BrokenClass.Subtract(-1, 0)

        '#Assert
    End Sub

    ''' <summary>
    ''' 1000 - 0 = 1000, confirming that 1000 is a legal minuend.
    ''' </summary>
    <TestMethod()> _
    Public Sub Test_Subtract_MaximumFirstValueIs1000()
        '#Arrange
        Dim expectedValue As Integer
        Dim firstValue As Integer
        Dim secondValue As Integer
        Dim returnedValue As Integer

        '#Act
        expectedValue = 1000
        firstValue = expectedValue
        secondValue = 0
        returnedValue = BrokenClass.Subtract(firstValue, secondValue)

        '#Assert
        Assert.AreEqual(expectedValue, returnedValue)


        'Reset Values
        expectedValue = Nothing
        firstValue = Nothing
        secondValue = Nothing
        returnedValue = Nothing
    End Sub

    ''' <summary>
    ''' 1001 as the first operand must be rejected with exactly ArgumentOutOfRangeException.
    ''' </summary>
    <TestMethod()> _
    <ExpectedException(GetType(ArgumentOutOfRangeException))> _
    Public Sub Test_Subtract_MaximumFirstValueGreaterThan1000ThrowsException()
        '#Arrange

        '#Act
        BrokenClass.Subtract(1001, 0)

        '#Assert
    End Sub

    ''' <summary>
    ''' A negative subtrahend is rejected even though the arithmetic would otherwise be valid.
    ''' </summary>
    <TestMethod()> _
    <ExpectedException(GetType(ArgumentOutOfRangeException))> _
    Public Sub Test_Subtract_MinimumSecondValueIsZero()
        '#Arrange

        '#Act
        BrokenClass.Subtract(0, -1)

        '#Assert
    End Sub

    ''' <summary>
    ''' 0 - 1000 = -1000 is the most negative result possible within the allowed operand range.
    ''' </summary>
    <TestMethod()> _
    Public Sub Test_Subtract_MaximumSecondValueIs1000()
        '#Arrange
        Dim expectedValue As Integer
        Dim firstValue As Integer
        Dim secondValue As Integer
        Dim returnedValue As Integer

        '#Act
        expectedValue = -1000
        firstValue = 0
        secondValue = 1000
        returnedValue = BrokenClass.Subtract(firstValue, secondValue)

        '#Assert
        Assert.AreEqual(expectedValue, returnedValue)


        'Reset Values
        expectedValue = Nothing
        firstValue = Nothing
        secondValue = Nothing
        returnedValue = Nothing
    End Sub

    ''' <summary>
    ''' A subtrahend of 1001 is one past the upper bound.
    ''' </summary>
    <TestMethod()> _
    <ExpectedException(GetType(ArgumentOutOfRangeException))> _
    Public Sub Test_Subtract_MaximumSecondValueGreaterThan1000ThrowsException()
        '#Arrange

        '#Act
        BrokenClass.Subtract(0, 1001)

        '#Assert
    End Sub
#End Region

#Region "Multiply Tests"
    ''' <summary>
    ''' Multiply takes Integer arguments but is expected to return Double. The local is typed Double
    ''' so the boxed value keeps that type.
    ''' </summary>
    <TestMethod()> _
    Sub Test_Multiply_Type()
        '#Arrange
        Dim expectedType As Type = GetType(Double)
        Dim returnedValue As Double

        '#Act
        returnedValue = BrokenClass.Multiply(0, 0)

        '#Assert
        Assert.IsInstanceOfType(returnedValue, expectedType)

        'Reset Values
        expectedType = Nothing
        returnedValue = Nothing
    End Sub

    ''' <summary>
    ''' Results are compared through the Double overload of Assert.AreEqual, which matches exactly
    ''' with no delta. That works here because these integer products are exactly representable as
    ''' Double.
    ''' </summary>
    <TestMethod()> _
    Public Sub Test_Multiply_Values()
        '#Arrange
        Dim expectedValue As Double
        Dim firstValue As Integer
        Dim secondValue As Integer
        Dim returnedValue As Double

        '#Act
        returnedValue = BrokenClass.Multiply(0, 0)

        '#Assert
        Assert.AreEqual(expectedValue, returnedValue)


        'Reset Values
        expectedValue = Nothing
        firstValue = Nothing
        secondValue = Nothing
        returnedValue = Nothing


        '#Arrange
        expectedValue = 10
        ' 5 * 2 = 10.
        firstValue = 5
        secondValue = 2

        '#Act
        returnedValue = BrokenClass.Multiply(firstValue, secondValue)

        '#Assert
        Assert.AreEqual(expectedValue, returnedValue)


        'Reset Values
        expectedValue = Nothing
        firstValue = Nothing
        secondValue = Nothing
        returnedValue = Nothing


        '#Arrange
        expectedValue = 672
        ' 112 * 6 = 672, a product larger than either operand's single-digit scale.
        firstValue = 112
        secondValue = 6

        '#Act
        returnedValue = BrokenClass.Multiply(firstValue, secondValue)

        '#Assert
        Assert.AreEqual(expectedValue, returnedValue)


        'Reset Values
        expectedValue = Nothing
        firstValue = Nothing
        secondValue = Nothing
        returnedValue = Nothing
    End Sub

    ''' <summary>
    ''' Multiply enforces the same 0 lower bound on its first argument.
    ''' </summary>
    <TestMethod()> _
    <ExpectedException(GetType(ArgumentOutOfRangeException))> _
    Public Sub Test_Multiply_MinimumFirstValueIsZero()
        '#Arrange

        '#Act
        BrokenClass.Multiply(-1, 0)

        '#Assert
    End Sub

    ''' <summary>
    ''' The other operand is 0, so the product is 0. The test therefore only shows that 1000 is
    ''' accepted, not what 1000 multiplied by anything gives.
    ''' </summary>
    <TestMethod()> _
    Public Sub Test_Multiply_MaximumFirstValueIs1000()
        '#Arrange
        Dim expectedValue As Double
        Dim firstValue As Integer
        Dim secondValue As Integer
        Dim returnedValue As Double

        '#Act
        expectedValue = 0
        firstValue = 1000
        secondValue = 0
        returnedValue = BrokenClass.Multiply(firstValue, secondValue)

        '#Assert
        Assert.AreEqual(expectedValue, returnedValue)


        'Reset Values
        expectedValue = Nothing
        firstValue = Nothing
        secondValue = Nothing
        returnedValue = Nothing
    End Sub

    ''' <summary>
    ''' A first argument of 1001 must throw even though the product with 0 would be 0.
    ''' </summary>
    <TestMethod()> _
    <ExpectedException(GetType(ArgumentOutOfRangeException))> _
    Public Sub Test_Multiply_MaximumFirstValueGreaterThan1000ThrowsException()
        '#Arrange

        '#Act
        BrokenClass.Multiply(1001, 0)

        '#Assert
    End Sub

    ''' <summary>
    ''' A negative second argument is rejected even when multiplying by 0.
    ''' </summary>
    <TestMethod()> _
    <ExpectedException(GetType(ArgumentOutOfRangeException))> _
    Public Sub Test_Multiply_MinimumSecondValueIsZero()
        '#Arrange

        '#Act
        BrokenClass.Multiply(0, -1)

        '#Assert
    End Sub

    ''' <summary>
    ''' The same 0 * 1000 = 0 pattern, with the operands swapped to check the second argument's
    ''' upper bound.
    ''' </summary>
    <TestMethod()> _
    Public Sub Test_Multiply_MaximumSecondValueIs1000()
        '#Arrange
        Dim expectedValue As Double
        Dim firstValue As Integer
        Dim secondValue As Integer
        Dim returnedValue As Double

        '#Act
        expectedValue = 0
        firstValue = 0
        secondValue = 1000
        returnedValue = BrokenClass.Multiply(firstValue, secondValue)

        '#Assert
        Assert.AreEqual(expectedValue, returnedValue)


        'Reset Values
        expectedValue = Nothing
        firstValue = Nothing
        secondValue = Nothing
        returnedValue = Nothing
    End Sub

    ''' <summary>
    ''' A second argument of 1001 must raise exactly ArgumentOutOfRangeException.
    ''' </summary>
    <TestMethod()> _
    <ExpectedException(GetType(ArgumentOutOfRangeException))> _
    Public Sub Test_Multiply_MaximumSecondValueGreaterThan1000ThrowsException()
        '#Arrange

        '#Act
        BrokenClass.Multiply(0, 1001)

        '#Assert
    End Sub
#End Region

#Region "Merge String Tests"

    ''' <summary>
    ''' "Hello {0}" with "World" is a minimal valid pair: the format contains a placeholder and
    ''' neither string is empty.
    ''' </summary>
    <TestMethod()> _
    Public Sub Test_MergeString_Type()
        '#Arrange
        Dim expectedType As Type = GetType(String)
        Dim returnedValue As String

        '#Act
        returnedValue = BrokenClass.MergeString("Hello {0}", "World")

        '#Assert
        Assert.IsInstanceOfType(returnedValue, expectedType)

        'Reset Values
        expectedType = Nothing
        returnedValue = Nothing
    End Sub

    ''' <summary>
    ''' Each case expects every {0} in the first string to be replaced by the second string, with
    ''' the rest of the text left as is.
    ''' </summary>
    <TestMethod()> _
    Public Sub Test_MergeString_Values()
        '#Arrange
        Dim expectedValue As String
        Dim inputStringToBeMerged As String
        Dim inputStringToMergeWithStringToBeMerged As String
        Dim returnedValue As String

        '#Act
        expectedValue = "Hello World"
        ' Placeholder at the end: "Hello {0}" becomes "Hello World".
        inputStringToBeMerged = "Hello {0}"
        inputStringToMergeWithStringToBeMerged = "World"
        returnedValue = BrokenClass.MergeString(inputStringToBeMerged, inputStringToMergeWithStringToBeMerged)

        '#Assert
        Assert.AreEqual(expectedValue, returnedValue)

        'Reset Values
        expectedValue = Nothing
        inputStringToBeMerged = Nothing
        inputStringToMergeWithStringToBeMerged = Nothing
        returnedValue = Nothing


        '#Arrange
        expectedValue = "World Hello"
        ' Placeholder at the start: "{0} Hello" becomes "World Hello".
        inputStringToBeMerged = "{0} Hello"
        inputStringToMergeWithStringToBeMerged = "World"

        '#Act
        returnedValue = BrokenClass.MergeString(inputStringToBeMerged, inputStringToMergeWithStringToBeMerged)

        '#Assert
        Assert.AreEqual(expectedValue, returnedValue)

        'Reset Values
        expectedValue = Nothing
        inputStringToBeMerged = Nothing
        inputStringToMergeWithStringToBeMerged = Nothing
        returnedValue = Nothing


        '#Arrange
        expectedValue = "HelWorldlo"
        ' Placeholder inside a word: "Hel{0}lo" becomes "HelWorldlo", so no spacing is added
        ' around the inserted text.
        inputStringToBeMerged = "Hel{0}lo"
        inputStringToMergeWithStringToBeMerged = "World"

        '#Act
        returnedValue = BrokenClass.MergeString(inputStringToBeMerged, inputStringToMergeWithStringToBeMerged)

        '#Assert
        Assert.AreEqual(expectedValue, returnedValue)

        'Reset Values
        expectedValue = Nothing
        inputStringToBeMerged = Nothing
        inputStringToMergeWithStringToBeMerged = Nothing
        returnedValue = Nothing


        '#Arrange
        expectedValue = "HelloHelloHello World"
        ' Repeated placeholders: "{0}{0}{0} World" with "Hello" becomes "HelloHelloHello World",
        ' so every occurrence is substituted, not just the first.
        inputStringToBeMerged = "{0}{0}{0} World"
        inputStringToMergeWithStringToBeMerged = "Hello"

        '#Act
        returnedValue = BrokenClass.MergeString(inputStringToBeMerged, inputStringToMergeWithStringToBeMerged)

        '#Assert
        Assert.AreEqual(expectedValue, returnedValue)

        'Reset Values
        expectedValue = Nothing
        inputStringToBeMerged = Nothing
        inputStringToMergeWithStringToBeMerged = Nothing
        returnedValue = Nothing
    End Sub

    ''' <summary>
    ''' An empty first string, not Nothing, is expected to raise ArgumentNullException. Assert.Fail
    ''' runs only if no exception occurs, and it throws AssertFailedException, which does not match
    ''' the expected type, so the test fails.
    ''' </summary>
    <TestMethod()> _
    <ExpectedException(GetType(ArgumentNullException))> _
    Public Sub Test_MergeString_FirstValueRequired()
        '#Arrange

        '#Act
        BrokenClass.MergeString(String.Empty, "Something")

        '#Assert
        Assert.Fail("Should have thrown exception")
    End Sub

    ''' <summary>
    ''' The same rule applies to the second string: String.Empty must produce ArgumentNullException.
    ''' </summary>
    <TestMethod()> _
    <ExpectedException(GetType(ArgumentNullException))> _
    Public Sub Test_MergeString_SecondValueRequired()
        '#Arrange

        '#Act
        BrokenClass.MergeString("Something", String.Empty)

        '#Assert
        Assert.Fail("Should have thrown exception")
    End Sub

    ''' <summary>
    ''' A format with no placeholder must throw exactly ArgumentException. ExpectedException does
    ''' not accept derived types by default, so an ArgumentNullException here would fail the test.
    ''' </summary>
    <TestMethod()> _
    <ExpectedException(GetType(ArgumentException))> _
    Public Sub Test_MergeString_FormatRequiresFormatChars()
        '#Arrange

        '#Act
        BrokenClass.MergeString("Something", "Something")

        '#Assert
        Assert.Fail("Should have thrown exception")
    End Sub

#End Region
End Class
