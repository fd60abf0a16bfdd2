''' <summary>
''' The summed amounts of one merged FlatData row (TmkCompressDataNet): opening balances, two
''' amounts per month, per quarter and per year, and the margin labels of the row.
''' </summary>
Friend Class PeriodValues
    Public marginValues As List(Of String)
    Public ob1, ob2 As Double
    Public jan1, jan2, feb1, feb2, mar1, mar2, apr1, apr2, may1, may2, jun1, jun2 As Double
    Public jul1, jul2, aug1, aug2, sep1, sep2, oct1, oct2, nov1, nov2, dec1, dec2 As Double
    Public qtr1q, qtr1m, qtr2q, qtr2m, qtr3q, qtr3m, qtr4q, qtr4m As Double
    Public year1, year2 As Double
End Class
