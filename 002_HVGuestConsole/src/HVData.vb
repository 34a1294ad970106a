''' <summary>
''' The main form's data set.
''' </summary>
Public Class HVData
    Inherits System.Data.DataSet
End Class
