Imports Inventor
Imports Xunit

''' <summary>
''' Drives FeatureCount.Control through Application and its events, then checks the text and colour
''' of its feature-count and volume labels.
''' </summary>
Public Class ControlTests

    ''' <summary>
    ''' Volume is in cm^3 and lengths show in millimetres, so a volume of 2.5 should read as 2500
    ''' mm^3.
    ''' </summary>
    Private Shared Function Part(ByVal features As Integer, ByVal volume As Double) As PartDocument
        Dim doc As New PartDocument
        doc.UnitsOfMeasure.LengthUnits = UnitsTypeEnum.kMillimeterLengthUnits
        doc.ComponentDefinition.MassProperties.Volume = volume
        For i As Integer = 1 To features
            doc.ComponentDefinition.Features.Add(New Object)
        Next
        Return doc
    End Function

    ''' <summary>
    ''' No event is raised here, so ShowsTheEditedPart only passes if setting InventorApplication
    ''' makes the control read the active edit document at once.
    ''' </summary>
    Private Shared Function Show(ByVal app As Application) As FeatureCount.Control
        Dim ctl As New FeatureCount.Control
        ctl.InventorApplication = app
        Return ctl
    End Function

    ''' <summary>
    ''' Labels are found by name in the control's Controls collection, so renaming either label
    ''' breaks every test; both labels must share one colour.
    ''' </summary>
    Private Shared Sub AssertLabels(ByVal ctl As FeatureCount.Control, ByVal features As String, ByVal volume As String, ByVal color As Drawing.Color)
        Assert.Equal(features, ctl.Controls("lblFeatureCount").Text)
        Assert.Equal(volume, ctl.Controls("lblVolume").Text)
        Assert.Equal(color, ctl.Controls("lblFeatureCount").ForeColor)
        Assert.Equal(color, ctl.Controls("lblVolume").ForeColor)
    End Sub

    <Fact>
    Public Sub ShowsTheEditedPart()
        Dim ctl = Show(New Application With {.ActiveEditDocument = Part(3, 2.5)})
        AssertLabels(ctl, "Features: 3", "Volume: 2500 mm^3", Drawing.Color.Black)
    End Sub

    <Fact>
    Public Sub GreysWhenNoPartIsEdited()
        ' No document, an assembly and a drawing must each give empty values in grey.
        For Each doc In {Nothing, New _Document With {.DocumentType = DocumentTypeEnum.kAssemblyDocumentObject}, New _Document With {.DocumentType = DocumentTypeEnum.kDrawingDocumentObject}}
            AssertLabels(Show(New Application With {.ActiveEditDocument = doc}), "Features: ", "Volume: ", Drawing.Color.Gray)
        Next
    End Sub

    <Fact>
    Public Sub FollowsChangesToTheTrackedPartOnly()
        Dim doc = Part(1, 1)
        Dim app As New Application With {.ActiveEditDocument = doc}
        Dim ctl = Show(app)
        doc.ComponentDefinition.Features.Add(New Object)
        doc.ComponentDefinition.MassProperties.Volume = 0.5
        ' The labels are checked only after this event, so the control may reread the part when
        ' the event is raised.
        app.ApplicationEvents.RaiseDocumentChange(doc)
        AssertLabels(ctl, "Features: 2", "Volume: 500 mm^3", Drawing.Color.Black)

        ' This application has no active document, and doc is not tracked by the new control, so
        ' its change event must leave the labels grey.
        app = New Application
        ctl = Show(app)
        app.ApplicationEvents.RaiseDocumentChange(doc)
        AssertLabels(ctl, "Features: ", "Volume: ", Drawing.Color.Gray)
    End Sub

    <Fact>
    Public Sub FollowsTheEditTarget()
        Dim app As New Application With {.ActiveEditDocument = Part(1, 1)}
        Dim ctl = Show(app)
        Dim second = Part(4, 3)
        app.ActiveEditDocument = second
        app.ApplicationEvents.RaiseNewEditObject(second)
        AssertLabels(ctl, "Features: 4", "Volume: 3000 mm^3", Drawing.Color.Black)

        second.ComponentDefinition.MassProperties.Volume = 9
        ' The volume changed, but the label stays at 3000 mm^3, so a repeated edit-object event
        ' for the same part does not reread it.
        app.ApplicationEvents.RaiseNewEditObject(second)
        AssertLabels(ctl, "Features: 4", "Volume: 3000 mm^3", Drawing.Color.Black)

        app.ActiveEditDocument = New _Document With {.DocumentType = DocumentTypeEnum.kAssemblyDocumentObject}
        app.ApplicationEvents.RaiseNewEditObject(app.ActiveEditDocument)
        AssertLabels(ctl, "Features: ", "Volume: ", Drawing.Color.Gray)

        app.ActiveEditDocument = second
        app.ApplicationEvents.RaiseNewEditObject(second)
        ' Going back to the part and then to no document must end grey.
        app.ActiveEditDocument = Nothing
        app.ApplicationEvents.RaiseNewEditObject(Nothing)
        AssertLabels(ctl, "Features: ", "Volume: ", Drawing.Color.Gray)
    End Sub

    <Fact>
    Public Sub ExposesTheApplicationToCom()
        ' The property must be reachable through the _Control interface, found here by reflection.
        Assert.NotNull(GetType(FeatureCount.Control).GetInterface("_Control").GetProperty("InventorApplication"))
    End Sub

End Class
