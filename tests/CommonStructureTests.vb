Imports CommonStructure
Imports Xunit

Public Class CommonStructureTests
    <Fact>
    Public Sub Counters_ConvertToEachBaseAndBack()
        ' Alphabetic counters count in base 26 with A as zero: 27 is 1×26+1, giving BB in two
        ' letters, and the reverse returns a decimal string.
        Assert.Equal("BB", CountersConvertFunctions.FromIntToAlphabetic(27, 2))
        Assert.Equal("27", CountersConvertFunctions.FromAlphabeticToInt("BB"))
        ' Alphanumeric is base 36 with digits before letters: 100 is 2×36+28, and 28 is S, padded
        ' to four places as 002S.
        Assert.Equal("002S", CountersConvertFunctions.FromIntToAlphanumeric(100, 4))
        Assert.Equal("100", CountersConvertFunctions.FromAlphanumericToInt("002S"))
        ' A width of 1 still yields both hex digits, so the width does not cut the value short.
        Assert.Equal("FF", CountersConvertFunctions.FromIntToHexadecimal(255, 1))
        Assert.Equal("255", CountersConvertFunctions.FromHexadecimalToInt("FF"))
        Assert.Equal("00042", CountersConvertFunctions.FromIntToNumeric("42", 5))
        Assert.Equal("42", CountersConvertFunctions.FromNumericToInt("00042"))
        Assert.Equal("0", CountersConvertFunctions.FromNumericToInt("000"))
    End Sub

    <Fact>
    Public Sub DataCollection_RoundTripsFieldsAndQuotes()
        Dim fields As Collection = MethodsProvider.GetDataCollectionFromString("A" & Chr(&HC) & "say ""hi""" & Chr(&HC))
        Assert.Equal(2, fields.Count)
        ' The collection is 1-based, and a quote inside a field is doubled there; building the
        ' string back undoes the doubling.
        Assert.Equal("say """"hi""""", fields(2))
        Dim text As String = Nothing
        MethodsProvider.GetStringFromDataCollection(fields, text)
        Assert.Equal("A" & Chr(&HC) & "say ""hi""" & Chr(&HC), text)
    End Sub
End Class
