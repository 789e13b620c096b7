' LRFDMSE: LRFD load and resistance factors for MSE walls (WFactors rows 1 and 2).
Public Class LRFDMSE

End Class
