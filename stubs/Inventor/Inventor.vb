' A plain stand-in for the CAD host's API, not the host: only the members that
' FeatureCount's Control calls. Whoever plays the host (a test, the example) fills it in.

Public Enum DocumentTypeEnum
    kPartDocumentObject
    kAssemblyDocumentObject
    kDrawingDocumentObject
End Enum

Public Enum EventTimingEnum
    kAfter
End Enum

Public Enum CommandTypesEnum
    kShapeEditCmdType
End Enum

Public Enum HandlingCodeEnum
    kEventNotHandled
End Enum

Public Class NameValueMap
End Class

Public Class Application
    Public ReadOnly Property ApplicationEvents As New ApplicationEvents
    Public Property ActiveEditDocument As _Document
End Class

Public Class ApplicationEvents
    Public Event OnDocumentChange(ByVal DocumentObject As _Document, ByVal BeforeOrAfter As EventTimingEnum, ByVal ReasonsForChange As CommandTypesEnum, ByVal Context As NameValueMap, ByRef HandlingCode As HandlingCodeEnum)
    Public Event OnNewEditObject(ByVal EditObject As Object, ByVal BeforeOrAfter As EventTimingEnum, ByVal Context As NameValueMap, ByRef HandlingCode As HandlingCodeEnum)

    Public Sub RaiseDocumentChange(ByVal DocumentObject As _Document)
        RaiseEvent OnDocumentChange(DocumentObject, EventTimingEnum.kAfter, CommandTypesEnum.kShapeEditCmdType, New NameValueMap, HandlingCodeEnum.kEventNotHandled)
    End Sub

    Public Sub RaiseNewEditObject(ByVal EditObject As Object)
        RaiseEvent OnNewEditObject(EditObject, EventTimingEnum.kAfter, New NameValueMap, HandlingCodeEnum.kEventNotHandled)
    End Sub
End Class

Public Class _Document
    Public Property DocumentType As DocumentTypeEnum
End Class

Public Class PartDocument
    Inherits _Document
    Public ReadOnly Property ComponentDefinition As New ComponentDefinition
    Public ReadOnly Property UnitsOfMeasure As New UnitsOfMeasure
End Class

Public Class ComponentDefinition
    Public ReadOnly Property Features As New List(Of Object)
    Public ReadOnly Property MassProperties As New MassProperties
End Class

Public Class MassProperties
    ' In the document's internal units: cm^3.
    Public Property Volume As Double
End Class

Public Enum UnitsTypeEnum
    kMillimeterLengthUnits
    kCentimeterLengthUnits
    kMeterLengthUnits
    kInchLengthUnits
End Enum

Public Class UnitsOfMeasure
    Public Property LengthUnits As UnitsTypeEnum = UnitsTypeEnum.kCentimeterLengthUnits

    ' Each length unit's symbol, and how many of it make one centimetre (the internal unit).
    Private Shared ReadOnly Symbols As String() = {"mm", "cm", "m", "in"}
    Private Shared ReadOnly PerCentimetre As Double() = {10, 1, 0.01, 1 / 2.54}

    Public Function GetStringFromType(ByVal Unit As UnitsTypeEnum) As String
        Return Symbols(Unit)
    End Function

    ' Converts a value in internal units (cm, cm^2, cm^3) into the unit that the string
    ' names, with its power: 2.5 with "mm^3" gives "2500 mm^3".
    Public Function GetStringFromValue(ByVal Value As Double, ByVal UnitsSpecifier As String) As String
        Dim parts As String() = UnitsSpecifier.Split("^"c)
        Dim power As Integer = If(parts.Length > 1, CInt(parts(1)), 1)
        Return Value * PerCentimetre(Array.IndexOf(Symbols, parts(0))) ^ power & " " & UnitsSpecifier
    End Function
End Class
