' Plays the host with the stand-in of stubs/Inventor: it edits a part and shows the control.
Module Example

    Sub Main()
        Dim part As New Inventor.PartDocument
        part.ComponentDefinition.Features.AddRange({"Extrusion1", "Fillet1", "Hole1"})
        part.ComponentDefinition.MassProperties.Volume = 12.5
        part.UnitsOfMeasure.LengthUnits = Inventor.UnitsTypeEnum.kMillimeterLengthUnits

        Dim ctl As New FeatureCount.Control
        ctl.InventorApplication = New Inventor.Application With {.ActiveEditDocument = part}
        Dim form As New System.Windows.Forms.Form With {.Text = "FeatureCount"}
        form.Controls.Add(ctl)
        System.Windows.Forms.Application.Run(form)
    End Sub

End Module
