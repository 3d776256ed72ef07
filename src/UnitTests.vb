' Tests BrokenClass's Add, Subtract, Multiply and MergeString with MSTest, calling each on the
' class itself without an instance. Each arithmetic member gets three kinds of check: its result
' type, sample values, and the accepted range of 0 to 1000 for both arguments, with -1 and 1001
' expected to raise ArgumentOutOfRangeException. MergeString must replace its placeholders and
' reject empty or placeholder-free input. The tests share no state.
Imports Microsoft.VisualStudio.TestTools.UnitTesting

<TestClass()> Public Class UnitTests

 ''' <summary>
 ''' Backing field for TestContext, which MSTest sets before each test; no test here reads it.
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

#Region "Add Function Tests"

 <TestMethod()> Public Sub Test_Add_Type()

  ' IsInstanceOfType boxes the result, so this passes only if Add returns exactly an Integer.
  Assert.IsInstanceOfType(BrokenClass.Add(0, 0), GetType(Integer))
 End Sub

 <TestMethod()> Public Sub Test_Add_Values()

  Assert.AreEqual(0, BrokenClass.Add(0, 0))
  Assert.AreEqual(10, BrokenClass.Add(7, 3))
  Assert.AreEqual(12, BrokenClass.Add(4, 8))
 End Sub

 ''' <summary>
 ''' ExpectedException passes only when this exact exception type escapes; -1 is one below the lower
 ''' bound of 0.
 ''' </summary>
 <TestMethod(), ExpectedException(GetType(ArgumentOutOfRangeException))> Public Sub Test_Add_MinimumFirstValueIsZero()

  BrokenClass.Add(-1, 0)
 End Sub

 <TestMethod()> Public Sub Test_Add_MaximumFirstValueIs1000()

  ' 1000 must be accepted, so the upper bound is inclusive.
  Assert.AreEqual(1000, BrokenClass.Add(1000, 0))
 End Sub

 <TestMethod(), ExpectedException(GetType(ArgumentOutOfRangeException))> Public Sub Test_Add_MaximumFirstValueGreaterThan1000ThrowsException()

  ' 1001 is one past the bound and must be rejected.
  BrokenClass.Add(1001, 0)
 End Sub

 <TestMethod(), ExpectedException(GetType(ArgumentOutOfRangeException))> Public Sub Test_Add_MinimumSecondValueIsZero()

  BrokenClass.Add(0, -1)
 End Sub

 <TestMethod()> Public Sub Test_Add_MaximumSecondValueIs1000()

  Assert.AreEqual(1000, BrokenClass.Add(0, 1000))
 End Sub

 <TestMethod(), ExpectedException(GetType(ArgumentOutOfRangeException))> Public Sub Test_Add_MaximumSecondValueGreaterThan1000ThrowsException()

  BrokenClass.Add(0, 1001)
 End Sub


#End Region

 <TestMethod()> Public Sub Test_Subtract_Type()

  Assert.IsInstanceOfType(BrokenClass.Subtract(0, 0), GetType(Integer))
 End Sub

 <TestMethod()> Public Sub Test_Subtract_Values()

  Assert.AreEqual(0, BrokenClass.Subtract(0, 0))
  Assert.AreEqual(4, BrokenClass.Subtract(7, 3))
  ' 4 - 8 = -4, so only the inputs are range-limited; the result may be negative.
  Assert.AreEqual(-4, BrokenClass.Subtract(4, 8))
 End Sub

 <TestMethod(), ExpectedException(GetType(ArgumentOutOfRangeException))> Public Sub Test_Subtract_MinimumFirstValueIsZero()

  BrokenClass.Subtract(-1, 0)
 End Sub

 <TestMethod()> Public Sub Test_Subtract_MaximumFirstValueIs1000()

  Assert.AreEqual(1000, BrokenClass.Subtract(1000, 0))
 End Sub

 <TestMethod(), ExpectedException(GetType(ArgumentOutOfRangeException))> Public Sub Test_Subtract_MaximumFirstValueGreaterThan1000ThrowsException()

  BrokenClass.Subtract(1001, 0)
 End Sub

 <TestMethod(), ExpectedException(GetType(ArgumentOutOfRangeException))> Public Sub Test_Subtract_MinimumSecondValueIsZero()

  BrokenClass.Subtract(0, -1)
 End Sub

 <TestMethod()> Public Sub Test_Subtract_MaximumSecondValueIs1000()

  ' 0 - 1000 = -1000 confirms that a second argument at the bound is accepted even when the result
  ' drops below zero.
  Assert.AreEqual(-1000, BrokenClass.Subtract(0, 1000))
 End Sub

 <TestMethod(), ExpectedException(GetType(ArgumentOutOfRangeException))> Public Sub Test_Subtract_MaximumSecondValueGreaterThan1000ThrowsException()

  BrokenClass.Subtract(0, 1001)
 End Sub

