' Stands in for the report definitions of CrystalDecisions.CrystalReports.Engine that clsReport
' reads: DataDefinition with its parameter fields and formula fields, the Database with its
' tables and their fields, and the PrintOptions. The .rpt file is not read, so a report starts
' with no parameters, no formulas and no tables; a parameter asked for by name is made then.
Namespace CrystalDecisions.CrystalReports.Engine

    ''' <summary>
    ''' The parameter fields and formula fields of a report.
    ''' </summary>
    Public Class DataDefinition
        Private ReadOnly mParameterFields As New ParameterFieldDefinitions
        Private ReadOnly mFormulaFields As New FormulaFieldDefinitions

        Public ReadOnly Property ParameterFields As ParameterFieldDefinitions
            Get
                Return mParameterFields
            End Get
        End Property

        Public ReadOnly Property FormulaFields As FormulaFieldDefinitions
            Get
                Return mFormulaFields
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A parameter of the report with its current values.
    ''' </summary>
    Public Class ParameterFieldDefinition
        Private ReadOnly mName As String
        Private ReadOnly mValueType As CrystalDecisions.Shared.FieldValueType
        Private mCurrentValues As New CrystalDecisions.Shared.ParameterValues

        Friend Sub New(ByVal name As String, ByVal valueType As CrystalDecisions.Shared.FieldValueType)
            mName = name
            mValueType = valueType
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return mName
            End Get
        End Property

        Public ReadOnly Property ValueType As CrystalDecisions.Shared.FieldValueType
            Get
                Return mValueType
            End Get
        End Property

        ''' <summary>
        ''' The values last applied; empty until ApplyCurrentValues.
        ''' </summary>
        Public ReadOnly Property CurrentValues As CrystalDecisions.Shared.ParameterValues
            Get
                Return mCurrentValues
            End Get
        End Property

        ''' <summary>
        ''' Keeps a copy of the values, so later changes to the caller's collection don't reach the
        ''' report. Nothing or an empty collection leaves the parameter with no value.
        ''' </summary>
        Public Sub ApplyCurrentValues(ByVal values As CrystalDecisions.Shared.ParameterValues)
            Dim copy As New CrystalDecisions.Shared.ParameterValues
            If values IsNot Nothing Then
                For Each v As CrystalDecisions.Shared.ParameterDiscreteValue In values
                    Dim c As New CrystalDecisions.Shared.ParameterDiscreteValue
                    If v IsNot Nothing Then c.Value = v.Value
                    copy.Add(c)
                Next
            End If
            mCurrentValues = copy
        End Sub

        ''' <summary>
        ''' The current values as text, joined by ", " when there are several.
        ''' </summary>
        Friend Function ValueText() As String
            Dim parts As New List(Of String)
            For Each v As CrystalDecisions.Shared.ParameterDiscreteValue In mCurrentValues
                parts.Add(ReportDocument.CellText(v.Value))
            Next
            Return String.Join(", ", parts)
        End Function
    End Class

    ''' <summary>
    ''' The parameters of the report, by name (any case) or by position from 0. A name not there
    ''' yet is added as a string parameter with no value, since the .rpt that would declare it is
    ''' not read.
    ''' </summary>
    Public Class ParameterFieldDefinitions
        Private ReadOnly mItems As New List(Of ParameterFieldDefinition)

        Default Public ReadOnly Property Item(ByVal index As Integer) As ParameterFieldDefinition
            Get
                Return mItems(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As ParameterFieldDefinition
            Get
                For Each p As ParameterFieldDefinition In mItems
                    If String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase) Then Return p
                Next
                Dim added As New ParameterFieldDefinition(name, CrystalDecisions.Shared.FieldValueType.StringField)
                mItems.Add(added)
                Return added
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A formula of the report and its text.
    ''' </summary>
    Public Class FormulaFieldDefinition
        Private ReadOnly mName As String

        Friend Sub New(ByVal name As String)
            mName = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return mName
            End Get
        End Property

        Public Property Text As String = ""
    End Class

    ''' <summary>
    ''' The formulas of the report, by name (any case) or by position from 0. The .rpt is not read,
    ''' so there are none: asking for a formula by name throws, as for a report without it.
    ''' </summary>
    Public Class FormulaFieldDefinitions
        Private ReadOnly mItems As New List(Of FormulaFieldDefinition)

        Default Public ReadOnly Property Item(ByVal index As Integer) As FormulaFieldDefinition
            Get
                Return mItems(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As FormulaFieldDefinition
            Get
                For Each f As FormulaFieldDefinition In mItems
                    If String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase) Then Return f
                Next
                Throw New ArgumentException("The report has no formula named '" & name & "'.", "name")
            End Get
        End Property

        Friend ReadOnly Property All As List(Of FormulaFieldDefinition)
            Get
                Return mItems
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The tables that the report was designed on. The .rpt is not read, so there are none.
    ''' </summary>
    Public Class Database
        Private ReadOnly mTables As New Tables

        Public ReadOnly Property Tables As Tables
            Get
                Return mTables
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The report's tables by position from 0; empty, so any position throws.
    ''' </summary>
    Public Class Tables
        Private ReadOnly mItems As New List(Of Table)

        Default Public ReadOnly Property Item(ByVal index As Integer) As Table
            Get
                If index < 0 OrElse index >= mItems.Count Then
                    Throw New ArgumentOutOfRangeException("index", index, "The report has no table at this position: the .rpt file is not read.")
                End If
                Return mItems(index)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A table of the report with its fields.
    ''' </summary>
    Public Class Table
        Private ReadOnly mName As String
        Private ReadOnly mFields As New DatabaseFieldDefinitions

        Friend Sub New(ByVal name As String)
            mName = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return mName
            End Get
        End Property

        Public ReadOnly Property Fields As DatabaseFieldDefinitions
            Get
                Return mFields
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The fields of a report table, by position from 0.
    ''' </summary>
    Public Class DatabaseFieldDefinitions
        Private ReadOnly mItems As New List(Of DatabaseFieldDefinition)

        Default Public ReadOnly Property Item(ByVal index As Integer) As DatabaseFieldDefinition
            Get
                Return mItems(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A field of a report table.
    ''' </summary>
    Public Class DatabaseFieldDefinition
        Private ReadOnly mName As String

        Friend Sub New(ByVal name As String)
            mName = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return mName
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Where and how the report prints.
    ''' </summary>
    Public Class PrintOptions
        Public Property PrinterName As String = ""
        Public Property PaperSize As CrystalDecisions.Shared.PaperSize = CrystalDecisions.Shared.PaperSize.DefaultPaperSize
        Public Property PaperOrientation As CrystalDecisions.Shared.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.DefaultPaperOrientation
    End Class

End Namespace
