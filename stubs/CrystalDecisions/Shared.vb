' Stands in for the CrystalDecisions.Shared types that clsReport calls: the parameter value
' collection and its discrete value, and the enumerations of paper orientation, paper size and
' field value type.
Namespace CrystalDecisions.[Shared]

    ''' <summary>
    ''' One value of a parameter.
    ''' </summary>
    Public Class ParameterDiscreteValue
        Public Property Value As Object
    End Class

    ''' <summary>
    ''' The values of a parameter: Add, Clear, Count and Item (from 0) come from the collection.
    ''' </summary>
    Public Class ParameterValues
        Inherits System.Collections.ObjectModel.Collection(Of ParameterDiscreteValue)
    End Class

    ''' <summary>
    ''' clsReport maps 0 to the default, 1 to portrait and anything else to landscape.
    ''' </summary>
    Public Enum PaperOrientation
        DefaultPaperOrientation = 0
        Portrait = 1
        Landscape = 2
    End Enum

    ''' <summary>
    ''' Paper sizes by the printer's paper number: clsReport also sets any other number that a
    ''' report's "pSize" formula holds.
    ''' </summary>
    Public Enum PaperSize
        DefaultPaperSize = 0
        PaperA4 = 9
    End Enum

    ''' <summary>
    ''' The kind of value a parameter takes; the parameters that the stand-in makes are strings.
    ''' </summary>
    Public Enum FieldValueType
        StringField
    End Enum

End Namespace