#Region "Multiply Function Tests"

 <TestMethod()> Public Sub Test_Multiply_Type()

  ' Unlike Add and Subtract, Multiply must return a Double, so the expected values below are
  ' Double literals.
  Assert.IsInstanceOfType(BrokenClass.Multiply(0, 0), GetType(Double))
 End Sub

 <TestMethod()> Public Sub Test_Multiply_Values()

  Assert.AreEqual(0.0, BrokenClass.Multiply(0, 0))
  Assert.AreEqual(10.0, BrokenClass.Multiply(5, 2))
  Assert.AreEqual(672.0, BrokenClass.Multiply(112, 6))
 End Sub

 <TestMethod(), ExpectedException(GetType(ArgumentOutOfRangeException))> Public Sub Test_Multiply_MinimumFirstValueIsZero()

  BrokenClass.Multiply(-1, 0)
 End Sub

 <TestMethod()> Public Sub Test_Multiply_MaximumFirstValueIs1000()

  ' Multiplying by 0 checks only that 1000 is accepted, not the product of two large operands.
  Assert.AreEqual(0.0, BrokenClass.Multiply(1000, 0))
 End Sub

 <TestMethod(), ExpectedException(GetType(ArgumentOutOfRangeException))> Public Sub Test_Multiply_MaximumFirstValueGreaterThan1000ThrowsException()

  BrokenClass.Multiply(1001, 0)
 End Sub

 <TestMethod(), ExpectedException(GetType(ArgumentOutOfRangeException))> Public Sub Test_Multiply_MinimumSecondValueIsZero()

  BrokenClass.Multiply(0, -1)
 End Sub

 <TestMethod()> Public Sub Test_Multiply_MaximumSecondValueIs1000()

  Assert.AreEqual(0.0, BrokenClass.Multiply(0, 1000))
 End Sub

 <TestMethod(), ExpectedException(GetType(ArgumentOutOfRangeException))> Public Sub Test_Multiply_MaximumSecondValueGreaterThan1000ThrowsException()

  BrokenClass.Multiply(0, 1001)
 End Sub

#End Region

#Region "Merge String Function Tests"

 <TestMethod()> Public Sub Test_MergeString_Type()

  Assert.IsInstanceOfType(BrokenClass.MergeString("Hello {0}", "World"), GetType(String))
 End Sub

 <TestMethod()> Public Sub Test_MergeString_Values()

  Assert.AreEqual("Hello World", BrokenClass.MergeString("Hello {0}", "World"))
  Assert.AreEqual("World Hello", BrokenClass.MergeString("{0} Hello", "World"))
  Assert.AreEqual("HelWorldlo", BrokenClass.MergeString("Hel{0}lo", "World"))
  ' All three {0} placeholders must be replaced, giving three copies of "Hello" before " World".
  Assert.AreEqual("HelloHelloHello World", BrokenClass.MergeString("{0}{0}{0} World", "Hello"))
 End Sub

 <TestMethod(), ExpectedException(GetType(ArgumentNullException))> Public Sub Test_MergeString_FirstValueRequired()

  ' An empty first argument must raise ArgumentNullException specifically.
  BrokenClass.MergeString(String.Empty, "Something")

  ' Reached only if nothing was thrown; AssertFailedException is not the expected type, so the
  ' test then fails.
  Assert.Fail("Should have thrown exception")
 End Sub

 <TestMethod(), ExpectedException(GetType(ArgumentNullException))> Public Sub Test_MergeString_SecondValueRequired()

  BrokenClass.MergeString("Something", String.Empty)

  Assert.Fail("Should have thrown exception")
 End Sub

 ''' <summary>
 ''' ExpectedException matches the type exactly, so an ArgumentNullException, though derived from
 ''' ArgumentException, would not satisfy this test.
 ''' </summary>
 <TestMethod(), ExpectedException(GetType(ArgumentException))> Public Sub Test_MergeString_FormatRequiresFormatChars()

  ' "Something" contains no {0}, which must be an error rather than returning the text unchanged.
  BrokenClass.MergeString("Something", "Something")

  Assert.Fail("Should have thrown exception")
 End Sub

#End Region

End Class
