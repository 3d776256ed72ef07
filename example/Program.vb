''' <summary>Calls each BrokenClass function on sample values and shows one rejected value.</summary>
Module Program

    Sub Main()
        Console.WriteLine("Add(7, 3) = " & BrokenClass.Add(7, 3))
        ' Only the inputs are range-checked, so 4 minus 8 returns -4.
        Console.WriteLine("Subtract(4, 8) = " & BrokenClass.Subtract(4, 8))
        ' 112 times 6 gives 672, returned as a Double.
        Console.WriteLine("Multiply(112, 6) = " & BrokenClass.Multiply(112, 6))
        Console.WriteLine("MergeString(""Hello {0}"", ""World"") = " & BrokenClass.MergeString("Hello {0}", "World"))

        Try
            ' 1001 exceeds the 1000 maximum, so CheckRange throws before any addition happens.
            BrokenClass.Add(1001, 0)
        Catch ex As ArgumentOutOfRangeException
            Console.WriteLine("Add(1001, 0) rejected: " & ex.Message)
        End Try
    End Sub

End Module
